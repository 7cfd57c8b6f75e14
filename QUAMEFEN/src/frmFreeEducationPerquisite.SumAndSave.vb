' Keeps the 24-row free-education perquisite grid in step with its data object and saves it. Each
' row's TextChanged handler cleans an amount entry, copies the row into the zero-based arrays of
' FreeEducationPerquisiteDetails, recomputes that row's taxable value through
' ClsSalaryCalculation.Perquisites and refreshes the three column totals. SaveData checks the
' visible name fields, writes the detail table and the summary row, and the save-and-exit button
' closes the form only when it succeeds. The row handlers do nothing until IsFormLoaded is True,
' so values filled in during loading are not reprocessed.
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "24"
    ''' <summary>
    ''' Row 23 is stored at index 22 because the detail arrays are zero-based; the name box NOP23 is
    ''' kept as free text, while amount boxes are cleaned first.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(sender As Object, e As EventArgs) Handles txtSalary23.TextChanged, txtTP23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Text that is not numeric, or holds a lowercase letter or any character other
                ' than letters, digits, underscore and dot, has those characters stripped and is
                ' passed through CheckNumericValue; "1,200" becomes "1200", "12a" becomes "12",
                ' and text still not numeric becomes 0. Assigning sender.Text raises TextChanged
                ' again, but cleaned text like "1200" passes this check unchanged.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(22) = CheckNumericValue(txtSalary23.Text) ' convert text to numeric 
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text
            ' The dropdown's SelectedIndex is stored as the facility type id, so the order of its
            ' items decides the id.
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(22) = ddFacilityProvided23.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22) = CheckNumericValue(txtAmoRec23.Text)
            Dim p As New ClsSalaryCalculation.Perquisites
            ' CLng rounds the recovered amount to a whole number, so 150.7 is passed as 151.
            ' txtTP23 is itself in this handler's Handles list, so this assignment can re-enter
            ' the handler.
            txtTP23.Text = p.CalValueofEducationPerquisitesMonthly(ddFacilityProvided23.SelectedIndex, CheckNumericValue(txtSalary23.Text), CLng(CheckNumericValue(txtAmoRec23.Text)))
            ' The stored value is read back from the box, so it matches what the user sees.
            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            ' The computed flag is cleared on every edit of the row.
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False
            ' Totals are refreshed after each row change so they never lag behind the grid.
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the row 23 handler, for row 24 at index 23.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(sender As Object, e As EventArgs) Handles txtTP24.TextChanged, txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(23) = CheckNumericValue(txtSalary24.Text) ' convert text to numeric 
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(23) = ddFacilityProvided24.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23) = CheckNumericValue(txtAmoRec24.Text)
            Dim p As New ClsSalaryCalculation.Perquisites
            txtTP24.Text = p.CalValueofEducationPerquisitesMonthly(ddFacilityProvided24.SelectedIndex, CheckNumericValue(txtSalary24.Text), CLng(CheckNumericValue(txtAmoRec24.Text)))
            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
#End Region

    Public Sub EducationPerquisiteSumFunc()
        ' Blank or non-numeric boxes add 0 through CheckNumericValue, so a partly filled grid
        ' still totals; the Double sum is written back as text.
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text) + CheckNumericValue(txtSalary13.Text) + CheckNumericValue(txtSalary14.Text) + CheckNumericValue(txtSalary15.Text) + CheckNumericValue(txtSalary16.Text) + CheckNumericValue(txtSalary17.Text) + CheckNumericValue(txtSalary18.Text) + CheckNumericValue(txtSalary19.Text) + CheckNumericValue(txtSalary20.Text) + CheckNumericValue(txtSalary21.Text) + CheckNumericValue(txtSalary22.Text) + CheckNumericValue(txtSalary23.Text) + CheckNumericValue(txtSalary24.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text) + CheckNumericValue(txtAmoRec13.Text) + CheckNumericValue(txtAmoRec14.Text) + CheckNumericValue(txtAmoRec15.Text) + CheckNumericValue(txtAmoRec16.Text) + CheckNumericValue(txtAmoRec17.Text) + CheckNumericValue(txtAmoRec18.Text) + CheckNumericValue(txtAmoRec19.Text) + CheckNumericValue(txtAmoRec20.Text) + CheckNumericValue(txtAmoRec21.Text) + CheckNumericValue(txtAmoRec22.Text) + CheckNumericValue(txtAmoRec23.Text) + CheckNumericValue(txtAmoRec24.Text)
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)
    End Sub
    Public Function CheckNumericValue(ByVal strValue) As Double
        ' IIf evaluates both branches; a numeric string such as "42.5" is converted to 42.5 on
        ' return, while "", Nothing or "abc" yield 0.
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Under Option Compare Text this match ignores case, so "enabled" also works; any other
        ' Action changes nothing.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' DoEvents runs for every Action and lets pending UI messages, such as the repaint in the
        ' new color, be processed at once.
        Application.DoEvents()
    End Sub
    Public Function SaveData() As Boolean
        ' Starts False so every early exit and the Catch path report failure to the caller.
        SaveData = False
        ' Nothing is saved and no message is shown when the salary record is absent.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            Dim ValueErrControlNo As Integer = 0
            For Each c As Control In Panel2.Controls
                If c.Visible = True Then
                    If c.Name.Contains("NOP") = True Then
                        c.Tag = "Mandatory"
                        ' The row number comes from the name suffix, so NOP7 gives 7 and
                        ' ErrProv(6); a visible control whose name holds NOP with a non-numeric
                        ' rest throws here and lands in the Catch.
                        ValueErrControlNo = CInt(c.Name.Replace("NOP", ""))
                        SetControlerror(c, ErrProv(ValueErrControlNo - 1), False)
                        WinFormsStandIn.SetBlinkRate(ErrProv(ValueErrControlNo - 1), 0)
                    End If
                End If
            Next
            ' An error reported by either provider array stops the save with a False result.
            If ErrorFlag(ErrProv) = True Then Exit Function
            If ErrorFlag(CompErrProv) = True Then Exit Function
            If FreeEducationPerquisiteDetails Is Nothing Then Exit Function

            ' When the form is not loaded nothing is written, yet the function still returns True
            ' and shows the success message.
            If IsFormLoaded = True Then
                ' The WHERE 1=2 condition is never true, so the select returns no rows; the data
                ' to write comes from the in-memory PerquisiteEducation table.
                Call ClsDLDataManager.SaveDT(FreeEducationPerquisiteDetails.DSEducationPerquisite.Tables("PerquisiteEducation"), "SELECT * FROM PerquisiteEducation WHERE 1=2", "")
                ' The summary takes the grid total and is flagged as computed and not yearly;
                ' single quotes in the salary id are doubled so it stays one SQL literal.
                ClsDLDataManager.executequery("UPDATE PerquisiteEducationSummary SET " & _
                                             " TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & "," & _
                                             " IsPerquisiteComputed=1," & _
                                             " IsYearly=0" & _
                                             " WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any failure in checking or saving is shown to the user, and SaveData stays False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' The form stays open whenever SaveData returns False, so the user can correct and retry.
        If SaveData() Then Me.Close()
    End Sub
End Class
