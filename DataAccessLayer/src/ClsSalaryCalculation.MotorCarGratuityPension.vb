' Computes Indian-style salary tax splits for perquisites and retirement benefits, and clears a
' parent record's stored perquisite data. DeleteClientAllPerquisiteData builds a batch of DELETE
' statements keyed on one ParentRefId and hands them to the data manager in one call. The motor
' car functions use CalculateMotorCarWithSelectionOption as a dispatcher that routes a selected
' option number to one per-option calculator. Each calculator returns a PerquisiteResults holding
' an exempted and a taxable amount. The retirement functions (gratuity, uncommuted and commuted
' pension, voluntary retirement, retrenchment) work only on their arguments and return
' RetirementResults. Apart from the delete, no method touches shared state or the database, so
' they can be called in any order.
Imports System.Math
Imports GenricClass
Imports Newtonsoft.Json

Imports Telerik.WinControls.UI
Partial Public Class ClsSalaryCalculation

    Partial Public Class Perquisites

        ''' <summary>
        ''' Removes every perquisite row tied to one parent reference, across all perquisite
        ''' families. Returns whatever the data manager reports for the whole batch.
        ''' </summary>
        Public Function DeleteClientAllPerquisiteData(ByVal ParentRefId As String) As Boolean

            ' Statements are collected in order and run together, so their sequence in this list
            ' is the order in which rows disappear.
            Dim alQueriesForTransaction As New ArrayList

            ' Doubles each single quote so the value stays inside the quoted SQL literal it is
            ' concatenated into.
            ParentRefId = Replace(ParentRefId, "'", "''")

            ' Within each family the detail rows go first, because they are found through the
            ' summary IDs. If the summary rows were deleted first, the IN subquery would match
            ' nothing and the detail rows would be left behind.
            alQueriesForTransaction.Add("DELETE FROM PerquisiteAccomodationHotel WHERE PerquisiteAccomodationHotelSummaryId IN(SELECT ID FROM PerquisiteAccomodationHotelSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteAccomodationHotelSummary WHERE ParentRefId='" & ParentRefId & "'")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteAccomodationOtherThanHotel WHERE PerquisiteAccomodationOtherThanHotelSummaryId IN(SELECT ID FROM PerquisiteAccomodationOtherThanHotelSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteAccomodationOtherThanHotelSummary WHERE ParentRefId='" & ParentRefId & "'")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteAutomativeConveyance WHERE PerquisiteAutomativeConveyanceSummaryId IN(SELECT ID FROM PerquisiteAutomativeConveyanceSummary WHERE ParentRefId='" & ParentRefId & "')")
            ' Car info sits two levels down: info rows are found through PerquisiteCar IDs, which
            ' are found through PerquisiteCarSummary IDs. Both parents must therefore still exist
            ' when this runs, which is why info precedes car and car precedes car summary.
            alQueriesForTransaction.Add("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId IN(SELECT ID FROM PerquisiteCar WHERE PerquisiteCarSummaryId IN(SELECT ID FROM PerquisiteCarSummary WHERE ParentRefId='" & ParentRefId & "'))")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteCar WHERE PerquisiteCarSummaryId IN(SELECT ID FROM PerquisiteCarSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteCarSummary WHERE ParentRefId='" & ParentRefId & "'")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteAutomativeConveyanceSummary WHERE ParentRefId='" & ParentRefId & "'")

            ' For the families from here on, both the plain detail table and the Info table hang
            ' off the same summary ID. Their order relative to each other is free, but both must
            ' come before the summary delete.
            alQueriesForTransaction.Add("DELETE FROM PerquisiteClubFacility WHERE PerquisiteClubFacilitySummaryId IN(SELECT ID FROM PerquisiteClubFacilitySummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId IN(SELECT ID FROM PerquisiteClubFacilitySummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteClubFacilitySummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteCreditCard WHERE PerquisiteCreditCardSummaryId IN(SELECT ID FROM PerquisiteCreditCardSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId IN(SELECT ID FROM PerquisiteCreditCardSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteCreditCardSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteDomesticServant WHERE PerquisiteDomesticServantSummaryId IN(SELECT ID FROM PerquisiteDomesticServantSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId IN(SELECT ID FROM PerquisiteDomesticServantSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteDomesticServantSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteEducation WHERE PerquisiteEducationSummaryId IN(SELECT ID FROM PerquisiteEducationSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId IN(SELECT ID FROM PerquisiteEducationSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteEducationSummary WHERE ParentRefId='" & ParentRefId & "'")

            ' These two families have only a summary table here, so a single delete by ParentRefId
            ' covers them.
            alQueriesForTransaction.Add("DELETE FROM PerquisiteEmployeeAssuranceSummary WHERE ParentRefId='" & ParentRefId & "'")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteEmployerObligationSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteEsop WHERE PerquisiteEsopSummaryId IN(SELECT ID FROM PerquisiteEsopSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteEsopSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteFreeTransport WHERE PerquisiteFreeTransportSummaryId IN(SELECT ID FROM PerquisiteFreeTransportSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId IN(SELECT ID FROM PerquisiteFreeTransportSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteFreeTransportSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteGasWaterElectricity WHERE PerquisiteGasWaterElectricitySummaryId IN(SELECT ID FROM PerquisiteGasWaterElectricitySummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId IN(SELECT ID FROM PerquisiteGasWaterElectricitySummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteGasWaterElectricitySummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteGiftInKindSummary WHERE ParentRefId='" & ParentRefId & "'")

            ' Loan info rows are matched against the IDs of PerquisiteInterestFreeConcessionalLoan
            ' rows, not the summary IDs directly. This statement must run before the loan rows are
            ' deleted on the next line.
            alQueriesForTransaction.Add("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId IN(SELECT ID FROM PerquisiteInterestFreeConcessionalLoan WHERE PerquisiteInterestFreeConcessionalLoanSummaryId IN(SELECT ID FROM PerquisiteInterestFreeConcessionalLoanSummary WHERE ParentRefId='" & ParentRefId & "'))")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE PerquisiteInterestFreeConcessionalLoanSummaryId IN(SELECT ID FROM PerquisiteInterestFreeConcessionalLoanSummary WHERE ParentRefId='" & ParentRefId & "')")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteInterestFreeConcessionalLoanSummary WHERE ParentRefId='" & ParentRefId & "'")


            alQueriesForTransaction.Add("DELETE FROM PerquisiteLeaveTravelConcession WHERE PerquisiteLeaveTravelConcessionSummaryId IN(SELECT ID FROM PerquisiteLeaveTravelConcessionSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteLeaveTravelConcessionSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteLunchRefreshment WHERE PerquisiteLunchRefreshmentSummaryId IN(SELECT ID FROM PerquisiteLunchRefreshmentSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId IN(SELECT ID FROM PerquisiteLunchRefreshmentSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteLunchRefreshmentSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteMedicalIndia WHERE PerquisiteMedicalIndiaSummaryId IN(SELECT ID FROM PerquisiteMedicalIndiaSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteMedicalIndiaSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteMedicalOutsideIndia WHERE PerquisiteMedicalOutsideIndiaSummaryId IN(SELECT ID FROM PerquisiteMedicalOutsideIndiaSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteMedicalOutsideIndiaSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteMovableAsset WHERE PerquisiteMovableAssetSummaryId IN(SELECT ID FROM PerquisiteMovableAssetSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteMovableAssetSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteOther WHERE PerquisiteOtherSummaryId IN(SELECT ID FROM PerquisiteOtherSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteOtherSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteProfitInLieuOfSalarySummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteTaxOnPerquisitePaidByEmployer WHERE PerquisiteTaxOnPerquisitePaidByEmployerSummaryId IN(SELECT ID FROM PerquisiteTaxOnPerquisitePaidByEmployerSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteTaxOnPerquisitePaidByEmployerSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteTravelTourAccomodation WHERE PerquisiteTravelTourAccomodationSummaryId IN(SELECT ID FROM PerquisiteTravelTourAccomodationSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId IN(SELECT ID FROM PerquisiteTravelTourAccomodationSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteTravelTourAccomodationSummary WHERE ParentRefId='" & ParentRefId & "'")

            alQueriesForTransaction.Add("DELETE FROM PerquisiteUseOfMovableAsset WHERE PerquisiteUseOfMovableAssetSummaryId IN(SELECT ID FROM PerquisiteUseOfMovableAssetSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId IN(SELECT ID FROM PerquisiteUseOfMovableAssetSummary WHERE ParentRefId='" & ParentRefId & "')")
            alQueriesForTransaction.Add("DELETE FROM PerquisiteUseOfMovableAssetSummary WHERE ParentRefId='" & ParentRefId & "'")

            ' The Boolean from ClsDLDataManager.executeTransaction is returned unchanged. The
            ' method adds no checking of its own.
            Return ClsDLDataManager.executeTransaction(alQueriesForTransaction)

        End Function


        ''' <summary>
        ''' Calculates motor car with selection option
        ''' </summary>
        ''' <param name="selectedOption">radio button selected</param>
        ''' <param name="costOfCar"> single constraint</param>
        Function CalculateMotorCarWithSelectionOption(ByVal selectedOption As Integer, ByVal costOfCar As Double, ByVal hireCharges As Double, ByVal driverSalary As Double, ByVal maintenanceAmountEmployer As Double, ByVal amountRecovered As Double,
                                    ByVal expenditureIncurred As Double, ByVal isCarCubicCapacityMoreThan1Pt6 As Boolean, ByVal isCarCubicCapacityLessThan1Pt6 As Boolean, ByVal isDriverProvided As Boolean) As PerquisiteResults


            ' Selection values other than 1, 2, 3, 5, 6 and 7 fall through the Select Case, so
            ' callers get this fresh result with both amounts at their default of zero.
            Dim result As New PerquisiteResults

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0
            ' Each option uses only the inputs it needs. Options 1–3 work from monetary amounts;
            ' options 5–7 work from the cubic-capacity and driver flags.
            Select Case selectedOption
                Case 1
                    'costOfCar and hireCharges 
                    result = CalculateMotorCarTaxOnSelectionOne(costOfCar, hireCharges, driverSalary, maintenanceAmountEmployer, amountRecovered)
                Case 2
                    ' costOfCar and hireCharges 
                    result = CalculateMotorCarTaxOnSelectionTwo(costOfCar, hireCharges, driverSalary, amountRecovered)
                Case 3
                    ' maintenanceAmountEmployer only
                    result = CalculateMotorCarTaxOnSelectionThree(maintenanceAmountEmployer, driverSalary, amountRecovered)
                Case 5
                    ' options radio buttons
                    result = CalculateMotorCarTaxOnSelectionFive(isCarCubicCapacityMoreThan1Pt6, isCarCubicCapacityLessThan1Pt6, isDriverProvided)
                Case 6
                    ' options radio buttons
                    result = CalculateMotorCarTaxOnSelectionSix(isCarCubicCapacityMoreThan1Pt6, isCarCubicCapacityLessThan1Pt6, isDriverProvided)
                Case 7
                    ' options radio buttons, expenditureIncurred
                    result = CalculateMotorCarTaxOnSelectionSeven(isCarCubicCapacityMoreThan1Pt6, isCarCubicCapacityLessThan1Pt6, isDriverProvided, amountRecovered, expenditureIncurred)
            End Select

            Return result

        End Function

        ''' <summary>
        ''' Option 1: a monthly figure derived from car cost, plus driver salary and employer-paid
        ''' maintenance, less what was recovered from the employee.
        ''' </summary>
        Public Function CalculateMotorCarTaxOnSelectionOne(ByVal costOfCar As Double, ByVal hireCharges As Double, ByVal driverSalary As Double, ByVal maintenanceAmountEmployer As Double, ByVal amountRecovered As Double) As PerquisiteResults
            Dim result As New PerquisiteResults

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0
            ' Takes 10% of cost over 12 months, rounded with Math.Round's default half-to-even
            ' rule. Example: cost 500000 gives 50000 / 12 = 4166.67, which rounds to 4167.
            exemptedAmount = Math.Round(costOfCar * Convert.ToDouble((0.1)) / 12)
            ' A zero result (cost 0, or cost under 60 so the monthly figure rounds to 0) switches
            ' to the hire-charges basis. A negative cost also lands in the Else branch.
            If exemptedAmount > 0 Then
                ' Continuing the example: 4167 + driver 3000 + maintenance 2000 − recovered 1000 =
                ' 8167 taxable. The cost-derived figure is both reported as exempted and included
                ' in taxable.
                taxableAmount = exemptedAmount + driverSalary + maintenanceAmountEmployer - amountRecovered
            Else
                taxableAmount = hireCharges + driverSalary + maintenanceAmountEmployer - amountRecovered
            End If

            ' Both amounts pass through NonNegativeValue before being stored, as in every
            ' calculator in this class.
            result.ExemptedAmount = NonNegativeValue(exemptedAmount)
            result.TaxableAmount = NonNegativeValue(taxableAmount)

            Return result

        End Function

        ''' <summary>
        ''' Option 2 follows option 1 without the maintenance term. Example: cost 600000 gives 5000,
        ''' plus driver 3000 less recovered 500, for 7500 taxable.
        ''' </summary>
        Public Function CalculateMotorCarTaxOnSelectionTwo(ByVal costOfCar As Double, ByVal hireCharges As Double, ByVal driverSalary As Double, ByVal amountRecovered As Double) As PerquisiteResults
            Dim result As New PerquisiteResults

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0

            exemptedAmount = Math.Round(costOfCar * Convert.ToDouble((0.1)) / 12)
            If exemptedAmount > 0 Then
                taxableAmount = exemptedAmount + driverSalary - amountRecovered
            Else
                taxableAmount = hireCharges + driverSalary - amountRecovered
            End If

            result.ExemptedAmount = NonNegativeValue(exemptedAmount)
            result.TaxableAmount = NonNegativeValue(taxableAmount)

            Return result
        End Function

        ''' <summary>
        ''' Option 3 has no cost-based component, so exempted is zero. Taxable is maintenance plus
        ''' driver salary less recovery, e.g. 4000 + 3000 − 1000 = 6000.
        ''' </summary>
        Public Function CalculateMotorCarTaxOnSelectionThree(ByVal maintenanceAmountEmployer As Double, ByVal driverSalary As Double, ByVal amountRecovered As Double) As PerquisiteResults
            Dim result As New PerquisiteResults

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0
            exemptedAmount = 0 ' no perquisite
            taxableAmount = maintenanceAmountEmployer + driverSalary - amountRecovered

            result.ExemptedAmount = NonNegativeValue(exemptedAmount)
            result.TaxableAmount = NonNegativeValue(taxableAmount)

            Return result
        End Function

        ''' <summary>
        ''' Option 5 produces a fixed taxable amount chosen from the two capacity flags, plus a
        ''' fixed addition when a driver is provided.
        ''' </summary>
        Public Function CalculateMotorCarTaxOnSelectionFive(ByVal isCarCubicCapacityMoreThan1Pt6 As Boolean, ByVal isCarCubicCapacityLessThan1Pt6 As Boolean, ByVal isDriverProvided As Boolean) As PerquisiteResults
            Dim result As New PerquisiteResults

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0

            ' The flags are read as a pair. Only exactly one of them set picks a non-zero base;
            ' both set or both clear give 0. Example: more-than flag only, with a driver, gives
            ' 2400 + 900 = 3300.
            If (isCarCubicCapacityMoreThan1Pt6 And Not isCarCubicCapacityLessThan1Pt6) Then
                taxableAmount = 2400
            ElseIf (Not isCarCubicCapacityMoreThan1Pt6 And isCarCubicCapacityLessThan1Pt6) Then
                taxableAmount = 1800
            Else
                taxableAmount = 0
            End If

            If (isDriverProvided) Then
                taxableAmount = taxableAmount + 900
            End If

            exemptedAmount = 0 ' no perquisite

            result.ExemptedAmount = NonNegativeValue(exemptedAmount)
            result.TaxableAmount = NonNegativeValue(taxableAmount)

            Return result
        End Function

        ''' <summary>
        ''' Option 6 has the same shape as option 5 with smaller bases. Example: less-than flag
        ''' only, with a driver, gives 600 + 900 = 1500 taxable.
        ''' </summary>
        Public Function CalculateMotorCarTaxOnSelectionSix(ByVal isCarCubicCapacityMoreThan1Pt6 As Boolean, ByVal isCarCubicCapacityLessThan1Pt6 As Boolean, ByVal isDriverProvided As Boolean) As PerquisiteResults
            Dim result As New PerquisiteResults

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0

            ' As in option 5, both flags set or both clear leave the base at 0, so only the driver
            ' addition can apply.
            If (isCarCubicCapacityMoreThan1Pt6 And Not isCarCubicCapacityLessThan1Pt6) Then
                taxableAmount = 900
            ElseIf (Not isCarCubicCapacityMoreThan1Pt6 And isCarCubicCapacityLessThan1Pt6) Then
                taxableAmount = 600
            Else
                taxableAmount = 0
            End If

            If (isDriverProvided) Then
                taxableAmount = taxableAmount + 900
            End If


            exemptedAmount = 0 ' no perquisite

            result.ExemptedAmount = NonNegativeValue(exemptedAmount)
            result.TaxableAmount = NonNegativeValue(taxableAmount)

            Return result
        End Function

        ''' <summary>
        ''' Option 7 uses option 5's fixed amounts as an exemption instead of a taxable figure.
        ''' Taxable is the actual expenditure left after that exemption and the recovery.
        ''' </summary>
        Public Function CalculateMotorCarTaxOnSelectionSeven(ByVal isCarCubicCapacityMoreThan1Pt6 As Boolean, ByVal isCarCubicCapacityLessThan1Pt6 As Boolean, ByVal isDriverProvided As Boolean, ByVal amountRecovered As Double, ByVal expenditureIncurred As Double) As PerquisiteResults
            Dim result As New PerquisiteResults

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0

            ' The flag pairing matches options 5 and 6: exactly one flag must be set to get 2400
            ' or 1800.
            If (isCarCubicCapacityMoreThan1Pt6 And Not isCarCubicCapacityLessThan1Pt6) Then
                exemptedAmount = 2400
            ElseIf (Not isCarCubicCapacityMoreThan1Pt6 And isCarCubicCapacityLessThan1Pt6) Then
                exemptedAmount = 1800
            Else
                exemptedAmount = 0
            End If

            If (isDriverProvided) Then
                exemptedAmount = exemptedAmount + 900
            End If


            ' Example: more-than flag with a driver exempts 3300. Expenditure 10000 less 3300 less
            ' recovered 2000 leaves 4700 taxable. A result below zero is passed through
            ' NonNegativeValue like the others.
            taxableAmount = expenditureIncurred - exemptedAmount - amountRecovered

            result.ExemptedAmount = NonNegativeValue(exemptedAmount)
            result.TaxableAmount = NonNegativeValue(taxableAmount)

            Return result
        End Function

        ''' <summary>
        ''' Value holder for hotel accommodation figures. The shown code only declares its three
        ''' Double fields.
        ''' </summary>
        Public Class PerquisiteAccomodationHotelCalculationValues

            Public ExpenseByEmployer As Double
            Public AmountRecovered As Double
            Public Perquisite As Double
        End Class

        ''' <summary>
        ''' Holds an accommodation perquisite value together with an IsYear flag.
        ''' </summary>
        Public Class PerquisiteAccomodationOtherThanHotel
            Public Perquisite As Double
            Public IsYear As Boolean
        End Class

        ''' <summary>
        ''' Common return type of every motor car calculator above. Those calculators set only
        ''' ExemptedAmount and TaxableAmount; IsYear keeps its default.
        ''' </summary>
        Public Class PerquisiteResults
            Public ExemptedAmount As Double
            Public TaxableAmount As Double
            Public IsYear As Boolean
        End Class

        ''' <summary>
        ''' Same layout as PerquisiteResults but uses Decimal amounts instead of Double.
        ''' </summary>
        Public Class PerquisiteMoveableAssetResults
            Public ExemptedAmount As Decimal
            Public TaxableAmount As Decimal
            Public IsYear As Boolean
        End Class

        ''' <summary>
        ''' Holds the taxable value, monthly interest and employee recovery for an interest-free or
        ''' concessional loan.
        ''' </summary>
        Public Class PerquisiteInterestFreeConcessionalLoanValuesResults
            Public Taxablevalueofperquisite As Double
            Public Monthlyinterest As Double
            Public Amountrecoveredfromemployee As Double
        End Class

        ''' <summary>
        ''' Holds a depreciated asset value and the resulting taxable perquisite value.
        ''' </summary>
        Public Class PerquisiteResultsMovableAssetSoldByEmployerPerquisite
            Public Depreciatedvalueofasset As Double
            Public Taxablevalueofperquisite As Double
        End Class

    End Class

    Partial Public Class RetirementBenefits

        ''' <summary>
        ''' Splits gratuity received into exempted and taxable parts. Service length is taken from
        ''' totServiceYears, and the ceiling depends on gCurrentYear.
        ''' </summary>
        Public Function GraguityCalculation(ByVal employertype As String, _
                                                  ByVal gratuityRec As Double, _
                                                  ByVal isGratuityAct1972 As Boolean, _
                                                  ByVal isSeasonalEstablishment As Boolean, _
                                                  ByVal isWagesBasedOnPieceRate As Boolean, _
                                                  ByVal serviceLengthYear As Integer, _
                                                  ByVal serviceLengthMonth As Integer, _
        ByVal serviceLengthDays As Integer, _
        ByVal lastDrawnSalary As Double, _
        ByVal exemptionClaimed As Double, _
         ByVal last10MonthAvgSalary As Double,
         ByVal totServiceYears As Integer, _
          ByVal gCurrentYear As Integer) As RetirementResults

            Dim result As New RetirementResults
            result.TaxableAmount = 0
            result.ExemptedAmount = 0

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0
            Dim ActTaxable As Double = 0
            Dim accruedServiceLength As Integer = 0
            Dim countingperiod As Integer = 0
            ' Overall ceiling before subtracting exemption already claimed: 2000000 by default,
            ' lowered to 1000000 for years before 2018.
            Dim exemptedGratuityPerYear As Double = 2000000


            Dim gYear As Integer = gCurrentYear

            Select Case gYear
                Case Is < 2018
                    exemptedGratuityPerYear = 1000000
                Case Else

                    exemptedGratuityPerYear = 2000000
            End Select

            ' For these eight employer type codes the whole gratuity is exempt and nothing is
            ' taxable. No ceiling or service calculation is applied.
            If employertype = "A" Or employertype = "S" Or employertype = "D" Or employertype = "E" Or _
                employertype = "G" Or employertype = "H" Or employertype = "L" Or employertype = "N" Then

                exemptedAmount = gratuityRec
                taxableAmount = 0
            Else

                ' Under the 1972 Act branch, the per-year amount comes from last drawn salary
                ' scaled by a counting period over 26.
                If (isGratuityAct1972 = True) Then

                    ActTaxable = lastDrawnSalary

                    ' The counting period is 7 for a seasonal establishment, otherwise 15.
                    countingperiod = IIf(isSeasonalEstablishment = True, 7, 15)
                    ' Example: last drawn 52000, not seasonal, gives 52000 × 15 / 26 = 30000 per
                    ' year of service.
                    ActTaxable = (ActTaxable * countingperiod) / 26

                    accruedServiceLength = totServiceYears

                    ' The remaining ceiling is the yearly cap less what was already claimed,
                    ' floored at 0. Example: 2000000 − 500000 = 1500000.
                    Dim exemptionLimit As Double = IIf((exemptedGratuityPerYear - exemptionClaimed > 0), (exemptedGratuityPerYear - exemptionClaimed), 0)

                    ' Continuing: 10 years × 30000 = 300000, rounded to a whole number with halves
                    ' away from zero.
                    Dim calacc As Double = accruedServiceLength * ActTaxable
                    calacc = Math.Round(calacc, 0, MidpointRounding.AwayFromZero)
                    ' Exempt is the least of the service amount, the remaining ceiling and the
                    ' gratuity received. Example: min(300000, 1500000, 400000) = 300000, leaving
                    ' 100000 taxable.
                    exemptedAmount = Math.Min(Math.Min(calacc, exemptionLimit), gratuityRec)
                    taxableAmount = gratuityRec - exemptedAmount

                Else

                    ' The non-Act branch uses half the last-10-month average salary per year of
                    ' service instead of the day-based formula.
                    accruedServiceLength = totServiceYears

                    ' Example: average 40000 over 10 years gives 40000 / 2 × 10 = 200000. The
                    ' variable temporarily holds this service amount, not a tax figure.
                    taxableAmount = last10MonthAvgSalary / 2 * accruedServiceLength

                    Dim exemptionLimit As Double = IIf((exemptedGratuityPerYear - exemptionClaimed > 0), (exemptedGratuityPerYear - exemptionClaimed), 0)
                    taxableAmount = Math.Round(taxableAmount, 0, MidpointRounding.AwayFromZero)
                    ' The same three-way minimum as the Act branch, then floored at 0. Example:
                    ' received 250000 gives exempt min(200000, ceiling, 250000) = 200000.
                    exemptedAmount = Math.Min(Math.Min(taxableAmount, exemptionLimit), gratuityRec)
                    exemptedAmount = IIf(exemptedAmount > 0, exemptedAmount, 0)
                    ' Taxable is recomputed from the gratuity received and floored at 0, so the
                    ' example leaves 50000 taxable.
                    taxableAmount = IIf(gratuityRec - exemptedAmount > 0, gratuityRec - exemptedAmount, 0)
                End If
            End If

            result.ExemptedAmount = exemptedAmount
            result.TaxableAmount = taxableAmount

            Return result

        End Function

        ''' <summary>
        ''' Uncommuted pension is treated as fully taxable with nothing exempt.
        ''' </summary>
        Public Function UncommutedPensionCalculation(ByVal pensionAmount As Double,
                          ByVal gCurrentYear As Integer) As RetirementResults

            Dim result As New RetirementResults
            result.TaxableAmount = 0
            result.ExemptedAmount = 0

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0


            ' Case gCurrentYear compares the selector with itself, so the body always runs
            ' whatever year is passed.
            Select Case gCurrentYear
                Case gCurrentYear
                    exemptedAmount = 0
                    taxableAmount = pensionAmount

            End Select

            result.ExemptedAmount = IIf(exemptedAmount > 0, exemptedAmount, 0)
            result.TaxableAmount = IIf(taxableAmount > 0, taxableAmount, 0)

            Return result
        End Function

        ''' <summary>
        ''' Splits a commuted pension into exempted and taxable parts. Whether gratuity was also
        ''' received chooses a one-third or a one-half share.
        ''' </summary>
        Public Function CommutedPensionCalculation(ByVal employertype As String, _
                                                  ByVal commutedPensionReceived As Double, _
                                                    ByVal percentageOfCommutedPension As Double, _
        ByVal isGratutyReceived As Boolean, _
        ByVal gCurrentYear As Integer) As RetirementResults
            Dim result As New RetirementResults
            result.TaxableAmount = 0
            result.ExemptedAmount = 0

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0

            Select Case gCurrentYear
                Case gCurrentYear

                    ' The same eight employer type codes as in the gratuity calculation make the
                    ' whole commuted amount exempt.
                    If employertype = "A" Or employertype = "S" Or employertype = "D" Or employertype = "E" Or _
          employertype = "G" Or employertype = "H" Or employertype = "L" Or employertype = "N" Then

                        exemptedAmount = commutedPensionReceived
                        taxableAmount = 0
                    Else

                        If isGratutyReceived Then
                            ' Commuted amount divided by its percentage, times 100, gives the full
                            ' pension value; one third of that is exempt. Example: 300000 for 50%
                            ' gives 600000, so 200000 is exempt and 100000 taxable. IIf evaluates
                            ' both arguments, so the division still runs when the percentage is 0.
                            ' With Doubles that yields Infinity or NaN rather than an error, and 0
                            ' is then chosen.
                            exemptedAmount = IIf(percentageOfCommutedPension > 0, commutedPensionReceived / percentageOfCommutedPension * 100 / 3, 0)
                            exemptedAmount = Math.Round(exemptedAmount, 2, MidpointRounding.AwayFromZero)

                            ' The exemption is capped at the commuted amount received, so taxable
                            ' cannot go below zero here.
                            exemptedAmount = IIf(exemptedAmount > commutedPensionReceived, commutedPensionReceived, exemptedAmount)
                            taxableAmount = commutedPensionReceived - exemptedAmount
                        Else
                            ' Without gratuity the share is one half. Example: 300000 at 50% gives
                            ' 300000, equal to the cap, so all of it is exempt and nothing is
                            ' taxable.
                            exemptedAmount = IIf(percentageOfCommutedPension > 0, commutedPensionReceived / percentageOfCommutedPension * 100 / 2, 0)

                            exemptedAmount = Math.Round(exemptedAmount, 2, MidpointRounding.AwayFromZero)

                            exemptedAmount = IIf(exemptedAmount > commutedPensionReceived, commutedPensionReceived, exemptedAmount)
                            taxableAmount = commutedPensionReceived - exemptedAmount
                        End If
                    End If
            End Select

            ' Negative values are floored to 0, then both amounts are rounded to whole numbers
            ' with Math.Round's default half-to-even rule.
            result.ExemptedAmount = IIf(exemptedAmount > 0, exemptedAmount, 0)
            result.TaxableAmount = IIf(taxableAmount > 0, taxableAmount, 0)
            result.ExemptedAmount = Math.Round(result.ExemptedAmount)
            result.TaxableAmount = Math.Round(result.TaxableAmount)

            Return result
        End Function

        ''' <summary>
        ''' Splits a voluntary retirement payment. The relief flag overrides the rule flag, and only
        ''' the rule branch exempts anything.
        ''' </summary>
        Public Function VoluntaryRetirementCalculation(ByVal amountReceived As Double,
                                                       ByVal isReliefUnderSection89 As Boolean,
                                                       ByVal isFallingUnderRule2BA As Boolean,
                                                       ByVal gCurrentYear As Integer) As RetirementResults

            Dim result As New RetirementResults
            result.TaxableAmount = 0
            result.ExemptedAmount = 0

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0

            Select Case gCurrentYear
                Case gCurrentYear
                    ' A zero or negative amount leaves both figures at 0.
                    If amountReceived > 0 Then
                        ' When relief under Section 89 is chosen, the whole amount is taxable and
                        ' no exemption is given.
                        If isReliefUnderSection89 Then
                            taxableAmount = amountReceived
                            exemptedAmount = 0
                        Else
                            ' Under Rule 2BA up to 500000 is exempt. Example: 700000 gives 500000
                            ' exempt and 200000 taxable; 400000 is fully exempt.
                            If isFallingUnderRule2BA Then
                                If (amountReceived <= 500000) Then
                                    taxableAmount = 0
                                    exemptedAmount = amountReceived
                                Else
                                    taxableAmount = amountReceived - 500000
                                    exemptedAmount = 500000
                                End If
                            Else
                                taxableAmount = amountReceived
                                exemptedAmount = 0
                            End If
                        End If
                    End If
            End Select

            result.ExemptedAmount = IIf(exemptedAmount > 0, exemptedAmount, 0)
            result.TaxableAmount = IIf(taxableAmount > 0, taxableAmount, 0)

            Return result
        End Function

        ''' <summary>
        ''' Splits retrenchment compensation using the amount computed per Aida and a fixed 500000
        ''' cap.
        ''' </summary>
        Public Function RetrenchmentCompensationCalculation(ByVal amountReceived As Double,
                                                          ByVal amountCalculatedAsPerAida As Double, ByVal gCurrentYear As Integer) As RetirementResults
            Dim result As New RetirementResults
            result.TaxableAmount = 0
            result.ExemptedAmount = 0

            Dim exemptedAmount As Double = 0
            Dim taxableAmount As Double = 0


            Select Case gCurrentYear
                Case gCurrentYear

                    ' Exempt is the least of the amount received, the Aida amount and 500000.
                    ' Example: received 800000 with Aida 600000 exempts 500000, leaving 300000
                    ' taxable. With Aida 300000, 300000 is exempt and 500000 taxable.
                    exemptedAmount = Math.Min(Math.Min(amountReceived, amountCalculatedAsPerAida), 500000)
                    taxableAmount = amountReceived - exemptedAmount
            End Select

            ' Negative inputs could make either figure negative, so both are floored at 0 before
            ' being returned.
            result.ExemptedAmount = IIf(exemptedAmount > 0, exemptedAmount, 0)
            result.TaxableAmount = IIf(taxableAmount > 0, taxableAmount, 0)

            Return result

        End Function

    End Class

End Class
