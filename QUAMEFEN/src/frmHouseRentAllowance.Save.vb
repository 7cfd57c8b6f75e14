' Saves the house rent allowance form in one of two modes, monthly or annual, chosen by the radio
' buttons, and handles the Save, Save and Close and Delete buttons. SaveData writes the in-memory
' detail rows for the chosen mode, updates the summary row's totals and flags, then rebuilds
' ClientAllowanceHRDetails and the tab. Before saving, it warns and clears all existing rows when
' rows of the other mode are found. Delete removes one mode's rows, zeroes the summary and closes
' the form.
Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only after the save path runs without an exception; a declined prompt or a
    ''' missing salary returns False.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False

        ' Stops quietly with False when the salary record is not present, so nothing is written.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If

        Try
            If IsFormLoaded And RadioMonthly.Checked Then
                ' The monthly branch looks for rows with PeriodTypeId 0; its prompt treats these
                ' as the yearly view, and finding any leads to the prompt below.
                Dim TblCheck As String = "SELECT * FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId='" & ParentRefID & "' AND PeriodTypeId = 0"
                If ClsDLDataManager.ReturnDT(TblCheck).Rows.Count > 0 Then
                    If ShowMessage("In case you have data in yearly view, it will be deleted. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                        'All Rows will be Deleted
                        ClsDLDataManager.executequery("DELETE FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId='" & ParentRefID & "'", True)
                    Else
                        ' Choosing No leaves the stored rows untouched and returns False, so Save
                        ' and Close keeps the form open.
                        Exit Function
                    End If
                End If
                ' The select's condition is never true, so it returns no stored rows.
                ClsDLDataManager.SaveDT(ClientAllowanceHRDetails.DSAllowanceHR.Tables("AllowanceHouseRent"), "SELECT * FROM AllowanceHouseRent WHERE 1=2", "")

                ' CInt of a checked box gives -1 in Visual Basic, so IsAuto is stored as -1 or 0.
                ClsDLDataManager.executequery("UPDATE AllowanceHouseRentSummary SET AllowanceReceived=" & CheckNumericValue(MonthlyHRAReceivedTotal.Text) & ", ExemptedAllowance=" & CheckNumericValue(MonthlyHRAExemptTotal.Text) & ", TaxableAllowance=" & CheckNumericValue(MonthlyTaxableHRATotal.Text) & ", IsAllowanceComputed=1, IsYearly=0, IsAuto=" & CInt(chkAuto.Checked) & " WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
            End If
            If IsFormLoaded And RadioAnnually.Checked Then
                ' The annual branch looks for rows with PeriodTypeId greater than 0, which its
                ' prompt calls the monthly view.
                Dim TblCheck As String = "SELECT * FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId='" & ParentRefID & "' AND PeriodTypeId > 0"
                If ClsDLDataManager.ReturnDT(TblCheck).Rows.Count > 0 Then
                    If ShowMessage("In case you have data in monthly view, it will be deleted. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                        'All Rows will be Deleted
                        ClsDLDataManager.executequery("DELETE FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId='" & ParentRefID & "'", True)
                    Else
                        Exit Function
                    End If
                End If
                ClsDLDataManager.SaveDT(ClientAllowanceHRDetails.DSAllowanceHR.Tables("AllowanceHouseRentAnnually"), "SELECT * FROM AllowanceHouseRent WHERE 1=2", "")

                ClsDLDataManager.executequery("UPDATE AllowanceHouseRentSummary SET AllowanceReceived=" & CheckNumericValue(YearlyHRAReceivedTotal.Text) & ", ExemptedAllowance=" & CheckNumericValue(YearlyHRAExemptTotal.Text) & ", TaxableAllowance=" & CheckNumericValue(YearlyTaxableHRATotal.Text) & ", IsAllowanceComputed=1, IsYearly=1, IsAuto=" & CInt(chkAuto.Checked) & " WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
            End If
            ' Replaces the details object whose tables were just saved, then redraws the tab for
            ' the current mode.
            ClientAllowanceHRDetails = New ClsClientAllowanceHRDetails2021(ParentRefID, PeriodTypeID, IsYearly, My.Settings.gCurrentUserID, False)
            AllowanceHRTab(RadioAnnually.Checked)

            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub btnSaveClose_Click(sender As Object, e As EventArgs) Handles btnSaveClose.Click
        If SaveData() Then
            Me.Close()
        End If
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            ' With annual mode selected, only rows with PeriodTypeID 0 are removed; otherwise only
            ' rows above 0.
            If RadioAnnually.Checked Then
                ClsDLDataManager.executequery("DELETE FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId='" & ParentRefID & "' AND PeriodTypeID = 0", True)
            Else
                ClsDLDataManager.executequery("DELETE FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId='" & ParentRefID & "' AND PeriodTypeID > 0", True)

            End If
            ' The summary is reset whichever mode was cleared, with IsAuto set to 1, and the form
            ' closes without saving.
            ClsDLDataManager.executequery("UPDATE AllowanceHouseRentSummary SET AllowanceReceived=0, ExemptedAllowance=0, TaxableAllowance=0, IsAllowanceComputed=0, IsYearly=0, IsAuto=1 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
            Me.Close()
        End If

    End Sub


End Class
