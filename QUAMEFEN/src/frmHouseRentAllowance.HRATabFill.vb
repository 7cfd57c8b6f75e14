' Loads saved house-rent-allowance data into the form's controls, either as one yearly entry or as
' twelve monthly rows. One public routine picks the yearly or monthly layout. It replaces the
' form-level ClientAllowanceHRDetails object with a newly built one for that layout, then copies
' its values into the matching text boxes and dropdowns. The automatic-calculation checkbox is set
' first from the salary record, because it then decides whether basic salary, dearness allowance
' and commission come from computed getters or from stored values. The monthly path ends with
' SumAllFields, while the yearly path writes its totals directly; both then set the delete button
' from a shared flag on the details class.
Imports System.Windows.Forms
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI

Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

#Region "Add Tabs"
    ''' <summary>
    ''' Fills the HRA tab from a newly built ClientAllowanceHRDetails object. IsYear defaults to
    ''' False, so a call without arguments loads the twelve monthly rows, and True loads the single
    ''' yearly entry. The form-level ClientAllowanceHRDetails is overwritten on each call, so values
    ''' held in the previous instance are replaced, not merged.
    ''' </summary>
    Public Sub AllowanceHRTab(Optional ByVal IsYear As Boolean = False)
        ' The checkbox must be set before either branch, because both branches read
        ' chkAuto.Checked to choose between computed getters and stored values for basic salary,
        ' dearness allowance and commission. It is keyed on SalaryObject.Salaryid, so SalaryObject
        ' must already be assigned when this routine runs.
        chkAuto.Checked = DataAccessLayer.ClsClientAllowanceHRDetails2021.IsAutoCalculation(SalaryObject.Salaryid)
        If IsYear = True Then
            ' The third constructor argument follows IsYear: True here, False in the monthly
            ' branch. ParentRefID, PeriodTypeID and the current user id from My.Settings are form
            ' or application state that must be set before this call.
            ClientAllowanceHRDetails = New ClsClientAllowanceHRDetails2021(ParentRefID, PeriodTypeID, True, My.Settings.gCurrentUserID, False)

            ' Yearly values go to the controls with suffix 0, and each value is written twice:
            ' once to the editable field and once to its matching Yearly...Total control. The
            ' totals line therefore equals the single yearly entry without a summing pass. The
            ' stored city-type value is applied directly as a list position, so it has to match
            ' the order of the dropdown's items.
            ddlistCitytypes0.SelectedIndex = ClientAllowanceHRDetails.YearlyddlistCitytypes
            txtHraReceived0.Text = ClientAllowanceHRDetails.YearlyHRAReceived
            YearlyHRAReceivedTotal.Text = ClientAllowanceHRDetails.YearlyHRAReceived
            txtRentPaid0.Text = ClientAllowanceHRDetails.YearlyRentPaid
            YearlyRentPaidTotal.Text = ClientAllowanceHRDetails.YearlyRentPaid
            ' With auto calculation on, the three salary components come from the GetYearly...
            ' members instead of the saved Yearly... values. HRA received, rent paid, exempt and
            ' taxable amounts are taken from saved values in both cases.
            If chkAuto.Checked = True Then
                txtBasicSalary0.Text = ClientAllowanceHRDetails.GetYearlyBasic
                YearlySalaryTotal.Text = ClientAllowanceHRDetails.GetYearlyBasic
                txtDearnessAllowance0.Text = ClientAllowanceHRDetails.GetYearlyDearnessAllowanceInTerms
                YearlyDearnessTotal.Text = ClientAllowanceHRDetails.GetYearlyDearnessAllowanceInTerms
                txtCommissionAsFixedPercentageOfTurnOver0.Text = ClientAllowanceHRDetails.GetYearlyCommissionTurnoverPercentage
                YearlyCommissionAsFixedPercentageOfTurnOverTotal.Text = ClientAllowanceHRDetails.GetYearlyCommissionTurnoverPercentage
            Else
                ' Manual mode shows the saved Yearly... values for the three salary components as
                ' stored.
                txtBasicSalary0.Text = ClientAllowanceHRDetails.YearlyBasicSalary
                YearlySalaryTotal.Text = ClientAllowanceHRDetails.YearlyBasicSalary
                txtDearnessAllowance0.Text = ClientAllowanceHRDetails.YearlyDearnessAllowance
                YearlyDearnessTotal.Text = ClientAllowanceHRDetails.YearlyDearnessAllowance
                txtCommissionAsFixedPercentageOfTurnOver0.Text = ClientAllowanceHRDetails.YearlyCommissionAsFixedPercentageOfTurnOver
                YearlyCommissionAsFixedPercentageOfTurnOverTotal.Text = ClientAllowanceHRDetails.YearlyCommissionAsFixedPercentageOfTurnOver
            End If
            ' Exempt and taxable HRA are not recalculated here; they show whatever the details
            ' object holds for the year, whichever mode chkAuto is in.
            txtExmpHRA0.Text = ClientAllowanceHRDetails.YearlyExemptedAllowance
            YearlyHRAExemptTotal.Text = ClientAllowanceHRDetails.YearlyExemptedAllowance
            txtTaxHRA0.Text = ClientAllowanceHRDetails.YearlyTaxableAllowance
            YearlyTaxableHRATotal.Text = ClientAllowanceHRDetails.YearlyTaxableAllowance
        Else
            ' Monthly mode builds the details object with False as the third argument. Its
            ' per-month members are indexed from 0, so control suffix n always reads index n - 1;
            ' for example, txtBasicSalary12 reads position 11, the last of twelve.
            ClientAllowanceHRDetails = New ClsClientAllowanceHRDetails2021(ParentRefID, PeriodTypeID, False, My.Settings.gCurrentUserID, False)
            ' City type, HRA received and rent paid for month 1 are loaded before the salary
            ' block. The same three fields for months 2 to 12 are loaded further down, together
            ' with that month's exempt and taxable amounts.
            ddlistCitytypes1.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(0)
            txtHraReceived1.Text = ClientAllowanceHRDetails.txtHraReceived(0)
            txtRentPaid1.Text = ClientAllowanceHRDetails.txtRentPaid(0)
            ' In auto mode all twelve months' basic salary, dearness allowance and commission come
            ' from the GetMonthly... members, each called with the month's 0-based index. Adding
            ' or removing a month row means keeping the control suffix and the index exactly one
            ' apart.
            If chkAuto.Checked = True Then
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
            Else
                ' Manual mode reads the same twelve positions from the stored members
                ' txtBasicSalary, txtDearnessAllowance and
                ' txtCommissionAsFixedPercentageOfTurnOver, using the same suffix-to-index pattern
                ' as the auto branch.
                txtBasicSalary1.Text = ClientAllowanceHRDetails.txtBasicSalary(0)
                txtDearnessAllowance1.Text = ClientAllowanceHRDetails.txtDearnessAllowance(0)
                txtCommissionAsFixedPercentageOfTurnOver1.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(0)
                txtBasicSalary2.Text = ClientAllowanceHRDetails.txtBasicSalary(1)
                txtDearnessAllowance2.Text = ClientAllowanceHRDetails.txtDearnessAllowance(1)
                txtCommissionAsFixedPercentageOfTurnOver2.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(1)
                txtBasicSalary3.Text = ClientAllowanceHRDetails.txtBasicSalary(2)
                txtDearnessAllowance3.Text = ClientAllowanceHRDetails.txtDearnessAllowance(2)
                txtCommissionAsFixedPercentageOfTurnOver3.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(2)
                txtBasicSalary4.Text = ClientAllowanceHRDetails.txtBasicSalary(3)
                txtDearnessAllowance4.Text = ClientAllowanceHRDetails.txtDearnessAllowance(3)
                txtCommissionAsFixedPercentageOfTurnOver4.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(3)
                txtBasicSalary5.Text = ClientAllowanceHRDetails.txtBasicSalary(4)
                txtDearnessAllowance5.Text = ClientAllowanceHRDetails.txtDearnessAllowance(4)
                txtCommissionAsFixedPercentageOfTurnOver5.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(4)
                txtBasicSalary6.Text = ClientAllowanceHRDetails.txtBasicSalary(5)
                txtDearnessAllowance6.Text = ClientAllowanceHRDetails.txtDearnessAllowance(5)
                txtCommissionAsFixedPercentageOfTurnOver6.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(5)
                txtBasicSalary7.Text = ClientAllowanceHRDetails.txtBasicSalary(6)
                txtDearnessAllowance7.Text = ClientAllowanceHRDetails.txtDearnessAllowance(6)
                txtCommissionAsFixedPercentageOfTurnOver7.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(6)
                txtBasicSalary8.Text = ClientAllowanceHRDetails.txtBasicSalary(7)
                txtDearnessAllowance8.Text = ClientAllowanceHRDetails.txtDearnessAllowance(7)
                txtCommissionAsFixedPercentageOfTurnOver8.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(7)
                txtBasicSalary9.Text = ClientAllowanceHRDetails.txtBasicSalary(8)
                txtDearnessAllowance9.Text = ClientAllowanceHRDetails.txtDearnessAllowance(8)
                txtCommissionAsFixedPercentageOfTurnOver9.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(8)
                txtBasicSalary10.Text = ClientAllowanceHRDetails.txtBasicSalary(9)
                txtDearnessAllowance10.Text = ClientAllowanceHRDetails.txtDearnessAllowance(9)
                txtCommissionAsFixedPercentageOfTurnOver10.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(9)
                txtBasicSalary11.Text = ClientAllowanceHRDetails.txtBasicSalary(10)
                txtDearnessAllowance11.Text = ClientAllowanceHRDetails.txtDearnessAllowance(10)
                txtCommissionAsFixedPercentageOfTurnOver11.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(10)
                txtBasicSalary12.Text = ClientAllowanceHRDetails.txtBasicSalary(11)
                txtDearnessAllowance12.Text = ClientAllowanceHRDetails.txtDearnessAllowance(11)
                txtCommissionAsFixedPercentageOfTurnOver12.Text = ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(11)
            End If

            ' Month 1's exempt and taxable amounts complete its row; they come from stored members
            ' regardless of chkAuto.
            txtExmpHRA1.Text = ClientAllowanceHRDetails.txtExmpHRA(0)
            txtTaxHRA1.Text = ClientAllowanceHRDetails.txtTaxHRA(0)

            ' Months 2 to 12 each load five values from index month - 1: city type, HRA received,
            ' rent paid, exempt HRA and taxable HRA. For example, month 2 reads index 1 and month
            ' 12 reads index 11.
            ddlistCitytypes2.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(1)
            txtHraReceived2.Text = ClientAllowanceHRDetails.txtHraReceived(1)
            txtRentPaid2.Text = ClientAllowanceHRDetails.txtRentPaid(1)
            txtExmpHRA2.Text = ClientAllowanceHRDetails.txtExmpHRA(1)
            txtTaxHRA2.Text = ClientAllowanceHRDetails.txtTaxHRA(1)

            ddlistCitytypes3.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(2)
            txtHraReceived3.Text = ClientAllowanceHRDetails.txtHraReceived(2)
            txtRentPaid3.Text = ClientAllowanceHRDetails.txtRentPaid(2)
            txtExmpHRA3.Text = ClientAllowanceHRDetails.txtExmpHRA(2)
            txtTaxHRA3.Text = ClientAllowanceHRDetails.txtTaxHRA(2)

            ddlistCitytypes4.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(3)
            txtHraReceived4.Text = ClientAllowanceHRDetails.txtHraReceived(3)
            txtRentPaid4.Text = ClientAllowanceHRDetails.txtRentPaid(3)
            txtExmpHRA4.Text = ClientAllowanceHRDetails.txtExmpHRA(3)
            txtTaxHRA4.Text = ClientAllowanceHRDetails.txtTaxHRA(3)

            ddlistCitytypes5.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(4)
            txtHraReceived5.Text = ClientAllowanceHRDetails.txtHraReceived(4)
            txtRentPaid5.Text = ClientAllowanceHRDetails.txtRentPaid(4)
            txtExmpHRA5.Text = ClientAllowanceHRDetails.txtExmpHRA(4)
            txtTaxHRA5.Text = ClientAllowanceHRDetails.txtTaxHRA(4)

            ddlistCitytypes6.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(5)
            txtHraReceived6.Text = ClientAllowanceHRDetails.txtHraReceived(5)
            txtRentPaid6.Text = ClientAllowanceHRDetails.txtRentPaid(5)
            txtExmpHRA6.Text = ClientAllowanceHRDetails.txtExmpHRA(5)
            txtTaxHRA6.Text = ClientAllowanceHRDetails.txtTaxHRA(5)

            ddlistCitytypes7.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(6)
            txtHraReceived7.Text = ClientAllowanceHRDetails.txtHraReceived(6)
            txtRentPaid7.Text = ClientAllowanceHRDetails.txtRentPaid(6)
            txtExmpHRA7.Text = ClientAllowanceHRDetails.txtExmpHRA(6)
            txtTaxHRA7.Text = ClientAllowanceHRDetails.txtTaxHRA(6)

            ddlistCitytypes8.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(7)
            txtHraReceived8.Text = ClientAllowanceHRDetails.txtHraReceived(7)
            txtRentPaid8.Text = ClientAllowanceHRDetails.txtRentPaid(7)
            txtExmpHRA8.Text = ClientAllowanceHRDetails.txtExmpHRA(7)
            txtTaxHRA8.Text = ClientAllowanceHRDetails.txtTaxHRA(7)

            ddlistCitytypes9.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(8)
            txtHraReceived9.Text = ClientAllowanceHRDetails.txtHraReceived(8)
            txtRentPaid9.Text = ClientAllowanceHRDetails.txtRentPaid(8)
            txtExmpHRA9.Text = ClientAllowanceHRDetails.txtExmpHRA(8)
            txtTaxHRA9.Text = ClientAllowanceHRDetails.txtTaxHRA(8)

            ddlistCitytypes10.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(9)
            txtHraReceived10.Text = ClientAllowanceHRDetails.txtHraReceived(9)
            txtRentPaid10.Text = ClientAllowanceHRDetails.txtRentPaid(9)
            txtExmpHRA10.Text = ClientAllowanceHRDetails.txtExmpHRA(9)
            txtTaxHRA10.Text = ClientAllowanceHRDetails.txtTaxHRA(9)

            ddlistCitytypes11.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(10)
            txtHraReceived11.Text = ClientAllowanceHRDetails.txtHraReceived(10)
            txtRentPaid11.Text = ClientAllowanceHRDetails.txtRentPaid(10)
            txtExmpHRA11.Text = ClientAllowanceHRDetails.txtExmpHRA(10)
            txtTaxHRA11.Text = ClientAllowanceHRDetails.txtTaxHRA(10)

            ' Last month row. Index 11 is the highest position read anywhere in this routine, so
            ' each monthly member of the details object must accept positions 0 to 11.
            ddlistCitytypes12.SelectedIndex = ClientAllowanceHRDetails.ddlistCitytypes(11)
            txtHraReceived12.Text = ClientAllowanceHRDetails.txtHraReceived(11)
            txtRentPaid12.Text = ClientAllowanceHRDetails.txtRentPaid(11)
            txtExmpHRA12.Text = ClientAllowanceHRDetails.txtExmpHRA(11)
            txtTaxHRA12.Text = ClientAllowanceHRDetails.txtTaxHRA(11)

            ' Unlike the yearly branch, the monthly branch writes no totals directly. SumAllFields
            ' is called only after all twelve rows are filled, so any totals it derives see the
            ' complete set of months.
            SumAllFields()
        End If
        ' Delete is enabled from the shared IsDataPresent flag, read on the class rather than on
        ' the instance, after the new details object has been constructed. Both the yearly and
        ' monthly paths reach this check.
        If ClsClientAllowanceHRDetails2021.IsDataPresent = True Then
            btnDelete.Enabled = True
        Else
            btnDelete.Enabled = False
        End If
    End Sub
#End Region

End Class
