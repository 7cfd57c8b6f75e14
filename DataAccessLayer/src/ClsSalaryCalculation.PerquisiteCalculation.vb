' Deletes every allowance record filed under a parent reference, and works out taxable perquisite
' values (accommodation, education, loans, movable assets, travel, medical, cards, clubs, ESOP)
' from amounts the caller supplies. Deletion builds a list of SQL statements and hands the whole
' list to ClsDLDataManager.executeTransaction in one call. The calculators are mostly plain
' arithmetic that fill a result object. Many of them clamp negative results to zero, either
' through NonNegativeValue or an inline IIf. CalculateUseOfMoveableAssetsMonthly is the only
' calculator that reads the database, and it does so only when given a parent ID.
Imports GenricClass
Imports System.Data.SqlClient
Imports System.IO.Path
Imports System.Linq
Partial Public Class ClsSalaryCalculation
    Partial Public Class AllowancesCalculation
        ''' <summary>
        ''' Each allowance type is cleared in two steps, detail rows first and then the summary
        ''' rows. The detail rows are found through a subquery on the summary IDs. If a summary were
        ''' deleted first, that subquery would match nothing and its detail rows would be left
        ''' behind. The Boolean from executeTransaction is returned unchanged.
        ''' </summary>
        Public Function DeleteClientAllAllowanceData(ParentRefId As String) As Boolean
            Dim lStringList As New ArrayList
            ' Single quotes are doubled because the ID is pasted inside quoted SQL literals, and a
            ' lone apostrophe would end the literal early.
            If ParentRefId IsNot Nothing Then ParentRefId = ParentRefId.Replace("'", "''")
            lStringList.Add("DELETE FROM AllowanceBorderArea WHERE AllowanceBorderAreaSummaryId IN(SELECT ID FROM AllowanceBorderAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceBorderAreaSummary WHERE ParentRefId='" & ParentRefId & "'")
            'Children education
            lStringList.Add("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId IN(SELECT ID FROM AllowanceChildrenEducation Where AllowanceChildrenEducationSummaryId In(Select ID From AllowanceChildrenEducationSummary Where ParentRefId IN ('" & ParentRefId & "')))")
            lStringList.Add("DELETE FROM AllowanceChildrenEducation WHERE AllowanceChildrenEducationSummaryId IN(SELECT ID FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & ParentRefId & "'")
            ' Hostel data uses the same three-level chain and the same innermost-first order as
            ' children education.
            lStringList.Add("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId IN(SELECT ID FROM AllowanceChildrenHostel Where AllowanceChildrenHostelSummaryId In(Select ID From AllowanceChildrenHostelSummary Where ParentRefId IN ('" & ParentRefId & "')))")
            lStringList.Add("DELETE FROM AllowanceChildrenHostel WHERE AllowanceChildrenHostelSummaryId IN(SELECT ID FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceCompensatoryFieldArea WHERE AllowanceCompensatoryFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceCompensatoryModifiedFieldArea WHERE AllowanceCompensatoryModifiedFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceConveyance WHERE AllowanceConveyanceSummaryId IN(SELECT ID FROM AllowanceConveyanceSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceConveyanceSummary WHERE ParentRefId='" & ParentRefId & "'")

            lStringList.Add("DELETE FROM AllowanceCounterInsurgency WHERE AllowanceCounterInsurgencySummaryId IN(SELECT ID FROM AllowanceCounterInsurgencySummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceCounterInsurgencySummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceDaily WHERE AllowanceDailySummaryId IN(SELECT ID FROM AllowanceDailySummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceDailySummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceEntertainment WHERE AllowanceEntertainmentSummaryId IN(SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceHelper WHERE AllowanceHelperSummaryId IN(SELECT ID FROM AllowanceHelperSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceHelperSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceHighAltitude WHERE AllowanceHighAltitudeSummaryId IN(SELECT ID FROM AllowanceHighAltitudeSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceHighAltitudeSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceHighlyActiveArea WHERE AllowanceHighlyActiveAreaSummaryId IN(SELECT ID FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceHillyArea WHERE AllowanceHillyAreaSummaryId IN(SELECT ID FROM AllowanceHillyAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceHillyAreaSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId IN(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceIslandDuty WHERE AllowanceIslandDutySummaryId IN(SELECT ID FROM AllowanceIslandDutySummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceIslandDutySummary WHERE ParentRefId='" & ParentRefId & "'")
            ' These info rows hang directly off the summary ID rather than off
            ' AllowanceOtherTaxable, so they only need to go before the summary delete.
            lStringList.Add("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId In(Select ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceOtherTaxable WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceResearch WHERE AllowanceResearchSummaryId IN(SELECT ID FROM AllowanceResearchSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceResearchSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceSpecialCompensatory WHERE AllowanceSpecialCompensatorySummaryId IN(SELECT ID FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceTransport WHERE AllowanceTransportSummaryId IN(SELECT ID FROM AllowanceTransportSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceTransportSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceTransportEmployee WHERE AllowanceTransportEmployeeSummaryId IN(SELECT ID FROM AllowanceTransportEmployeeSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceTransportEmployeeSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceUnderGround WHERE AllowanceUnderGroundSummaryId IN(SELECT ID FROM AllowanceUnderGroundSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceUnderGroundSummary WHERE ParentRefId='" & ParentRefId & "'")
            lStringList.Add("DELETE FROM AllowanceUniform WHERE AllowanceUniformSummaryId IN(SELECT ID FROM AllowanceUniformSummary WHERE ParentRefId='" & ParentRefId & "')")
            lStringList.Add("DELETE FROM AllowanceUniformSummary WHERE ParentRefId='" & ParentRefId & "'")
            ' All statements go to executeTransaction as a single list, in the order they were
            ' added.
            Return ClsDLDataManager.executeTransaction(lStringList)
        End Function


        ''' <summary>
        ''' Plain field holder for an exempted amount and a taxable amount.
        ''' </summary>
        Public Class HRAValues
            Public ExemptedAllowance As Double
            Public TaxableAllowance As Double
        End Class
    End Class

    Partial Public Class Perquisites

        ''' <summary>
        ''' The employer's expense is the lower of the rent and 24% of salary, and the perquisite is
        ''' that expense less the amount recovered. Example: salary 100000 gives ValueA 24000. With
        ''' rent 30000, ValueA is not greater, so expense is 24000. With 5000 recovered, the
        ''' perquisite is 19000.
        ''' </summary>
        Public Function AccomodationHotelCalculation(SalaryY As Double, RentY As Double, RecoveredY As Double, IsYear As Boolean) As PerquisiteAccomodationHotelCalculationValues
            Dim returnValues As New PerquisiteAccomodationHotelCalculationValues
            returnValues.ExpenseByEmployer = 0
            returnValues.AmountRecovered = 0
            returnValues.Perquisite = 0

            '       Calculate in a Yearly basis
            Dim ValueA As Double = Math.Round(CDbl(SalaryY) * 24 / 100, MidpointRounding.AwayFromZero)
            ' The test is strict, so when 24% of salary equals the rent the Else branch runs,
            ' which gives the same figures.
            If CDbl(ValueA) > CDbl(RentY) Then
                returnValues.ExpenseByEmployer = RentY
                returnValues.AmountRecovered = RecoveredY
                ' CLng rounds to the nearest whole number, with ties going to the even number, so
                ' the perquisite is stored without fractions.
                returnValues.Perquisite = CLng(RentY - RecoveredY)
            Else
                returnValues.ExpenseByEmployer = ValueA
                returnValues.AmountRecovered = RecoveredY
                returnValues.Perquisite = CLng(ValueA - RecoveredY)
            End If

            '       Check For Negative
            returnValues.Perquisite = IIf(returnValues.Perquisite < 0, 0, returnValues.Perquisite)
            ' When nothing is taxable, expense and recovery are zeroed as well, so the result
            ' reports no accommodation figures at all.
            If returnValues.Perquisite <= 0 Then
                returnValues.ExpenseByEmployer = 0
                returnValues.AmountRecovered = 0
            End If

            Return returnValues
        End Function

        ''' <summary>
        ''' Type 1 and any unknown type charge only the excess of expenditure over recovery. Type 2
        ''' first exempts 1000 of expenditure: 1500 spent with 200 recovered gives 300, and 1000
        ''' spent gives 0. Type 3 has no threshold. Any negative result is turned into 0 on return.
        ''' </summary>
        Public Function CalValueofEducationPerquisitesMonthly(educationType As Integer, expenditureAmount As Double, recoverdAmount As Long) As Double
            Dim resultValue As Double = 0
            Select Case educationType
                'For School Education
                Case 1
                    If expenditureAmount > recoverdAmount Then
                        resultValue = (expenditureAmount - recoverdAmount) * 1
                    Else
                        resultValue = 0
                    End If

                    'For College Education
                Case 2
                    If expenditureAmount <= 1000 Then
                        resultValue = 0
                    Else
                        ' The recovery can exceed the excess over 1000 and make this negative; the
                        ' NonNegativeValue call on return handles that.
                        resultValue = (expenditureAmount - 1000 - recoverdAmount) * 1
                    End If

                    'For Special Education
                Case 3
                    ' This case does no comparison of its own and relies on the final
                    ' NonNegativeValue to clamp a recovery larger than the expenditure.
                    resultValue = (expenditureAmount - recoverdAmount) * 1

                Case Else
                    If expenditureAmount > recoverdAmount Then
                        resultValue = (expenditureAmount - recoverdAmount) * 1
                    Else
                        resultValue = 0
                    End If
            End Select


            Return NonNegativeValue(resultValue)

        End Function

        ''' <summary>
        ''' The perquisite is licence fee plus a furniture charge plus hire charges, less recovery,
        ''' floored at zero. Example, monthly: furniture 60000 gives 6000/12 = 500, plus hire 200
        ''' gives 700. With licence 1000 and recovery 300 the perquisite is 1400.
        ''' </summary>
        Public Function GovEmpCalculationY(LicenceY As Double, FurnitureY As Double, HireChangeY As Double,
                                     RecoveredY As Double, IsYear As Boolean) As PerquisiteAccomodationOtherThanHotel
            Dim returnvalues As New PerquisiteAccomodationOtherThanHotel
            Dim ValueB As Double = 0

            ' Only the furniture part is divided by 12 for a monthly figure. Hire charges, licence
            ' and recovery are used as passed, so the caller must supply them for the same period.
            If IsYear Then
                ValueB = Math.Round(FurnitureY * (10 / 100) + HireChangeY, MidpointRounding.AwayFromZero)
            Else
                ValueB = Math.Round(FurnitureY * (10 / 100) / 12 + HireChangeY, MidpointRounding.AwayFromZero)
            End If

            returnvalues.IsYear = IsYear
            returnvalues.Perquisite = NonNegativeValue(LicenceY + CLng(ValueB) - RecoveredY)
            Return returnvalues
        End Function
        ''' <summary>
        ''' The perquisite is a salary-based figure plus the furniture/hire charge (ValueB) less
        ''' recovery, floored at zero. With chkemployee set, the salary percentage is chosen by the
        ''' PCityY code. Without it, the figure is the lower of the rent and a fixed salary
        ''' percentage.
        ''' </summary>
        Public Function NonGovEmpCalculationY(SalaryY As Double, RentY As Double, PCityY As Double, FurnitureY As Double, HireChangeY As Double, RecoveredY As Double, Perquisite As Double, IsYear As Boolean, chkemployee As Boolean, sFinYear As Integer, MonthID As Integer) As PerquisiteAccomodationOtherThanHotel
            Dim returnvalues As New PerquisiteAccomodationOtherThanHotel
            Dim ValueA As Double = 0
            Dim ValueB As Double = 0

            If IsYear Then
                ValueB = Math.Round(FurnitureY * (10 / 100) + HireChangeY, MidpointRounding.AwayFromZero)
            Else
                ValueB = Math.Round(FurnitureY * (10 / 100) / 12 + HireChangeY, MidpointRounding.AwayFromZero)
            End If

            returnvalues.IsYear = IsYear
            If chkemployee Then
                ' Codes 1 to 3 switch to lower rates from the date threshold onward; codes 4 to 6
                ' have fixed rates. Any other code makes ValueA 0, so only the furniture/hire
                ' charge less recovery remains.
                Select Case PCityY
                    Case 1
                        '      OTHER THAN SELFOWNED Populated
                        '       1 crore and above is 15% since realized
                        If sFinYear < 2023 Or (sFinYear = 2023 And MonthID < 6) Then
                            ValueA = Math.Round(CDbl(SalaryY) * 15 / 100, MidpointRounding.AwayFromZero)
                        Else
                            ValueA = Math.Round(CDbl(SalaryY) * 10 / 100, MidpointRounding.AwayFromZero)
                        End If
                    Case 2
                        '       10 lakh to below 1 crore is 10% since realized
                        If sFinYear < 2023 Or (sFinYear = 2023 And MonthID < 6) Then
                            ValueA = Math.Round(CDbl(SalaryY) * 10 / 100, MidpointRounding.AwayFromZero)
                        Else
                            ValueA = Math.Round(CDbl(SalaryY) * 7.5 / 100, MidpointRounding.AwayFromZero)
                        End If
                    Case 3
                        '       Other cities is 7.5% since realized
                        If sFinYear < 2023 Or (sFinYear = 2023 And MonthID < 6) Then
                            ValueA = Math.Round(CDbl(SalaryY) * 7.5 / 100, MidpointRounding.AwayFromZero)
                        Else
                            ValueA = Math.Round(CDbl(SalaryY) * 5.0 / 100, MidpointRounding.AwayFromZero)
                        End If
                    Case 4
                        '       For Sealed cover area 10% Populated
                        ValueA = Math.Round(CDbl(SalaryY) * 10 / 100, MidpointRounding.AwayFromZero)
                    Case 5
                        '       For Semi cover area 7.5% Populated
                        ValueA = Math.Round(CDbl(SalaryY) * 7.5 / 100, MidpointRounding.AwayFromZero)
                    Case 6
                        '       For Open area 5% Populated
                        ValueA = Math.Round(CDbl(SalaryY) * 5 / 100, MidpointRounding.AwayFromZero)
                    Case Else
                        ValueA = 0
                End Select
                ' CLng rounds half to even before the final clamp at the end of the method.
                returnvalues.Perquisite = CLng(ValueA + ValueB - RecoveredY)
            Else
                ' RentY is only used in this branch. Example with the new rate: salary 600000
                ' gives 60000; rent 48000 is lower, so ValueC is 48000.
                Dim salaryPer As Double = 0
                '       OTHER THAN SELFOWNED Populated
                '       1 crore and above is 15% since realized
                If sFinYear < 2023 Or (sFinYear = 2023 And MonthID < 6) Then
                    salaryPer = Math.Round(CDbl(SalaryY) * 15 / 100, MidpointRounding.AwayFromZero)
                Else
                    salaryPer = Math.Round(CDbl(SalaryY) * 10 / 100, MidpointRounding.AwayFromZero)
                End If

                Dim rentComp As Object = RentY
                Dim ValueC As Double = 0
                ' IIf returns Object, and the chosen value is converted to Double on assignment.
                ' When both values are equal, salaryPer is taken, which gives the same figure.
                ValueC = IIf(CDbl(salaryPer) > CDbl(rentComp), rentComp, salaryPer)
                returnvalues.Perquisite = CLng(ValueC + ValueB - RecoveredY)
            End If


            returnvalues.Perquisite = NonNegativeValue(returnvalues.Perquisite)
            Return returnvalues
        End Function

        ''' <summary>
        ''' The exemption is the lower of the employer's spend and the fare, but it is forced to 0
        ''' under the new regime, making the whole spend taxable. Example: spend 30000, fare 25000
        ''' gives exempt 25000 and taxable 5000.
        ''' </summary>
        Public Function CalculateLTC(amountSpentByEmployer As Double, fareAmount As Double, IsYear As Boolean, IsNewRegime As Boolean) As PerquisiteResults
            Dim exemtedAmount As Double
            Dim returnValues As New PerquisiteResults

            exemtedAmount = Math.Min(amountSpentByEmployer, fareAmount)
            If IsNewRegime Then
                exemtedAmount = 0
            End If

            returnValues.ExemptedAmount = exemtedAmount
            returnValues.TaxableAmount = amountSpentByEmployer - exemtedAmount
            Return returnValues
        End Function

        ''' <summary>
        ''' When a parent ID is given and its stored row is flagged as computed, the stored
        ''' PerquisiteValue is returned and no formula runs.
        ''' </summary>
        Public Function CalculateUseOfMoveableAssetsMonthly(assetTypeId As Integer, actualCostOfAsset As Double, rentPaidByEmployer As Double, amountRecoveredFromEmployee As Double, Optional ParentRefID As String = "") As PerquisiteMoveableAssetResults
            Dim returnValues As New PerquisiteMoveableAssetResults
            If ParentRefID.Trim <> "" Then
                ParentRefID = ParentRefID.Replace("'", "''")
                Dim isperCmp As Boolean = False
                ' Any failure in the lookup or in the CBool conversion, such as a missing row or a
                ' DBNull, leaves the flag False, so the value is computed from the arguments
                ' instead.
                Try
                    isperCmp = CBool(ClsDLDataManager.GetScalarValue("SELECT IsPerquisiteComputed FROM PerquisiteUseOfMovableAsset WHERE ID='" & ParentRefID & "'"))
                Catch ex As Exception

                End Try
                If isperCmp Then
                    ' CheckNumericValue turns a non-numeric stored value into 0 rather than
                    ' throwing.
                    returnValues.TaxableAmount = CheckNumericValue(ClsDLDataManager.GetScalarValue("SELECT PerquisiteValue FROM PerquisiteUseOfMovableAsset WHERE ID='" & ParentRefID & "'"))
                    Return returnValues
                End If
            End If
            ' Only asset type 2 is charged: a tenth of cost per year spread over 12 months, plus
            ' rent, less recovery, rounded to 2 places. Example: cost 120000 gives 1000, plus rent
            ' 500 less 200 recovered gives 1300. Types 1 and others give 0.
            Select Case assetTypeId
                Case 1
                    returnValues.TaxableAmount = 0
                Case 2
                    returnValues.TaxableAmount = Math.Round(actualCostOfAsset / 10 / 12 + rentPaidByEmployer - amountRecoveredFromEmployee, 2)
                Case Else
                    returnValues.TaxableAmount = 0
            End Select
            returnValues.TaxableAmount = NonNegativeValue(returnValues.TaxableAmount)


            Return returnValues
        End Function

        ''' <summary>
        ''' Annual rate percentages are divided by 1200 to get a monthly fraction of the outstanding
        ''' amount, and each result is rounded to a whole number away from zero. Example: 9% on
        ''' 100000 gives 750, and an employee rate of 3 gives 250, so 500 is taxable.
        ''' </summary>
        Public Function CalculateInterestFreePerquisite(ROISBIPRVYR As Double, ROIRecoverdEMP As Double, Maximumoutstanding As Double) As PerquisiteInterestFreeConcessionalLoanValuesResults
            Dim Amountrecoveredfromemployee As Double = 0
            Dim Monthlyinterest As Decimal = 0
            Dim Monthlyinterestemployee As Decimal = 0
            Dim Outstandingamount As Decimal = 0
            Dim Taxablevalueofperquisite As Decimal = 0

            Outstandingamount = Maximumoutstanding
            Monthlyinterestemployee = ROIRecoverdEMP

            Dim returnValues As New PerquisiteInterestFreeConcessionalLoanValuesResults

            ' A zero rate gives 0 interest. IIf still evaluates both arms, which is harmless here.
            Monthlyinterest = IIf(ROISBIPRVYR <> 0, Math.Round((ROISBIPRVYR / 1200) * Outstandingamount, 0, MidpointRounding.AwayFromZero), 0)
            Amountrecoveredfromemployee = IIf(Monthlyinterestemployee <> 0, Math.Round((Monthlyinterestemployee / 1200) * Outstandingamount, 0, MidpointRounding.AwayFromZero), 0)

            Taxablevalueofperquisite = Monthlyinterest - Amountrecoveredfromemployee

            ' A recovery rate above the reference rate would give a negative value, so it is
            ' clamped to 0.
            Taxablevalueofperquisite = IIf(Taxablevalueofperquisite < 0, 0, Taxablevalueofperquisite)


            returnValues.Monthlyinterest = Monthlyinterest
            returnValues.Amountrecoveredfromemployee = Amountrecoveredfromemployee
            returnValues.Taxablevalueofperquisite = Taxablevalueofperquisite


            Return returnValues
        End Function

        ''' <summary>
        ''' Returns Object, so results are set through late binding. Type 1 depreciates 50% and type
        ''' 2 depreciates 20% of the reducing balance per completed year. Type 3 takes 10% of the
        ''' original cost per year. Other IDs keep the full cost. Example, type 2: 100000 over 2
        ''' years becomes 80000, then 64000. With 50000 recovered, 14000 is taxable.
        ''' </summary>
        Public Function CalculateMovableAssetSoldByEmployerPerquisite(ASSETID As Integer, ActualCostOfAsset As Double, NoOfCompletedYears As Integer, AmountRecoveredFromEmployee As Double) As Object
            Dim DepreciationValue As Double = 0
            Dim ActualCost As Double = 0
            Dim IntValue As Integer = 0
            ActualCost = ActualCostOfAsset
            IntValue = NoOfCompletedYears
            Dim returnValues As Object = New PerquisiteResultsMovableAssetSoldByEmployerPerquisite()

            Select Case ASSETID
                Case 1
                    ' With zero or negative years the loop body never runs, so the full cost
                    ' stands.
                    For i As Integer = 0 To NoOfCompletedYears - 1
                        ActualCost = ActualCost - ((50 * ActualCost) / 100)
                    Next
                Case 2
                    For i As Integer = 0 To NoOfCompletedYears - 1
                        ActualCost = ActualCost - ((20 * ActualCost) / 100)
                    Next
                Case 3
                    ' Straight-line depreciation can pass below zero after ten years; both outputs
                    ' are then clamped to 0 below.
                    ActualCost = ActualCost - ((10 * ActualCost / 100 * IntValue))
            End Select


            ' Math.Round without digits rounds to a whole number, with ties to even.
            DepreciationValue = Math.Round(ActualCost)
            returnValues.Depreciatedvalueofasset = IIf(DepreciationValue < 0, 0, DepreciationValue)
            ' The unclamped DepreciationValue is used here, but the result is floored at 0 either
            ' way.
            returnValues.Taxablevalueofperquisite = IIf(DepreciationValue - AmountRecoveredFromEmployee < 0, 0, DepreciationValue - AmountRecoveredFromEmployee)

            Return returnValues
        End Function

        ''' <summary>
        ''' From 2018 the whole amount is taxable. Before 2018 only the excess over 15000 is
        ''' taxable, so 20000 gives 5000. At or below 15000, TaxableAmount is not assigned.
        ''' </summary>
        Public Function CalculateMedicalIndia(amountReceived As Double, gCurrentFinyear As Integer) As PerquisiteResults
            Dim returnvalues As New PerquisiteResults
            If gCurrentFinyear >= 2018 Then

                returnvalues.TaxableAmount = amountReceived

            Else

                If amountReceived > 15000 Then
                    returnvalues.TaxableAmount = amountReceived - 15000
                End If

            End If

            Return returnvalues
        End Function

        ''' <summary>
        ''' Taxable value is the spend less the official use and the recovery, floored at zero.
        ''' Example: 10000 − (6000 + 1000) = 3000. Non-numeric inputs count as 0.
        ''' </summary>
        Public Function CalculateCreditCardPerquisite(AmountSpent As Double, OfficiallyUsed As Double, AmountRecovered As Double) As PerquisiteResults
            Dim returnvalues As New PerquisiteResults

            returnvalues.TaxableAmount = NonNegativeValue(CheckNumericValue(AmountSpent) - (CheckNumericValue(OfficiallyUsed) + CheckNumericValue(AmountRecovered)))

            Return returnvalues
        End Function

        ''' <summary>
        ''' Uses the same formula as the credit card calculation.
        ''' </summary>
        Public Function CalculateClubFunctionalityPerqisite(AmountSpent As Double, OfficiallyUsed As Double, AmountRecovered As Double) As PerquisiteResults
            Dim returnvalues As New PerquisiteResults
            returnvalues.TaxableAmount = NonNegativeValue(CheckNumericValue(AmountSpent) - (CheckNumericValue(OfficiallyUsed) + CheckNumericValue(AmountRecovered)))
            Return returnvalues
        End Function

        ''' <summary>
        ''' The difference of the first two arguments is multiplied by the third. Example: (150 −
        ''' 100) × 20 gives 1000. A negative difference gives 0.
        ''' </summary>
        Public Function CalculateESOPPerqusite(AmountRecovered As Double, PriceOfEmployee As Double, AmountSpent As Double) As PerquisiteResults
            Dim returnvalues As New PerquisiteResults
            returnvalues.TaxableAmount = NonNegativeValue((CheckNumericValue(AmountRecovered) - CheckNumericValue(PriceOfEmployee)) * CheckNumericValue(AmountSpent))
            Return returnvalues
        End Function

        ''' <summary>
        ''' Numeric input is returned converted to Double, and anything else becomes 0. IIf
        ''' evaluates both arms before choosing.
        ''' </summary>
        Public Function CheckNumericValue(strValue As Object) As Double
            Return IIf(IsNumeric(strValue), strValue, 0)
        End Function

        ''' <summary>
        ''' The comparison is late-bound on Object, so any value comparable with 0 works. Negatives
        ''' become 0 and other values pass through as Double.
        ''' </summary>
        Public Function NonNegativeValue(strValue As Object) As Double
            Return IIf(strValue < 0, 0, strValue)
        End Function

    End Class



End Class
