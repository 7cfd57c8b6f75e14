' Totals the 24 monthly rows of four columns, turns non-numeric text into zero, switches a text
' box between editable and locked with a colour cue, and saves the perquisite rows. SaveData runs
' its checks in order before any write: the salary must exist, visible NOP boxes are marked
' mandatory and checked, then both error-provider sets must be clear. Only then does it save the
' detail table and write the taxable total from EducationPerquisiteSumFunc to the summary row. The
' save-and-exit button closes the form only when SaveData returns True.
Option Compare Text
Imports System.Data.SqlClient
Imports Telerik.WinControls
Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Sub EducationPerquisiteSumFunc()
        ' CheckNumericValue returns Double, so + adds numbers rather than joining strings, and the
        ' sum is then written back as text; for "100", "abc" and "" the total is 100 + 0 + 0 =
        ' 100.
        Me.txtSalaryTotal.Text = CheckNumericValue(Me.txtSalary1.Text) + CheckNumericValue(Me.txtSalary2.Text) + CheckNumericValue(Me.txtSalary3.Text) + CheckNumericValue(Me.txtSalary4.Text) + CheckNumericValue(Me.txtSalary5.Text) + CheckNumericValue(Me.txtSalary6.Text) + CheckNumericValue(Me.txtSalary7.Text) + CheckNumericValue(Me.txtSalary8.Text) + CheckNumericValue(Me.txtSalary9.Text) + CheckNumericValue(Me.txtSalary10.Text) + CheckNumericValue(Me.txtSalary11.Text) + CheckNumericValue(Me.txtSalary12.Text) + CheckNumericValue(Me.txtSalary13.Text) + CheckNumericValue(Me.txtSalary14.Text) + CheckNumericValue(Me.txtSalary15.Text) + CheckNumericValue(Me.txtSalary16.Text) + CheckNumericValue(Me.txtSalary17.Text) + CheckNumericValue(Me.txtSalary18.Text) + CheckNumericValue(Me.txtSalary19.Text) + CheckNumericValue(Me.txtSalary20.Text) + CheckNumericValue(Me.txtSalary21.Text) + CheckNumericValue(Me.txtSalary22.Text) + CheckNumericValue(Me.txtSalary23.Text) + CheckNumericValue(Me.txtSalary24.Text)

        Me.txtRentPaidTotal.Text = CheckNumericValue(Me.txtRentPaid1.Text) + CheckNumericValue(Me.txtRentPaid2.Text) + CheckNumericValue(Me.txtRentPaid3.Text) + CheckNumericValue(Me.txtRentPaid4.Text) + CheckNumericValue(Me.txtRentPaid5.Text) + CheckNumericValue(Me.txtRentPaid6.Text) + CheckNumericValue(Me.txtRentPaid7.Text) + CheckNumericValue(Me.txtRentPaid8.Text) + CheckNumericValue(Me.txtRentPaid9.Text) + CheckNumericValue(Me.txtRentPaid10.Text) + CheckNumericValue(Me.txtRentPaid11.Text) + CheckNumericValue(Me.txtRentPaid12.Text) + CheckNumericValue(Me.txtRentPaid13.Text) + CheckNumericValue(Me.txtRentPaid14.Text) + CheckNumericValue(Me.txtRentPaid15.Text) + CheckNumericValue(Me.txtRentPaid16.Text) + CheckNumericValue(Me.txtRentPaid17.Text) + CheckNumericValue(Me.txtRentPaid18.Text) + CheckNumericValue(Me.txtRentPaid19.Text) + CheckNumericValue(Me.txtRentPaid20.Text) + CheckNumericValue(Me.txtRentPaid21.Text) + CheckNumericValue(Me.txtRentPaid22.Text) + CheckNumericValue(Me.txtRentPaid23.Text) + CheckNumericValue(Me.txtRentPaid24.Text)

        Me.txtAmoRecTotal.Text = CheckNumericValue(Me.txtAmoRec1.Text) + CheckNumericValue(Me.txtAmoRec2.Text) + CheckNumericValue(Me.txtAmoRec3.Text) + CheckNumericValue(Me.txtAmoRec4.Text) + CheckNumericValue(Me.txtAmoRec5.Text) + CheckNumericValue(Me.txtAmoRec6.Text) + CheckNumericValue(Me.txtAmoRec7.Text) + CheckNumericValue(Me.txtAmoRec8.Text) + CheckNumericValue(Me.txtAmoRec9.Text) + CheckNumericValue(Me.txtAmoRec10.Text) + CheckNumericValue(Me.txtAmoRec11.Text) + CheckNumericValue(Me.txtAmoRec12.Text) + CheckNumericValue(Me.txtAmoRec13.Text) + CheckNumericValue(Me.txtAmoRec14.Text) + CheckNumericValue(Me.txtAmoRec15.Text) + CheckNumericValue(Me.txtAmoRec16.Text) + CheckNumericValue(Me.txtAmoRec17.Text) + CheckNumericValue(Me.txtAmoRec18.Text) + CheckNumericValue(Me.txtAmoRec19.Text) + CheckNumericValue(Me.txtAmoRec20.Text) + CheckNumericValue(Me.txtAmoRec21.Text) + CheckNumericValue(Me.txtAmoRec22.Text) + CheckNumericValue(Me.txtAmoRec23.Text) + CheckNumericValue(Me.txtAmoRec24.Text)

        ' SaveData writes this total to the summary, so it has to be recomputed before saving or a
        ' stale value is stored.
        Me.txtTaxablePerquisiteTotal.Text = CheckNumericValue(Me.txtTP1.Text) + CheckNumericValue(Me.txtTP2.Text) + CheckNumericValue(Me.txtTP3.Text) + CheckNumericValue(Me.txtTP4.Text) + CheckNumericValue(Me.txtTP5.Text) + CheckNumericValue(Me.txtTP6.Text) + CheckNumericValue(Me.txtTP7.Text) + CheckNumericValue(Me.txtTP8.Text) + CheckNumericValue(Me.txtTP9.Text) + CheckNumericValue(Me.txtTP10.Text) + CheckNumericValue(Me.txtTP11.Text) + CheckNumericValue(Me.txtTP12.Text) + CheckNumericValue(Me.txtTP13.Text) + CheckNumericValue(Me.txtTP14.Text) + CheckNumericValue(Me.txtTP15.Text) + CheckNumericValue(Me.txtTP16.Text) + CheckNumericValue(Me.txtTP17.Text) + CheckNumericValue(Me.txtTP18.Text) + CheckNumericValue(Me.txtTP19.Text) + CheckNumericValue(Me.txtTP20.Text) + CheckNumericValue(Me.txtTP21.Text) + CheckNumericValue(Me.txtTP22.Text) + CheckNumericValue(Me.txtTP23.Text) + CheckNumericValue(Me.txtTP24.Text)
    End Sub

    ''' <summary>
    ''' The parameter has no type, so any value is accepted; text that IsNumeric rejects, such as
    ''' "abc" or an empty string, gives 0, while "12.5" gives 12.5.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

    Public Sub EnableDisableControl(obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Option Compare Text makes these comparisons ignore case, so "enabled" also matches; any
        ' other Action value leaves the control unchanged.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending window messages so the colour change is painted straight away.
        Application.DoEvents()
    End Sub

    Public Function SaveData() As Boolean
        ' Every early Exit Function below therefore returns False and saves nothing.
        SaveData = False

        ' A missing salary ends the save quietly, with no message to the user.
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Return False
        End If

        Try
            Dim CtrlName As Integer = 0
            For Each ctrl As Control In Me.Panel2.Controls
                If ctrl.Visible Then
                    ' The rest of the name must be a number that is one above an index into
                    ' ErrProv; for example "NOP3" gives 3 and uses ErrProv(2).
                    If ctrl.Name.Contains("NOP") Then
                        ctrl.Tag = "Mandatory"
                        CtrlName = ctrl.Name.Replace("NOP", "")
                        SetControlerror(CType(ctrl, Telerik.WinControls.UI.RadTextBox), ErrProv(CtrlName - 1), False)
                        ' Passes a blink rate of zero for the same provider that was just set.
                        WinFormsStandIn.SetBlinkRate(ErrProv(CtrlName - 1), 0)
                    End If
                End If
            Next

            ' An error on either provider set stops the save before anything is written.
            If ErrorFlag(ErrProv) Then Exit Function

            If ErrorFlag(CompErrProv) Then Exit Function

            If UseOfMovableAssetPerquisiteDetails Is Nothing Then Exit Function

            ' When IsFormLoaded is False, both writes are skipped, yet the function still reports
            ' success and returns True.
            If IsFormLoaded = True Then
                ' WHERE 1=2 never matches a row, so this query brings back only the table's
                ' columns and no data.
                DataAccessLayer.ClsDLDataManager.SaveDT(UseOfMovableAssetPerquisiteDetails.DSUMAPerquisite.Tables("PerquisiteUseOfMovableAsset"), "SELECT * FROM PerquisiteUseOfMovableAsset WHERE 1=2", "")
                ' Quotes in the salary id are doubled so it stays one SQL string literal; the text
                ' total goes through CheckNumericValue so a number is inserted, and the row is
                ' marked computed and not yearly.
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteUseOfMovableAssetSummary SET  TaxablePerquisites=" & CheckNumericValue(Me.txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If

            SaveData = True


            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

        Catch ex As Exception
            ' SaveData is still False here, so a failed save shows the exception text and leaves
            ' the form open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    Private Sub save_grid_changes_and_exit_Click(sender As System.Object, e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        ' On failure the form stays open so the user can correct the entries.
        If SaveData() Then Me.Close()
    End Sub

End Class
