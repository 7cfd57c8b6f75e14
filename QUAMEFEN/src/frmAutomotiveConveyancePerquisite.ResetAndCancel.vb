' Handles the form's reset and cancel buttons. After a Yes confirmation, reset deletes stored
' conveyance detail rows for the current summary and zeroes that summary's computed totals, then
' closes the form.
Imports DataAccessLayer
Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class frmAutomotiveConveyancePerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "All Events "

    Private Sub resetButton_Click(sender As System.Object, e As EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            ' Only rows of the selected mode are removed: Annually deletes rows with a positive
            ' PeriodTypeID, and any other choice deletes rows whose PeriodTypeID is 0.
            If RadioAnnually.Checked Then
                ClsDLDataManager.executequery("DELETE FROM PerquisiteAutomativeConveyance WHERE PerquisiteAutomativeConveyanceSummaryId='" & Replace(Me.ParentRefID, "'", "''") & "' AND PeriodTypeID > 0", True)
            Else
                ClsDLDataManager.executequery("DELETE FROM PerquisiteAutomativeConveyance WHERE PerquisiteAutomativeConveyanceSummaryId='" & Replace(Me.ParentRefID, "'", "''") & "' AND PeriodTypeID = 0", True)

            End If
            ' The summary row is matched by the salary's id rather than ParentRefID. Doubling
            ' single quotes keeps the SQL string literal intact.
            ClsDLDataManager.executequery("UPDATE PerquisiteAutomativeConveyanceSummary SET ExpenseByEmployer=0,  AmountReceivedFromEmployee=0, IsPerquisiteComputed=0, TaxablePerquisites=0, IsYearly=0 WHERE ParentRefId='" & Replace(Me.SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without changing any stored data.
    ''' </summary>
    Private Sub cancelButton_Click(sender As System.Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub


#End Region

End Class
