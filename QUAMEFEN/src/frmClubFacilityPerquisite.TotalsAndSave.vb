' Captures club facility perquisite entries for up to 24 rows, keeps column totals current, and
' saves the rows and their taxable total against the current salary. Each row handler copies the
' row's boxes into the shared ClubFacilityPerquisiteDetails arrays, computes the row's taxable
' amount, and then calls ClubFacilitySumFunc. SaveData depends on those arrays and on the taxable
' total box already being filled. Option Compare Text makes the string comparisons in
' EnableDisableControl ignore case.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.ClsMain
Imports System.Text.RegularExpressions
Imports DataAccessLayer

Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Text changed and focus out events"
    Private Sub txtSalary23_TextChanged(sender As Object, e As EventArgs) Handles _
        txtSalary23.TextChanged,
        txtTP23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged, txtAmountSpent23.TextChanged
        If (IsFormLoaded) Then
            ' The name box keeps free text and the computed txtTP23 its value as written (its
            ' E-13 would lose the minus and loop). Every other box is rewritten so it holds only a
            ' number, and anything left that is not numeric becomes 0. Writing sender.Text raises
            ' this handler again, but the second pass finds text that is already clean.
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Row 23 maps to array index 22 because the details arrays are zero-based. Each box
            ' passes through CheckNumericValue, so a blank amount is stored as 0.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(22) = CheckNumericValue(txtSalary23.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(22) = CheckNumericValue(txtAmountSpent23.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22) = CheckNumericValue(txtAmoRec23.Text)

            Dim PerqData As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The arguments are the amount spent by the employer, the amount spent for official
            ' use (txtSalary23), and the amount recovered from the employee, in that order.
            PerqData = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent23.Text), CheckNumericValue(txtSalary23.Text), CheckNumericValue(txtAmoRec23.Text))
            ' txtTP23 is one of the boxes this method handles, so this assignment runs the handler
            ' again, which recomputes the same figure from unchanged inputs.
            txtTP23.Text = PerqData.TaxableAmount
            ' The value is read back from the box rather than from PerqData, so text that is not
            ' numeric is stored as 0.
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            ' Every edit to the row sets this flag back to False, whatever it was before.
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False

            ' The totals are refreshed after each keystroke in any box of the row.
            ClubFacilitySumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Same steps as the row 23 handler, but for row 24, which uses array index 23.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(sender As Object, e As EventArgs) Handles _
        txtTP24.TextChanged, txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged, txtAmountSpent24.TextChanged
        If (IsFormLoaded) Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(23) = CheckNumericValue(txtSalary24.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(23) = CheckNumericValue(txtAmountSpent24.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23) = CheckNumericValue(txtAmoRec24.Text)

            Dim PerqData As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            PerqData = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent24.Text), CheckNumericValue(txtSalary24.Text), CheckNumericValue(txtAmoRec24.Text))
            txtTP24.Text = PerqData.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False
            ClubFacilitySumFunc()
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Sums each of the four columns across all 24 rows, whether or not a row is visible. Blank or
    ''' non-numeric cells count as 0, so cells holding "100", "" and "abc" give a total of 100.
    ''' </summary>
    Sub ClubFacilitySumFunc()
        txtAmountSpentTotal.Text = CheckNumericValue(txtAmountSpent1.Text) + CheckNumericValue(txtAmountSpent2.Text) + CheckNumericValue(txtAmountSpent3.Text) +
             CheckNumericValue(txtAmountSpent4.Text) + CheckNumericValue(txtAmountSpent5.Text) + CheckNumericValue(txtAmountSpent6.Text) +
             CheckNumericValue(txtAmountSpent7.Text) + CheckNumericValue(txtAmountSpent8.Text) + CheckNumericValue(txtAmountSpent9.Text) +
             CheckNumericValue(txtAmountSpent10.Text) + CheckNumericValue(txtAmountSpent11.Text) + CheckNumericValue(txtAmountSpent12.Text) +
             CheckNumericValue(txtAmountSpent13.Text) + CheckNumericValue(txtAmountSpent14.Text) + CheckNumericValue(txtAmountSpent15.Text) +
             CheckNumericValue(txtAmountSpent16.Text) + CheckNumericValue(txtAmountSpent17.Text) + CheckNumericValue(txtAmountSpent18.Text) +
             CheckNumericValue(txtAmountSpent19.Text) + CheckNumericValue(txtAmountSpent20.Text) + CheckNumericValue(txtAmountSpent21.Text) +
             CheckNumericValue(txtAmountSpent22.Text) + CheckNumericValue(txtAmountSpent23.Text) + CheckNumericValue(txtAmountSpent24.Text)

        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) +
              CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) +
              CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) +
              CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text) +
              CheckNumericValue(txtSalary13.Text) + CheckNumericValue(txtSalary14.Text) + CheckNumericValue(txtSalary15.Text) +
              CheckNumericValue(txtSalary16.Text) + CheckNumericValue(txtSalary17.Text) + CheckNumericValue(txtSalary18.Text) +
              CheckNumericValue(txtSalary19.Text) + CheckNumericValue(txtSalary20.Text) + CheckNumericValue(txtSalary21.Text) +
              CheckNumericValue(txtSalary22.Text) + CheckNumericValue(txtSalary23.Text) + CheckNumericValue(txtSalary24.Text)

        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) +
             CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) +
             CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) +
             CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text) +
             CheckNumericValue(txtAmoRec13.Text) + CheckNumericValue(txtAmoRec14.Text) + CheckNumericValue(txtAmoRec15.Text) +
             CheckNumericValue(txtAmoRec16.Text) + CheckNumericValue(txtAmoRec17.Text) + CheckNumericValue(txtAmoRec18.Text) +
             CheckNumericValue(txtAmoRec19.Text) + CheckNumericValue(txtAmoRec20.Text) + CheckNumericValue(txtAmoRec21.Text) +
             CheckNumericValue(txtAmoRec22.Text) + CheckNumericValue(txtAmoRec23.Text) + CheckNumericValue(txtAmoRec24.Text)

        ' SaveData writes this taxable total to the summary table, so it must be current before
        ' saving.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) +
             CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) +
             CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) +
             CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) +
             CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) +
             CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) +
             CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) +
             CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)
    End Sub

    ''' <summary>
    ''' The parameter has no type, so it accepts any object. A numeric value is converted to Double,
    ''' and anything else, such as "" or "12a", returns 0. IIf evaluates both branches, which causes
    ''' no problem here.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue) As Double
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function

    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Because of Option Compare Text, "enabled" and "ENABLED" also match. Any Action other
        ' than the two names leaves the control unchanged.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White

        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending messages so the new colour is painted immediately.
        Application.DoEvents()
    End Sub

    Public Function SaveData() As Boolean
        ' Returns True only after a successful write, or when the form is not loaded. Every early
        ' exit returns False.
        SaveData = False
        If Not ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then Exit Function

        Try
            Dim NOPNo As Integer = 0
            ' Every visible perquisite-name box becomes mandatory, and its error provider is
            ' chosen from the number in its name. For example, NOP23 uses ErrProv(22).
            For Each myControl As Control In Panel2.Controls
                If myControl.Visible Then
                    If myControl.Name.Contains("NOP") Then
                        myControl.Tag = "Mandatory"
                        NOPNo = myControl.Name.Replace("NOP", "")
                        SetControlerror(CType(myControl, Telerik.WinControls.UI.RadTextBox), ErrProv(NOPNo - 1), False)
                        ' A blink rate of 0 keeps the error icon steady instead of flashing.
                        WinFormsStandIn.SetBlinkRate(ErrProv(NOPNo - 1), 0)
                    End If
                End If
            Next

            ' If any error provider in either group holds an error, the save stops before anything
            ' is written.
            If ErrorFlag(ErrProv) Then Exit Function
            If ErrorFlag(CompErrProv) Then Exit Function
            If ClubFacilityPerquisiteDetails Is Nothing Then Exit Function

            If IsFormLoaded Then
                ' The WHERE 1=2 query returns no rows, so SaveDT gets the table's schema and
                ' applies the in-memory rows against it.
                SaveDT(ClubFacilityPerquisiteDetails.DSClubFacilityPerquisite.Tables("PerquisiteClubFacility"), "SELECT * FROM PerquisiteClubFacility WHERE 1=2", "")

                ' Single quotes in the salary id are doubled so the value stays one SQL string
                ' literal. IsPerquisiteComputed=1 and IsYearly=0 mark the summary as the monthly
                ' computed figure.
                executequery("UPDATE PerquisiteClubFacilitySummary SET   TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)

            End If

            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any exception is shown to the user, and SaveData stays False, so the caller keeps
            ' the form open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' The form closes only when SaveData reports success.
        If SaveData() Then Me.Close()
    End Sub

End Class
