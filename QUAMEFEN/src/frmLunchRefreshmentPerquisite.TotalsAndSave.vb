' Handles the last four monthly rows (21 to 24) of a lunch and refreshment perquisite grid, keeps
' the page totals current, and saves the data. Each row handler cleans the typed amount and copies
' the row's amount spent, amount recovered, name and facility index into zero-based slot N-1 of
' the LunchRefreshmentPerquisiteDetails arrays. It then derives the taxable value and calls
' EducationPerquisiteSumFunc to re-add all 24 rows. SaveData checks the visible name boxes, then
' writes the details table and the summary total; the save-and-exit button closes the form only
' when that returns True. Text is turned into numbers through CheckNumericValue throughout.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs for any edit in row 21's amount spent, amount recovered or name box, and stays idle
    ''' while IsFormLoaded is False, so the boxes can be filled during loading without triggering
    ''' any of this. Row 21 maps to array index 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary21.TextChanged, txtAmoRec21.TextChanged, NOP21.TextChanged
        If IsFormLoaded = True Then

            ' Only the two amount boxes are cleaned; the name box's text is stored as typed.
            ' Writing the cleaned value back to sender.Text raises TextChanged again, and that
            ' second pass finds numeric text and goes straight on to the copy below.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' The regex removes lower-case letters and every non-word character but the point, including
                ' commas, spaces and minus signs. For example, "1,200" becomes 1200.
                ' Whatever is still not numeric becomes 0. Option Compare Text does not affect
                ' Regex, so upper-case letters survive this step and then fail the numeric check.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(20) = CheckNumericValue(txtSalary21.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            ' The facility's position in the drop-down is stored as its type id, so reordering the
            ' drop-down's items changes what is saved.
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(20) = ddFacilityProvided21.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20) = CheckNumericValue(txtAmoRec21.Text)
            ' Only facility indexes 3 and 4 give a taxable value: the amount spent less the amount
            ' recovered, passed through NonNegativeValue. For example, index 3 with 1500 spent and
            ' 500 recovered gives 1000. Any other index, including -1 when nothing is selected,
            ' gives 0.
            If ddFacilityProvided21.SelectedIndex <> 3 And ddFacilityProvided21.SelectedIndex <> 4 Then
                txtTP21.Text = 0
            Else
                txtTP21.Text = NonNegativeValue(CheckNumericValue(txtSalary21.Text) - CheckNumericValue(txtAmoRec21.Text))
            End If
            ' The value is read back from txtTP21, so the stored figure matches what the box
            ' shows. The row is then flagged as not computed before the totals are redone.
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as row 21, for row 22 at array index 21. A change to any of these four handlers
    ''' needs the same change in the other three.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary22.TextChanged, txtAmoRec22.TextChanged, NOP22.TextChanged
        If IsFormLoaded = True Then

            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(21) = CheckNumericValue(txtSalary22.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(21) = ddFacilityProvided22.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21) = CheckNumericValue(txtAmoRec22.Text)
            ' The same facility rule as row 21: only indexes 3 and 4 produce a non-zero taxable
            ' value.
            If ddFacilityProvided22.SelectedIndex <> 3 And ddFacilityProvided22.SelectedIndex <> 4 Then
                txtTP22.Text = 0
            Else
                txtTP22.Text = NonNegativeValue(CheckNumericValue(txtSalary22.Text) - CheckNumericValue(txtAmoRec22.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 21, for row 23 at array index 22.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(sender As Object, e As EventArgs) Handles txtSalary23.TextChanged, NOP23.TextChanged, txtAmoRec23.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(22) = CheckNumericValue(txtSalary23.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(22) = ddFacilityProvided23.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22) = CheckNumericValue(txtAmoRec23.Text)
            If ddFacilityProvided23.SelectedIndex <> 3 And ddFacilityProvided23.SelectedIndex <> 4 Then
                txtTP23.Text = 0
            Else
                txtTP23.Text = NonNegativeValue(CheckNumericValue(txtSalary23.Text) - CheckNumericValue(txtAmoRec23.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 21, for row 24 at array index 23.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(sender As Object, e As EventArgs) Handles txtSalary24.TextChanged, txtAmoRec24.TextChanged, NOP24.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(23) = CheckNumericValue(txtSalary24.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(23) = ddFacilityProvided24.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23) = CheckNumericValue(txtAmoRec24.Text)
            If ddFacilityProvided24.SelectedIndex <> 3 And ddFacilityProvided24.SelectedIndex <> 4 Then
                txtTP24.Text = 0
            Else
                txtTP24.Text = NonNegativeValue(CheckNumericValue(txtSalary24.Text) - CheckNumericValue(txtAmoRec24.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Re-adds all 24 rows of each column straight from the text boxes, not from the details
    ''' arrays, so the totals follow what is on screen. Any box whose text is not numeric, including
    ''' an empty one, counts as 0. Each sum is a Double that is written back as text.
    ''' </summary>
    Public Sub EducationPerquisiteSumFunc()

        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + _
                                       CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + _
                                       CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + _
                                       CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text) + _
                                       CheckNumericValue(txtSalary13.Text) + CheckNumericValue(txtSalary14.Text) + CheckNumericValue(txtSalary15.Text) + _
                                       CheckNumericValue(txtSalary16.Text) + CheckNumericValue(txtSalary17.Text) + CheckNumericValue(txtSalary18.Text) + _
                                       CheckNumericValue(txtSalary19.Text) + CheckNumericValue(txtSalary20.Text) + CheckNumericValue(txtSalary21.Text) + _
                                       CheckNumericValue(txtSalary22.Text) + CheckNumericValue(txtSalary23.Text) + CheckNumericValue(txtSalary24.Text)

        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + _
                                       CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + _
                                       CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + _
                                       CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text) + _
                                       CheckNumericValue(txtAmoRec13.Text) + CheckNumericValue(txtAmoRec14.Text) + CheckNumericValue(txtAmoRec15.Text) + _
                                       CheckNumericValue(txtAmoRec16.Text) + CheckNumericValue(txtAmoRec17.Text) + CheckNumericValue(txtAmoRec18.Text) + _
                                       CheckNumericValue(txtAmoRec19.Text) + CheckNumericValue(txtAmoRec20.Text) + CheckNumericValue(txtAmoRec21.Text) + _
                                       CheckNumericValue(txtAmoRec22.Text) + CheckNumericValue(txtAmoRec23.Text) + CheckNumericValue(txtAmoRec24.Text)

        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + _
                                       CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + _
                                       CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + _
                                       CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + _
                                       CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + _
                                       CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + _
                                       CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + _
                                       CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)
    End Sub

    ''' <summary>
    ''' Returns the value as a Double when IsNumeric accepts it and 0 otherwise, so "", Nothing and
    ''' "abc" all give 0. IIf evaluates both branches before choosing, which is harmless here
    ''' because neither branch has side effects.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        Return IIf(IsNumeric(strValue) = True, strValue, 0)
    End Function
    ''' <summary>
    ''' Option Compare Text makes the Action match case-insensitive, so "enabled" works too; any
    ''' other word leaves the box unchanged. Application.DoEvents runs pending window messages so
    ''' the new colour is painted at once. It also lets other queued events run inside this call.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Returns True only after the try block completes. Each early exit returns False without a
    ''' message, while an exception shows its message and also returns False.
    ''' </summary>
    Public Function SaveData() As Boolean
        Dim ReturnVal As Boolean = False

        ' Nothing is saved unless a salary record exists for the current SalaryObject.Salaryid.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Exit Function

        Try
            Dim x As Integer = 0

            ' Each visible name box is tagged Mandatory and checked through its own error
            ' provider. The row number is taken from the control name, so NOP7 maps to ErrProv(6).
            ' A visible control whose name holds NOP with no number after it fails the Integer
            ' conversion and lands in the Catch.
            For Each obj As Control In Panel2.Controls
                If obj.Visible = True Then
                    If obj.Name.Contains("NOP") Then
                        obj.Tag = "Mandatory"
                        x = obj.Name.Replace("NOP", "")
                        modCommon.SetControlerror(obj, ErrProv(x - 1), False)
                        WinFormsStandIn.SetBlinkRate(ErrProv(x - 1), 0)
                    End If
                End If
            Next

            ' An error on any row provider or on CompErrProv stops the save before anything is
            ' written.
            If modCommon.ErrorFlag(ErrProv) = True Then Exit Function
            If modCommon.ErrorFlag(CompErrProv) = True Then Exit Function
            If LunchRefreshmentPerquisiteDetails Is Nothing Then Exit Function

            If IsFormLoaded = True Then
                ' The WHERE 1=2 query matches no rows, so it only describes the table's columns.
                ' The rows written come from the in-memory PerquisiteLunchRefreshment table.
                ClsDLDataManager.SaveDT(LunchRefreshmentPerquisiteDetails.DSEducationPerquisite.Tables("PerquisiteLunchRefreshment"), "SELECT * FROM PerquisiteLunchRefreshment WHERE 1=2", "")
                ' The summary row for this salary gets the on-screen taxable total and is marked
                ' computed and not yearly (IsYearly=0). Single quotes in the salary id are doubled
                ' so the id stays inside the SQL string literal.
                ClsDLDataManager.executequery("UPDATE PerquisiteLunchRefreshmentSummary SET  TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If

            ' ReturnVal becomes True, and the success message shows, even when IsFormLoaded is
            ' False and neither write ran.
            ReturnVal = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return ReturnVal
    End Function

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' The form stays open after a failed or refused save, so the user can correct the flagged
        ' rows.
        If SaveData() = True Then Me.Close()
    End Sub

End Class
