' Computes retirement-benefit figures inside ClsSalaryCalculation.RetirementBenefits.
' LeaveSalaryCalculation splits a leave salary payment into exempt and taxable parts and returns
' them in a RetirementResults. ServiceLengthCalculation turns two date strings into a
' "years:months:days" service length. DeleteClientAllRetirementBenefitsData removes every
' retirement-benefit row for one parent in a single transaction. The methods share no state and
' work only from their arguments, while Constants holds fixed limits and type IDs as public
' constants.
Imports System.Data.SqlClient

Imports Telerik.WinControls.UI

Partial Public Class ClsSalaryCalculation


    Partial Public Class RetirementBenefits
#Region "Leave Salary"
        'Calculate Leave Salary At Retirement Time 
        Function LeaveSalaryCalculation(ByVal employertype As String, ByVal leaveDuringServicePeriod As Integer, ByVal leaveAvailedOrEncashmentDuringServicePeriod As Integer, ByVal leaveSalaryAtRetirementTime As Double, ByVal currentYearLeaveSalary As Double, ByVal last10MonthTotalSalary As Double, ByVal exemptionClaimed As Double, ByVal gCurrentYear As Integer) As RetirementResults

            ' Both amounts start at zero; ExemptedAmount is always overwritten below, and IsYear
            ' is never set here, so it keeps its default False.
            Dim LeaveSalaryCal As New RetirementResults
            Dim avgSalary = 0.0
            Dim effectiveTotal = 0.0
            LeaveSalaryCal.ExemptedAmount = 0
            LeaveSalaryCal.TaxableAmount = 0
            ' Average monthly salary over ten months, rounded to a whole number with halves away
            ' from zero: 125005 / 10 = 12500.5 becomes 12501.
            avgSalary = Math.Round((last10MonthTotalSalary / 10), MidpointRounding.AwayFromZero)

            ' Unused leave in months at 30 days each: 300 days earned and 120 availed give 180 /
            ' 30 = 6. VB's / yields a fraction even for Integer operands, and a negative balance
            ' is floored at 0.
            effectiveTotal = IIf((leaveDuringServicePeriod - leaveAvailedOrEncashmentDuringServicePeriod) < 0, 0, (leaveDuringServicePeriod - leaveAvailedOrEncashmentDuringServicePeriod) / 30)
            ' Rounded to two places, so 50 unused days give 1.6667, stored as 1.67, before it
            ' multiplies the average salary.
            effectiveTotal = Math.Round(Convert.ToDecimal(effectiveTotal), 2, MidpointRounding.AwayFromZero)

            'As per discussion on 31 Aug 2018

            Dim dblTaxableVal As Double

            'Amount to be exempted will be the minimum of
            'Amount Received
            'Set fixed
            'Average of 10(10 if not) months salary

            Select Case gCurrentYear
                ' Tax years from 2023 use a cap of 2500000 and earlier ones 300000, both less any
                ' exemption already claimed and floored at 0. The other three limits are the
                ' amount received, unused months times average salary, and the full ten-month
                ' total. Example: received 400000, 6 months at 50000, total 500000 and nothing
                ' claimed give min(400000, 300000, 500000, 2500000) = 300000 exempt.
                Case Is >= 2023
                    ' Employer type exactly "A" or "S" gets the whole amount received exempted
                    ' with no cap; any other value goes through the four-way minimum.
                    If Not (employertype = "A" Or employertype = "S") Then
                        LeaveSalaryCal.ExemptedAmount = Math.Min(Math.Min(Math.Min(leaveSalaryAtRetirementTime, (effectiveTotal * avgSalary)), last10MonthTotalSalary), IIf(2500000 - exemptionClaimed < 0, 0, 2500000 - exemptionClaimed))
                    Else
                        LeaveSalaryCal.ExemptedAmount = leaveSalaryAtRetirementTime
                    End If
                Case Else
                    If Not (employertype = "A" Or employertype = "S") Then
                        LeaveSalaryCal.ExemptedAmount = Math.Min(Math.Min(Math.Min(leaveSalaryAtRetirementTime, (effectiveTotal * avgSalary)), last10MonthTotalSalary), IIf(300000 - exemptionClaimed < 0, 0, 300000 - exemptionClaimed))
                    Else
                        LeaveSalaryCal.ExemptedAmount = leaveSalaryAtRetirementTime
                    End If
            End Select

            ' The unexempted part plus the current-year leave salary is taxable; continuing the
            ' example, 400000 - 300000 = 100000 plus the current-year amount. For types A and S
            ' the first term is 0.
            dblTaxableVal = (leaveSalaryAtRetirementTime - LeaveSalaryCal.ExemptedAmount) + currentYearLeaveSalary

            ' The exempt amount never exceeds the amount received, so the total goes negative only
            ' when currentYearLeaveSalary is negative, and is then reported as 0.
            LeaveSalaryCal.TaxableAmount = IIf(dblTaxableVal < 0, 0, dblTaxableVal)
            Return LeaveSalaryCal

        End Function
        ''' <summary>
        ''' Dates are read by position as dd?MM?yyyy (day at 0-1, month at 3-4, year at 6-9,
        ''' separators ignored); a shorter string or non-digits throw from Substring or
        ''' Integer.Parse, and an impossible date throws from the Date constructor.
        ''' </summary>
        Public Function ServiceLengthCalculation(ByVal joiningdate As String, ByVal retirementdate As String, ByVal isGratuityAct1972 As Boolean) As String
            Dim retYear As Integer = 0
            Dim retMonth As Integer = 0
            Dim retDay As Integer = 0
            Dim retYear2 As Integer = 0
            ' Days per month used for borrowing; -1 marks February, resolved below from the
            ' joining year's leap status.
            Dim monthDay() As Integer = {31, -1, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
            Dim years As Integer = 0
            Dim months As Integer = 0
            Dim days As Integer = 0
            Dim d2 As New Date(Integer.Parse(joiningdate.Substring(6, 4)), Integer.Parse(joiningdate.Substring(3, 2)), Integer.Parse(joiningdate.Substring(0, 2)))
            Dim d1 As New Date(Integer.Parse(retirementdate.Substring(6, 4)), Integer.Parse(retirementdate.Substring(3, 2)), Integer.Parse(retirementdate.Substring(0, 2)))
            Dim fromDate As Date = d2
            ' Adding a day counts the retirement day itself as served.
            Dim toDate As Date = d1.AddDays(1)
            Dim increment As Integer = 0
            ' When the joining day exceeds the end day, the joining month's length is borrowed
            ' into days and one month is carried into the month subtraction. Example: 15/03/2010
            ' to 10/01/2020 becomes 15 Mar 2010 to 11 Jan 2020; 15 > 11 borrows 31, so days = 11 +
            ' 31 - 15 = 27.
            If fromDate.Day > toDate.Day Then
                increment = monthDay(fromDate.Month - 1)
            End If
            If increment = -1 Then
                increment = IIf(Date.IsLeapYear(fromDate.Year), 29, 28)
            End If

            If increment <> 0 Then
                days = (toDate.Day + increment) - fromDate.Day
                increment = 1
            Else
                days = toDate.Day - fromDate.Day
            End If
            ' Same borrowing for months: 3 + 1 = 4 exceeds 1, so months = 1 + 12 - 4 = 9 and a
            ' year is carried, leaving years = 2020 - 2011 = 9, that is 9:9:27.
            If (fromDate.Month + increment) > toDate.Month Then
                months = (toDate.Month + 12) - (fromDate.Month + increment)
                increment = 1
            Else
                months = (toDate.Month) - (fromDate.Month + increment)
                increment = 0
            End If
            years = toDate.Year - (fromDate.Year + increment)
            retYear = years
            retMonth = months
            retDay = days
            'To calculate for 6 Month extra Gratuity
            'If Gratuity Act, 1972 is TRUE (Pass true for this for Tea Gardeners etc)
            If isGratuityAct1972 Then
                'Years Service Calclation
                'retMonth is already set MONTHS(PART)
                'Rounding of Years
                '8 years and 5 moths - 8 years OR 8 years and 7 months - 9 years
                If retMonth = 6 And retDay > 0 Then
                    retYear2 = retYear + 1
                ElseIf retMonth > 6 Then
                    retYear2 = retYear + 1
                Else
                    retYear2 = years
                End If
            Else
                retYear2 = years
            End If
            ' Under the Gratuity Act option, a remainder over six months, or exactly six months
            ' plus any days, rounds the year count up (9:9:27 becomes 10:9:27); months and days
            ' are returned unchanged either way.
            retYear = retYear2
            ' No padding is applied, so single digits stay single, as in "10:9:27".
            Return retYear & ":" & retMonth & ":" & retDay
        End Function

        ''' <summary>
        ''' Child tables are deleted before their summaries because each child delete finds its rows
        ''' through a subquery on the summary table; deleting a summary first would leave its
        ''' children unmatched. All statements go to executeTransaction as one list, and its result
        ''' is returned.
        ''' </summary>
        Public Function DeleteClientAllRetirementBenefitsData(ByVal ParentRefId As String) As Boolean

            ' Doubling single quotes keeps the ID inside the SQL string literals built below.
            ParentRefId = Replace(ParentRefId, "'", "''")
            Dim SQLs As New ArrayList
            SQLs.Add("DELETE From RetirementBenefitCommutedPension Where ParentRefId IN(SELECT ID FROM RetirementBenefitCommutedPensionSummary WHERE ParentRefId='" + ParentRefId + "')")
            SQLs.Add("DELETE From RetirementBenefitCommutedPensionSummary Where ParentRefId ='" + ParentRefId + "'")

            ' Gratuity and leave salary have three levels, so detail rows are removed through two
            ' nested subqueries before the middle and summary tables.
            SQLs.Add("DELETE FROM RetirementBenefitGratuitySalaryDetail WHERE RetirementBenefitGratuityId IN(SELECT ID FROM RetirementBenefitGratuity WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitGratuitySummary WHERE ParentRefId='" + ParentRefId + "'))")
            SQLs.Add("DELETE FROM RetirementBenefitGratuity WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitGratuitySummary WHERE ParentRefId='" + ParentRefId + "')")
            SQLs.Add("DELETE From RetirementBenefitGratuitySummary Where ParentRefId ='" + ParentRefId + "'")

            SQLs.Add("DELETE From RetirementBenefitLeaveSalaryDetail Where RetirementBenefitLeaveSalaryId IN(SELECT ID FROM RetirementBenefitLeaveSalary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId='" + ParentRefId + "'))")
            SQLs.Add("DELETE From RetirementBenefitLeaveSalary Where ParentRefId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId='" + ParentRefId + "')")
            ' This entitled-detail table is matched directly against leave salary summary IDs, not
            ' RetirementBenefitLeaveSalary IDs, so it must run before the summary delete below.
            SQLs.Add("DELETE From RetirementBenefitLeaveSalaryEntitledDetail Where RetirementBenefitLeaveSalaryId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId='" + ParentRefId + "')")
            SQLs.Add("DELETE From RetirementBenefitLeaveSalarySummary Where ParentRefId ='" + ParentRefId + "'")

            SQLs.Add("DELETE From RetirementBenefitProvidentFund Where ParentRefId IN(SELECT ID FROM RetirementBenefitProvidentFundSummary WHERE ParentRefId='" + ParentRefId + "')")
            SQLs.Add("DELETE From RetirementBenefitProvidentFundSummary Where ParentRefId ='" + ParentRefId + "'")

            SQLs.Add("DELETE From RetirementBenefitRetrenchmentCompension Where ParentRefId IN(SELECT ID FROM RetirementBenefitRetrenchmentCompensionSummary WHERE ParentRefId='" + ParentRefId + "')")
            SQLs.Add("DELETE From RetirementBenefitRetrenchmentCompensionSummary Where ParentRefId ='" + ParentRefId + "'")

            ' Superannuation is cleared through its summary table alone.
            SQLs.Add("DELETE From RetirementBenefitSuperannuationSummary Where ParentRefId ='" + ParentRefId + "'")

            ' Uncommuted pension rows link to their summary through
            ' RetirementBenefitUncommutedPensionSummaryId rather than ParentRefId.
            SQLs.Add("DELETE From RetirementBenefitUncommutedPension Where RetirementBenefitUncommutedPensionSummaryId IN(SELECT ID FROM RetirementBenefitUncommutedPensionSummary WHERE ParentRefId='" + ParentRefId + "')")
            SQLs.Add("DELETE From RetirementBenefitUncommutedPensionSummary Where ParentRefId ='" + ParentRefId + "'")

            SQLs.Add("DELETE From RetirementBenefitVoluntary Where ParentRefId IN(SELECT ID FROM RetirementBenefitVoluntarySummary WHERE ParentRefId='" + ParentRefId + "')")
            SQLs.Add("DELETE From RetirementBenefitVoluntarySummary Where ParentRefId ='" + ParentRefId + "'")

            Return ClsDLDataManager.executeTransaction(SQLs)
        End Function

        ''' <summary>
        ''' Result holder for LeaveSalaryCalculation; its public fields default to 0 and False.
        ''' </summary>
        Public Class RetirementResults
            Public ExemptedAmount As Double
            Public TaxableAmount As Double
            Public IsYear As Boolean

        End Class

#End Region

    End Class

End Class
''' <summary>
''' Fixed amounts, limits and type IDs exposed as public constants. LeaveSalaryFix201516 and
''' LeaveSalaryFix202324 hold the same values as the caps written literally in
''' LeaveSalaryCalculation, which does not read them, so changing them here alone leaves that
''' calculation as it is.
''' </summary>
Public Class Constants
    Public Const HillyFixed1 As Double = 800.0
    Public Const HillyFixed2 As Double = 7000.0
    Public Const HillyFixed3 As Double = 300.0
    Public Const HillyFixed4 As Double = 9600.0
    Public Const HillyFixed5 As Double = 84000.0
    Public Const HillyFixed6 As Double = 3600.0
    Public Const BorderFixed1 As Double = 1300.0
    Public Const BorderFixed2 As Double = 1100.0
    Public Const BorderFixed3 As Double = 1050.0
    Public Const BorderFixed4 As Double = 750.0
    Public Const BorderFixed5 As Double = 300.0
    Public Const BorderFixed6 As Double = 200.0
    Public Const BorderFixed7 As Double = 15600.0
    Public Const BorderFixed8 As Double = 13200.0
    Public Const BorderFixed9 As Double = 12600.0
    Public Const BorderFixed10 As Double = 9000.0
    Public Const BorderFixed11 As Double = 3600.0
    Public Const BorderFixed12 As Double = 2400.0
    Public Const EntertainmentAllowanceFixed201516 As Double = 5000.0
    Public Const TransportAllowanceYearlyFixed201516 As Double = 120000.0
    Public Const TransportAllowanceMonthlyFixed201516 As Double = 10000.0
    Public Const TransportAllowanceOtherMinLimit As Double = 800.0
    Public Const TransportAllowanceOtherMaxLimit As Double = 1600.0
    Public Const TransportAllowanceOtherMaxLimitAY201617anAbove As Double = 3200.0
    Public Const TransportAllowanceOtherMinLimitAY201617 As Double = 1600.0
    Public Const TransportAllowanceOtherMaxLimitAY201617 As Double = 3200.0
    Public Const CounterInsurgencyAllowanceFixedLimit As Double = 3900.0
    Public Const ChildrenEducationAllowanceFixedLimit As Double = 100.0
    Public Const ChildrenHostelAllowanceFixedLimit As Double = 300.0
    Public Const UnderGroundAllowanceMonthlyLimit As Double = 800.0
    Public Const UnderGroundAllowanceYearlyLimit As Double = 9600.0
    Public Const SpecialCompensatoryAllowanceFixed201516 As Double = 200.0
    Public Const CompensatoryFieldAreaAllowanceYearlyFixed201516 As Integer = 31200
    Public Const CompensatoryFieldAreaAllowanceMonthlyFixed201516 As Integer = 2600
    Public Const CompensatoryModifiedFieldAreaAllowanceFixed201516 As Integer = 1000
    Public Const HighlyActiveAreaAllowanceYearlyFixed201516 As Integer = 50400
    Public Const HighlyActiveAreaAllowanceMonthlyFixed201516 As Integer = 4200
    Public Const HighAltitudeAllowanceYearlyFixedR2201516 As Integer = 12720 'Changed as per letter dated 06th Dec 2017
    Public Const HighAltitudeAllowanceYearlyFixedR3201516 As Integer = 19200
    Public Const HighAltitudeAllowanceMonthlyFixedR2201516 As Integer = 1060 'Changed as per letter dated 06th Dec 2017
    Public Const HighAltitudeAllowanceMonthlyFixedR3201516 As Integer = 1600
    Public Const IslandDutyAllowanceYearlyFixed201516 As Integer = 39000
    Public Const IslandDutyAllowancemonthlyFixed201516 As Integer = 3250
    Public Const ComputerandrelateditemsID As Integer = 1
    Public Const MotorcarID As Integer = 2
    Public Const OthersID As Integer = 3
    Public Const RODforelectronicgadgetsorcomputers_201516 As Double = 50
    Public Const RODformotorcar_201516 As Double = 20
    Public Const RODforothers_201516 As Double = 10
    Public Const MedicalIndiaLimit201516 As Double = 15000
    Public Const GratuityFixedvalue As Double = 1000000.0
    Public Const GratuityDayMin201516 As Integer = 7
    Public Const GratuityDayMax201516 As Integer = 15
    Public Const GratuityCalFix201516 As Integer = 26
    Public Const LeaveSalaryFix201516 As Double = 300000
    Public Const LeaveSalaryFix202324 As Double = 2500000
    Public Const ProvidentFundTypeRecognized = 1
    Public Const ProvidentFundTypeUnRecognized = 2
    Public Const VoluntaryCompensationFixedvalue As Double = 500000
    Public Const CommutedPensionisGratutyReceivedTrue = 3
    Public Const CommutedPensionisGratutyReceivedFalse = 2
    Public Const RetrenchmentCompensationFixedvalue As Double = 500000 'Retrechement Compations
    Public Const EmployerContributionFixedvalue As Double = 100000
    Public Const EmployerContributionFixedvalueAfter2016 As Double = 150000
    Public Const ProfessionaltaxLimit As Double = 2500.0
    Public Const ProfessionaltaxLimit5000 As Double = 5000.0

    Public Const GratuityAY1920Fixedvalue As Double = 2000000.0

    Public Const EducationPerquisiteConstant As Integer = 1000

    Public Const ExpenditureForOfficialPurposeMonthlyFixedvalue As Double = 900
    Public Const GiftInKindFixed As Double = 5000

    Public Const CubicCapacityGreaterThan1Pt6Value As Double = 2400
    Public Const CubicCapacityLessThan1Pt6Value As Double = 1800

    Public Const CubicCapacityGreaterThan1Pt6Selection6Value As Double = 900
    Public Const CubicCapacityLessThan1Pt6Selection6Value As Double = 600

    Public Const DriverProvidedAmount As Double = 900

    Public Const LunchRefreshmentTypeExcessofRs50mealiii As Integer = 3
    Public Const LunchRefreshmentTypeAnyotheriv As Integer = 4


    'Class
    Public Const GiftInKindSummary As Integer = 66

    'FixedTypes
    Public Const RetirementBenefitSuperannuation As Integer = 60
End Class
