' Keeps the house rent allowance form's figures in step: it recomputes the exempt and taxable HRA
' for the twelfth monthly row, rebuilds the yearly or monthly totals, and reloads salary figures
' when the auto option is switched on. A change in any row-12 box checks that row's text,
' recomputes HRA through AllowancesCalculation, stores the row in ClientAllowanceHRDetails at
' index 11, and then calls SumAllFields. RadioAnnually picks the mode: annual mode uses the single
' row 0, and monthly mode uses rows 1 to 12. The chkAuto handler compares the displayed totals
' with the figures held by ClientAllowanceHRDetails and asks before overwriting them. It then runs
' the city-type handlers so the rows are recomputed. All of this work is skipped until
' IsFormLoaded is set.
Imports DataAccessLayer.ClsSalaryCalculation
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports Telerik.WinControls

Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The handler also listens to txtExmpHRA12 and txtTaxHRA12, which it writes itself further
    ''' down, so writing those results raises this handler again for the same row. Any of the seven
    ''' row-12 boxes leads to the same full recomputation, whichever one changed.
    ''' </summary>
    Private Sub txtHraReceived12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxHRA12.TextChanged, txtExmpHRA12.TextChanged, txtCommissionAsFixedPercentageOfTurnOver12.TextChanged, txtDearnessAllowance12.TextChanged, txtBasicSalary12.TextChanged, txtRentPaid12.TextChanged, txtHraReceived12.TextChanged
        ' The gate keeps the work from running while the form fills its controls during load, when
        ' the other boxes may still be empty and ClientAllowanceHRDetails would be written with
        ' partial values.
        If IsFormLoaded Then
            ' The sender is typed as Object, so Name and Text are resolved at run time. The
            ' numeric cleanup is skipped when the sender is a city-type dropdown, because its text
            ' is a list item and not a number.
            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                ' Strips lowercase letters and every run of non-word characters but the point, so "12,500"
                ' becomes "12500". The decimal point stays, so "1500.75" stays "1500.75".
                ' Uppercase letters are not matched.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim Allowances As New AllowancesCalculation
            Dim HRA As New AllowancesCalculation.HRAValues
            ' Gross salary is basic plus dearness allowance plus commission. For example, 20000 +
            ' 5000 + 1000 gives 26000, which is passed as the salary base for the HRA calculation.
            Dim GrossSalary As Double = (CheckNumericValue(txtBasicSalary12.Text)) + (CheckNumericValue(txtDearnessAllowance12.Text)) + (CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver12.Text))
            ' Besides the amounts, the city type is passed as the dropdown's SelectedIndex, along
            ' with the current financial year and the regime115BAC flag of SalaryObject. The
            ' returned HRAValues carries the exempt and taxable parts shown below.
            HRA = Allowances.HouseRentAllowance(GrossSalary, CheckNumericValue(txtHraReceived12.Text), CheckNumericValue(txtRentPaid12.Text), ddlistCitytypes12.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)


            ' The storage arrays are zero-based, so month row 12 is kept at index 11, the same
            ' mapping UpdateBasicMonthlyDetails uses when it reads row 12 back from index 11. Each
            ' input is passed through CheckNumericValue before it is stored.
            ClientAllowanceHRDetails.txtHraReceived(11) = CheckNumericValue(txtHraReceived12.Text)
            ClientAllowanceHRDetails.txtRentPaid(11) = CheckNumericValue(txtRentPaid12.Text)
            ClientAllowanceHRDetails.txtBasicSalary(11) = CheckNumericValue(txtBasicSalary12.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(11) = CheckNumericValue(txtDearnessAllowance12.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(11) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver12.Text)
            ClientAllowanceHRDetails.ddlistCitytypes(11) = ddlistCitytypes12.SelectedIndex
            ' Writing these two boxes is what raises this handler again, as noted at the handler
            ' line, because both are in its Handles list.
            txtExmpHRA12.Text = HRA.ExemptedAllowance
            txtTaxHRA12.Text = HRA.TaxableAllowance
            ' The stored exempt and taxable values are read back from the boxes just written, not
            ' taken from HRA directly, so the stored values match what the user sees.
            ClientAllowanceHRDetails.txtExmpHRA(11) = CheckNumericValue(txtExmpHRA12.Text)
            ClientAllowanceHRDetails.txtTaxHRA(11) = CheckNumericValue(txtTaxHRA12.Text)
            ' Clearing these references only drops the locals. The results have already been
            ' copied into the boxes and ClientAllowanceHRDetails.
            Allowances = Nothing
            HRA = Nothing
            ' The totals are rebuilt last, so they include the exempt and taxable values written
            ' just above.
            SumAllFields()
        End If
    End Sub
    ''' <summary>
    ''' Only the totals of the active mode are rewritten. The other mode's total boxes keep whatever
    ''' they last showed until the mode changes and this runs again.
    ''' </summary>
    Sub SumAllFields()
        If RadioAnnually.Checked = True Then
            ' Annual mode has only row 0, so each yearly total is just that row's value passed
            ' through CheckNumericValue.
            YearlyHRAReceivedTotal.Text = CheckNumericValue(txtHraReceived0.Text)
            YearlyRentPaidTotal.Text = CheckNumericValue(txtRentPaid0.Text)
            YearlySalaryTotal.Text = CheckNumericValue(txtBasicSalary0.Text)
            YearlyDearnessTotal.Text = CheckNumericValue(txtDearnessAllowance0.Text)
            YearlyCommissionAsFixedPercentageOfTurnOverTotal.Text = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver0.Text)
            YearlyHRAExemptTotal.Text = CheckNumericValue(txtExmpHRA0.Text)
            YearlyTaxableHRATotal.Text = CheckNumericValue(txtTaxHRA0.Text)
        Else
            ' Each monthly total adds rows 1 to 12 of one column, with every box passed through
            ' CheckNumericValue. Row 0 is never included here.
            MonthlyHRAReceivedTotal.Text = CheckNumericValue(txtHraReceived1.Text) + CheckNumericValue(txtHraReceived2.Text) + CheckNumericValue(txtHraReceived3.Text) + CheckNumericValue(txtHraReceived4.Text) + CheckNumericValue(txtHraReceived5.Text) + CheckNumericValue(txtHraReceived6.Text) + CheckNumericValue(txtHraReceived7.Text) + CheckNumericValue(txtHraReceived8.Text) + CheckNumericValue(txtHraReceived9.Text) + CheckNumericValue(txtHraReceived10.Text) + CheckNumericValue(txtHraReceived11.Text) + CheckNumericValue(txtHraReceived12.Text)

            MonthlyRentPaidTotal.Text = CheckNumericValue(txtRentPaid1.Text) + CheckNumericValue(txtRentPaid2.Text) + CheckNumericValue(txtRentPaid3.Text) + CheckNumericValue(txtRentPaid4.Text) + CheckNumericValue(txtRentPaid5.Text) + CheckNumericValue(txtRentPaid6.Text) + CheckNumericValue(txtRentPaid7.Text) + CheckNumericValue(txtRentPaid8.Text) + CheckNumericValue(txtRentPaid9.Text) + CheckNumericValue(txtRentPaid10.Text) + CheckNumericValue(txtRentPaid11.Text) + CheckNumericValue(txtRentPaid12.Text)

            MonthlySalaryTotal.Text = CheckNumericValue(txtBasicSalary1.Text) + CheckNumericValue(txtBasicSalary2.Text) + CheckNumericValue(txtBasicSalary3.Text) + CheckNumericValue(txtBasicSalary4.Text) + CheckNumericValue(txtBasicSalary5.Text) + CheckNumericValue(txtBasicSalary6.Text) + CheckNumericValue(txtBasicSalary7.Text) + CheckNumericValue(txtBasicSalary8.Text) + CheckNumericValue(txtBasicSalary9.Text) + CheckNumericValue(txtBasicSalary10.Text) + CheckNumericValue(txtBasicSalary11.Text) + CheckNumericValue(txtBasicSalary12.Text)

            MonthlyDearnessTotal.Text = CheckNumericValue(txtDearnessAllowance1.Text) + CheckNumericValue(txtDearnessAllowance2.Text) + CheckNumericValue(txtDearnessAllowance3.Text) + CheckNumericValue(txtDearnessAllowance4.Text) + CheckNumericValue(txtDearnessAllowance5.Text) + CheckNumericValue(txtDearnessAllowance6.Text) + CheckNumericValue(txtDearnessAllowance7.Text) + CheckNumericValue(txtDearnessAllowance8.Text) + CheckNumericValue(txtDearnessAllowance9.Text) + CheckNumericValue(txtDearnessAllowance10.Text) + CheckNumericValue(txtDearnessAllowance11.Text) + CheckNumericValue(txtDearnessAllowance12.Text)

            MonthlyCommissionAsFixedPercentageOfTurnOverTotal.Text = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver1.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver2.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver3.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver4.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver5.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver6.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver7.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver8.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver9.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver10.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver11.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver12.Text)


            ' The exempt and taxable totals add the per-row results that the row handlers wrote,
            ' so they are only current after each row has been recomputed.
            MonthlyHRAExemptTotal.Text = CheckNumericValue(txtExmpHRA1.Text) + CheckNumericValue(txtExmpHRA2.Text) + CheckNumericValue(txtExmpHRA3.Text) + CheckNumericValue(txtExmpHRA4.Text) + CheckNumericValue(txtExmpHRA5.Text) + CheckNumericValue(txtExmpHRA6.Text) + CheckNumericValue(txtExmpHRA7.Text) + CheckNumericValue(txtExmpHRA8.Text) + CheckNumericValue(txtExmpHRA9.Text) + CheckNumericValue(txtExmpHRA10.Text) + CheckNumericValue(txtExmpHRA11.Text) + CheckNumericValue(txtExmpHRA12.Text)

            MonthlyTaxableHRATotal.Text = CheckNumericValue(txtTaxHRA1.Text) + CheckNumericValue(txtTaxHRA2.Text) + CheckNumericValue(txtTaxHRA3.Text) + CheckNumericValue(txtTaxHRA4.Text) + CheckNumericValue(txtTaxHRA5.Text) + CheckNumericValue(txtTaxHRA6.Text) + CheckNumericValue(txtTaxHRA7.Text) + CheckNumericValue(txtTaxHRA8.Text) + CheckNumericValue(txtTaxHRA9.Text) + CheckNumericValue(txtTaxHRA10.Text) + CheckNumericValue(txtTaxHRA11.Text) + CheckNumericValue(txtTaxHRA12.Text)
        End If

    End Sub
    ''' <summary>
    ''' Row n gets index n − 1 from ClientAllowanceHRDetails, so row 1 reads index 0 and row 12
    ''' reads index 11. Only basic, dearness allowance and commission are overwritten; HRA received
    ''' and rent paid keep what the user typed. Setting the row-12 boxes raises their TextChanged
    ''' handler, which recomputes that row.
    ''' </summary>
    Sub UpdateBasicMonthlyDetails()
        txtBasicSalary1.Text = ClientAllowanceHRDetails.GetMonthlyBasic(0)
        txtDearnessAllowance1.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(0)
        txtCommissionAsFixedPercentageOfTurnOver1.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(0)

        txtBasicSalary2.Text = ClientAllowanceHRDetails.GetMonthlyBasic(1)
        txtDearnessAllowance2.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(1)
        txtCommissionAsFixedPercentageOfTurnOver2.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(1)

        txtBasicSalary3.Text = ClientAllowanceHRDetails.GetMonthlyBasic(2)
        txtDearnessAllowance3.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(2)
        txtCommissionAsFixedPercentageOfTurnOver3.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(2)

        txtBasicSalary4.Text = ClientAllowanceHRDetails.GetMonthlyBasic(3)
        txtDearnessAllowance4.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(3)
        txtCommissionAsFixedPercentageOfTurnOver4.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(3)

        txtBasicSalary5.Text = ClientAllowanceHRDetails.GetMonthlyBasic(4)
        txtDearnessAllowance5.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(4)
        txtCommissionAsFixedPercentageOfTurnOver5.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(4)

        txtBasicSalary6.Text = ClientAllowanceHRDetails.GetMonthlyBasic(5)
        txtDearnessAllowance6.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(5)
        txtCommissionAsFixedPercentageOfTurnOver6.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(5)

        txtBasicSalary7.Text = ClientAllowanceHRDetails.GetMonthlyBasic(6)
        txtDearnessAllowance7.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(6)
        txtCommissionAsFixedPercentageOfTurnOver7.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(6)

        txtBasicSalary8.Text = ClientAllowanceHRDetails.GetMonthlyBasic(7)
        txtDearnessAllowance8.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(7)
        txtCommissionAsFixedPercentageOfTurnOver8.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(7)

        txtBasicSalary9.Text = ClientAllowanceHRDetails.GetMonthlyBasic(8)
        txtDearnessAllowance9.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(8)
        txtCommissionAsFixedPercentageOfTurnOver9.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(8)

        txtBasicSalary10.Text = ClientAllowanceHRDetails.GetMonthlyBasic(9)
        txtDearnessAllowance10.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(9)
        txtCommissionAsFixedPercentageOfTurnOver10.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(9)

        txtBasicSalary11.Text = ClientAllowanceHRDetails.GetMonthlyBasic(10)
        txtDearnessAllowance11.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(10)
        txtCommissionAsFixedPercentageOfTurnOver11.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(10)

        txtBasicSalary12.Text = ClientAllowanceHRDetails.GetMonthlyBasic(11)
        txtDearnessAllowance12.Text = ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms(11)
        txtCommissionAsFixedPercentageOfTurnOver12.Text = ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage(11)
    End Sub

    ''' <summary>
    ''' Nothing in this handler runs before IsFormLoaded is set. A confirmation is asked only when
    ''' turning the option on would overwrite totals that differ from the stored figures.
    ''' </summary>
    Private Sub chkAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged
        If IsFormLoaded Then
            ' Changed becomes True if any one of the three compared totals differs from the stored
            ' figure.
            Dim Changed As Boolean = False
            If RadioAnnually.Checked = True Then
                If chkAuto.Checked = True Then
                    ' A mismatch between the displayed total and the value from
                    ' ClientAllowanceHRDetails is taken to mean the user entered their own
                    ' figures, which the reload would replace.
                    If CheckNumericValue(YearlySalaryTotal.Text) <> ClientAllowanceHRDetails.GetYearlyBasic Then Changed = True
                    If CheckNumericValue(YearlyDearnessTotal.Text) <> ClientAllowanceHRDetails.GetYearlyDearnessAllowanceInTerms Then Changed = True
                    If CheckNumericValue(YearlyCommissionAsFixedPercentageOfTurnOverTotal.Text) <> ClientAllowanceHRDetails.GetYearlyCommissionTurnoverPercentage Then Changed = True
                    If Changed = True Then
                        ' Only a Yes answer overwrites the three yearly input boxes. Any other
                        ' answer leaves the user's figures in place and turns the option back off.
                        If ShowMessage("Your entered data will be lost. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                            txtBasicSalary0.Text = ClientAllowanceHRDetails.GetYearlyBasic
                            txtDearnessAllowance0.Text = ClientAllowanceHRDetails.GetYearlyDearnessAllowanceInTerms
                            txtCommissionAsFixedPercentageOfTurnOver0.Text = ClientAllowanceHRDetails.GetYearlyCommissionTurnoverPercentage
                        Else
                            ' Unchecking here raises CheckedChanged again. The nested call sees
                            ' Checked as False, skips the comparison and still runs the row 0
                            ' city-type handler. Exit Sub then stops this outer call, so the
                            ' handler is not called a second time.
                            chkAuto.Checked = False
                            Exit Sub
                        End If
                    End If
                End If
                ' Reached both when the option is turned on and when it is turned off. It
                ' recomputes row 0 from whatever the boxes now hold.
                Call ddlistCitytypes0_SelectedIndexChanged(ddlistCitytypes0, Nothing)
            Else
                If chkAuto.Checked = True Then
                    ' These are the same checks as in annual mode, but against the monthly totals
                    ' that SumAllFields builds from rows 1 to 12.
                    If CheckNumericValue(MonthlySalaryTotal.Text) <> ClientAllowanceHRDetails.GetMonthlyBasic Then Changed = True
                    If CheckNumericValue(MonthlyDearnessTotal.Text) <> ClientAllowanceHRDetails.GetMonthlyDearnessAllowanceInTerms Then Changed = True
                    If CheckNumericValue(MonthlyCommissionAsFixedPercentageOfTurnOverTotal.Text) <> ClientAllowanceHRDetails.GetMonthlyCommissionTurnoverPercentage Then Changed = True
                    If Changed = True Then
                        If ShowMessage("Your entered data will be lost. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                            ' Reloads basic, dearness allowance and commission for all twelve rows
                            ' in one pass.
                            UpdateBasicMonthlyDetails()
                        Else
                            chkAuto.Checked = False
                            Exit Sub
                        End If
                    End If
                End If
                ' Each month's city-type handler is called directly, with its dropdown as the
                ' sender and no event arguments, in month order from 1 to 12.
                Call ddlistCitytypes1_SelectedIndexChanged(ddlistCitytypes1, Nothing)
                Call ddlistCitytypes2_SelectedIndexChanged(ddlistCitytypes2, Nothing)
                Call ddlistCitytypes3_SelectedIndexChanged(ddlistCitytypes3, Nothing)
                Call ddlistCitytypes4_SelectedIndexChanged(ddlistCitytypes4, Nothing)
                Call ddlistCitytypes5_SelectedIndexChanged(ddlistCitytypes5, Nothing)
                Call ddlistCitytypes6_SelectedIndexChanged(ddlistCitytypes6, Nothing)
                Call ddlistCitytypes7_SelectedIndexChanged(ddlistCitytypes7, Nothing)
                Call ddlistCitytypes8_SelectedIndexChanged(ddlistCitytypes8, Nothing)
                Call ddlistCitytypes9_SelectedIndexChanged(ddlistCitytypes9, Nothing)
                Call ddlistCitytypes10_SelectedIndexChanged(ddlistCitytypes10, Nothing)
                Call ddlistCitytypes11_SelectedIndexChanged(ddlistCitytypes11, Nothing)
                Call ddlistCitytypes12_SelectedIndexChanged(ddlistCitytypes12, Nothing)
            End If
        End If
    End Sub

End Class
