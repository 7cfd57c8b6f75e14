' Recomputes the tax figures that depend on a salary record (accommodation perquisite values, and
' the exempt and taxable parts of house rent and entertainment allowances) and writes them back as
' SQL UPDATE and DELETE statements. The Calculate methods read source rows keyed by ParentRefId,
' run the arithmetic, and return arrays of statement strings; UpdateAssociatedData runs those
' arrays in order (house rent, then entertainment, then new-regime deduction deletions) through
' separate executeTransaction calls, then calls UpdateSalaryData. Per-period detail rows are
' updated before summary rows whose values are sums over those detail rows.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites
Imports Telerik.WinControls.UI

Partial Public Class ClsSalaryCalculation

    Partial Public Class SalaryAssociatedDataUpdateForNewRegime
        ''' <summary>
        ''' Appends to strQuery one UPDATE per accommodation detail row under ParentRefId, then one
        ''' summary UPDATE, and returns the grown array; e.g. a one-element input with three detail
        ''' rows comes back with five elements. strQuery must be an existing array. With no detail
        ''' rows it is returned unchanged.
        ''' </summary>
        Function UpdatePerquisiteCalculateAccoOtherthanHotels(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, OrgID As String, IsNewRegime As Boolean, strQuery() As String) As String()
            ' GetTaxableAllowances is called once for each month index 1 to 12 before the
            ' accommodation rows are read.
            For i = 1 To 12
                Call ClsDLDataManager.GetTaxableAllowances(ParentRefId, i)
            Next
            Dim IsPerquisiteAccommodationOtherThanHotelPresent As Boolean = False
            ' Detail rows are reached through their summary rows, so only rows whose summary
            ' belongs to this ParentRefId are loaded.
            Dim dtPerquisiteAccomodationOtherThanHotel As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteAccomodationOtherThanHotel " & _
                                                                                              "WHERE PerquisiteAccomodationOtherThanHotelSummaryId IN" & _
                                                                                              "(SELECT ID FROM PerquisiteAccomodationOtherThanHotelSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dtPerquisiteAccomodationOtherThanHotel IsNot Nothing Then
                If dtPerquisiteAccomodationOtherThanHotel.Rows.Count > 0 Then
                    IsPerquisiteAccommodationOtherThanHotelPresent = True
                    ' Exactly four organisation type texts count as government; any other text,
                    ' including an empty result, selects the non-government formula.
                    Dim OrgType As String = ClsDLDataManager.GetScalarValue("SELECT P.[Text] FROM OrganizationMaster O INNER JOIN pickcode P on O.OrgType=P.ItemValue WHERE OrgId='" & OrgID & "'")
                    Dim GovtOrNonGovt As String = ""
                    If OrgType = "Central Government" Or OrgType = "State Government" Or OrgType = "Central Government Company" Or OrgType = "State Government Company" Then
                        GovtOrNonGovt = "Govt"
                    Else
                        GovtOrNonGovt = "NonGovt"
                    End If

                    For jk As Integer = 0 To dtPerquisiteAccomodationOtherThanHotel.Rows.Count - 1
                        ' Each detail row gets its own new slot at the end of the array, so any
                        ' statements the caller passed in are kept ahead of these.
                        ReDim Preserve strQuery(strQuery.Length)
                        Dim clsPerquisites As New Perquisites
                        Dim PerquisiteAccomodationOtherThanHotelOut As New PerquisiteAccomodationOtherThanHotel
                        If GovtOrNonGovt = "Govt" Then
                            ' Government formula: only salary, furniture cost, furniture hire
                            ' charge and amount recovered are passed, so rent, city population and
                            ' period do not affect this result.
                            PerquisiteAccomodationOtherThanHotelOut = clsPerquisites.GovEmpCalculationY(CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("Salary")),
                                                                                     CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("CostOfFurniture")),
                                                                                     CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("HireChargeOfFurniture")),
                                                                                     CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("AmountRecovered")),
                                                                                     False)
                        ElseIf GovtOrNonGovt = "NonGovt" Then
                            ' Non-government formula also takes rent or licence fee, city
                            ' population id, stored perquisite value, whether the employer owns
                            ' the accommodation (any non-zero stored value counts as owned), the
                            ' financial year and the period type.
                            PerquisiteAccomodationOtherThanHotelOut = clsPerquisites.NonGovEmpCalculationY(CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("Salary")),
                                                                                       CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("RentOfAccomodationOrLicenceFee")),
                                                                                       CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("CityPopulationId")),
                                                                                       CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("CostOfFurniture")),
                                                                                       CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("HireChargeOfFurniture")),
                                                                                       CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("AmountRecovered")),
                                                                                       CheckNumericValue(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("PerquisiteValue")),
                                                                                       False,
                                                                                       CInt(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("IsAccomodationOwnedByEmployer")) <> 0,
                                                                                       gCurrentFinyear,
                                                                                       CInt(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("PeriodTypeId")))
                        End If

                        ' The new slot starts as Nothing, and VB string concatenation treats
                        ' Nothing as an empty string, so += produces just this text.
                        strQuery(strQuery.Length - 1) += "UPDATE PerquisiteAccomodationOtherThanHotel SET PerquisiteValue=" & CheckNumericValue(PerquisiteAccomodationOtherThanHotelOut.Perquisite) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        ' The ID filter limits the update to the row this value was computed from;
                        ' the summary filter keeps it within the same ParentRefId.
                        strQuery(strQuery.Length - 1) += "WHERE PerquisiteAccomodationOtherThanHotelSummaryId IN" &
                                                  "(SELECT ID FROM PerquisiteAccomodationOtherThanHotelSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dtPerquisiteAccomodationOtherThanHotel.Rows(jk)("ID")) & "'"
                    Next

                    ' One extra slot for the summary statement, placed after all row updates so
                    ' its SUM reads the newly written PerquisiteValue figures when the array is
                    ' run in order.
                    ReDim Preserve strQuery(strQuery.Length)
                    Dim IsUptoDecember As Boolean = False
                    Try
                        ' Any failure in the lookup or in the CBool conversion is swallowed,
                        ' leaving the flag False and selecting the summing branch below.
                        IsUptoDecember = CBool(ClsDLDataManager.GetScalarValue("Select ISNULL(InnerWhetherAccomPY,0) from PerquisiteAccomodationOtherThanHotelSummary where ParentRefId='" & ParentRefId & "'"))
                    Catch ex As Exception

                    End Try
                    ' Both conditions are needed: from financial year 2024 on, with the flag set,
                    ' the summary takes its stored InnerValOfPerqsite (NULL becomes 0) instead of
                    ' the sum of the detail rows.
                    If gCurrentFinyear >= 2024 AndAlso IsUptoDecember Then
                        strQuery(strQuery.Length - 1) = "UPDATE PerquisiteAccomodationOtherThanHotelSummary SET TaxablePerquisites=ISNULL(InnerValOfPerqsite,0) WHERE ParentRefId='" & ParentRefId & "'"
                    Else
                        ' SUM over no rows yields NULL, so with no matching detail rows
                        ' TaxablePerquisites would be set to NULL.
                        strQuery(strQuery.Length - 1) = "UPDATE PerquisiteAccomodationOtherThanHotelSummary SET TaxablePerquisites=(SELECT SUM(PerquisiteValue) PerquisiteValue FROM PerquisiteAccomodationOtherThanHotel " &
                                                   "WHERE PerquisiteAccomodationOtherThanHotelSummaryId IN" &
                                                   "(SELECT ID FROM PerquisiteAccomodationOtherThanHotelSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                    End If

                End If
            End If
            Return strQuery
        End Function

        ''' <summary>
        ''' Recalculates and saves house rent and entertainment allowances, removes deduction
        ''' entries that the new regime does not allow, and then refreshes the salary data. Each
        ''' block is sent in its own executeTransaction call, so an earlier block is already run
        ''' before a later one is built.
        ''' </summary>
        Sub UpdateAssociatedData(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, gCurrentOrgID As String, gCurrentQuarter As Integer, gCurrentFormCode As String, IsNewRegime As Boolean)
            Dim objAC As New AllowancesCalculation
            Dim strQ() As String = {""}

            '-HOUSE RENT ALLOWANCE-
            strQ = objAC.CalculateHouseRentAllowance(ParentRefId, gCurrentFinyear, UserID, IsNewRegime)
            ' A blank first element means the calculation produced no detail update, so no rollup
            ' is added; the array is still passed to executeTransaction below.
            If strQ.Length >= 0 And strQ(0).Trim <> "" Then
                ' Only the old regime gets this rollup of received, exempt and taxable totals from
                ' the detail rows. In the new regime the array runs as returned, which in the
                ' fallback case already sets taxable equal to received.
                If Not IsNewRegime Then
                    ReDim Preserve strQ(strQ.Length)
                    ' The = subqueries expect at most one AllowanceHouseRentSummary row per
                    ' ParentRefId; SQL Server rejects the statement if a subquery returns more
                    ' than one value.
                    strQ(strQ.Length - 1) = "UPDATE AllowanceHouseRentSummary SET AllowanceReceived=(SELECT SUM(HraReceived) HraReceived FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId=(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId=(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "')), TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId=(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            Call ClsDLDataManager.executeTransaction(strQ)

            '-ENTERTAINMENT ALLOWANCE-
            strQ = New String() {""}
            ' CalculateEntertainmentAllowance can already end its array with a summary rollup; the
            ' statement appended below runs after it and also sets AllowanceReceived.
            strQ = objAC.CalculateEntertainmentAllowance(ParentRefId, gCurrentFinyear, gCurrentOrgID, UserID, IsNewRegime)
            If strQ.Length >= 0 And strQ(0).Trim <> "" Then
                ReDim Preserve strQ(strQ.Length)
                strQ(strQ.Length - 1) = "UPDATE AllowanceEntertainmentSummary SET AllowanceReceived=(SELECT SUM(AllowanceReceived) AllowanceReceived FROM AllowanceEntertainment WHERE AllowanceEntertainmentSummaryId=(SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceEntertainment WHERE AllowanceEntertainmentSummaryId=(SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "')), TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceEntertainment WHERE AllowanceEntertainmentSummaryId=(SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
            End If
            Call ClsDLDataManager.executeTransaction(strQ)

            ' The array is reset to a single blank element, so in the old regime this call gets no
            ' deletions.
            strQ = New String() {""}
            If IsNewRegime Then
                ReDim Preserve strQ(strQ.Length)
                ' New regime: all rows for sections 80C, 80CCC and 80CCD(1) for this salary are
                ' deleted.
                strQ(strQ.Length - 1) = "DELETE FROM EmployeeChapVIADetails WHERE (Section='80C' OR Section='80CCC' OR Section='80CCD(1)') AND Salaryid='" & ParentRefId & "'"

                ReDim Preserve strQ(strQ.Length)
                ' Rows in section Others are deleted except the one whose description names
                ' employer NPS contribution under 80CCD(2); the doubled quote is the SQL escape
                ' for the apostrophe in that description.
                strQ(strQ.Length - 1) = "DELETE FROM EmployeeChapVIADetails WHERE (Section='Others' AND [Description]<>'Any other including 80CCD(2) [Employer''s cont. to NPS]') AND Salaryid='" & ParentRefId & "'"
            End If

            Call ClsDLDataManager.executeTransaction(strQ)

            ' Called last, after all three transaction calls, so it sees the updated allowance and
            ' deduction rows; the final argument is 1.
            Call ClsDLDataManager.UpdateSalaryData(gCurrentOrgID.ToString, ParentRefId, gCurrentFinyear, gCurrentQuarter, gCurrentFormCode, 1)
        End Sub

    End Class

    Partial Public Class AllowancesCalculation

        ''' <summary>
        ''' Returns the exempt and taxable split of HRAReceived. From financial year 2020 on, the
        ''' exempt part is the least of the city limit (50% of BasicSalary for CityType 1, 0 for
        ''' CityType 0, 40% otherwise), HRAReceived, and rent paid above 10% of BasicSalary. Before
        ''' 2020, or in the new regime, nothing is exempt. Example: salary 600000, HRA 300000, rent
        ''' 240000, CityType 1 gives limits 300000, 300000 and 180000, so 180000 is exempt and
        ''' 120000 taxable.
        ''' </summary>
        Function HouseRentAllowance(BasicSalary As Double, HRAReceived As Double, RentPaid As Double,
                                    CityType As Integer, gCurrentFinyear As Integer, IsNewRegime As Boolean) As HRAValues
            Dim CityLimit1 As Decimal
            Dim CityLimit2 As Decimal
            Dim CityLimit3 As Decimal
            Dim GreatestlessOrequal As Decimal
            Dim returnObj As New HRAValues
            ' Both outputs start at zero; they are overwritten below on every path.
            returnObj.TaxableAllowance = 0
            returnObj.ExemptedAllowance = 0
            If gCurrentFinyear >= 2020 Then
                CityLimit1 = CDec(BasicSalary * 0.1)

                ' CityType 0 sets the city limit to 0, which forces the exemption to 0 whatever
                ' the rent.
                If CityType = 0 Then
                    CityLimit2 = 0
                ElseIf CityType = 1 Then
                    CityLimit2 = CDec(BasicSalary * 0.5)
                Else
                    CityLimit2 = CDec(BasicSalary * 0.4)
                End If
                ' Rent at or below 10% of salary gives 0 for this limit, so no exemption.
                If RentPaid - CDbl(CityLimit1) > 0 Then
                    CityLimit3 = CDec((RentPaid - CDbl(CityLimit1)))
                Else
                    CityLimit3 = 0
                End If
                ' For financial years before 2020 this is never reached and the Decimal stays at
                ' its default 0, making the whole HRA taxable.
                GreatestlessOrequal = Math.Min(Math.Min(CityLimit2, HRAReceived), CityLimit3)

            End If
            ' New regime overrides any computed exemption, so taxable equals HRAReceived.
            If IsNewRegime Then
                GreatestlessOrequal = 0
            End If
            ' Taxable is what remains of HRAReceived after the exemption; the exemption never
            ' exceeds HRAReceived, so this is not negative for a non-negative HRAReceived.
            Dim MinimumHRA As Decimal = CDec(HRAReceived - GreatestlessOrequal)
            ' Both parts are rounded to whole numbers after the subtraction, so their sum can
            ' differ from a rounded HRAReceived by 1.
            returnObj.ExemptedAllowance = Math.Round(GreatestlessOrequal)
            returnObj.TaxableAllowance = Math.Round(MinimumHRA)
            Return returnObj

        End Function

        ''' <summary>
        ''' Builds one UPDATE for the AllowanceHouseRent row of one period under ParentRefId,
        ''' writing the salary components used and the computed exempt and taxable amounts. Numbers
        ''' are inserted as text, not as parameters.
        ''' </summary>
        Function GetUpdateHouseRentAllowanceQuery(BasicSalary As Double, DearnessAllowance As Double,
                                                  CommissionAsFixedPercentageOfTurnOver As Double,
                                                  ExemptedAllowance As Double, TaxableAllowance As Double,
                                                  PeriodTypeId As Integer, UserID As String, ParentRefId As String) As String
            Dim strQuery As String = ""

            strQuery += "UPDATE AllowanceHouseRent SET "
            strQuery += "BasicSalary=" & BasicSalary & ", " &
                        "DearnessAllowance=" & DearnessAllowance & ", " &
                        "CommissionAsFixedPercentageOfTurnOver=" & CommissionAsFixedPercentageOfTurnOver & ", " &
                        "ExemptedAllowance=" & ExemptedAllowance & ", " &
                        "TaxableAllowance=" & TaxableAllowance & ", " &
                        "UpdatedBy='" & UserID & "', " &
                        "UpdatedDate=GETDATE() "

            ' The = subquery requires a single summary row for ParentRefId; PeriodTypeId 0 targets
            ' the yearly row and positive values target monthly rows.
            strQuery += "WHERE AllowanceHouseRentSummaryId=" &
                        "(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "') " &
                        "AND PeriodTypeId = " & PeriodTypeId

            Return strQuery
        End Function

        ''' <summary>
        ''' Returns HRA update statements for ParentRefId, or a one-element array holding an empty
        ''' string when nothing applies. When IsAuto is set it computes either one yearly row
        ''' (PeriodTypeID 0) or twelve monthly rows plus a summary rollup. In the new regime, when
        ''' auto monthly data is missing or IsAuto is off, and the saved IsAllowanceComputed value
        ''' is 0, it marks the whole received amount as taxable instead.
        ''' </summary>
        Function CalculateHouseRentAllowance(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean) As String()
            Dim strQuery() As String = {""}

            ' The IF EXISTS ... ELSE form always yields one row: either the summed salary
            ' components over all detail rows, or zeros when there are none.
            Dim dtOutdtOut As DataTable = ClsDLDataManager.ReturnDT("IF EXISTS(SELECT * FROM ScheduleSSalaryDetail ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & ParentRefId & "') " &
                                                                    "SELECT SUM(ssd.BasicSalary) AS BasicSalary, SUM(ssd.DearnessAllowanceInTerms) AS DearnessAllowanceInTerms, SUM(ssd.CommissionTurnoverPercentage) AS CommissionTurnoverPercentage " &
                                                                    "FROM ScheduleSSalaryDetail ssd " &
                                                                    "WHERE ScheduleSId='" & ParentRefId & "' " &
                                                                    "ELSE " &
                                                                    "SELECT 0 AS BasicSalary, 0 AS DearnessAllowanceInTerms, 0 AS CommissionTurnoverPercentage")

            ' The local table named HouseRentAllowance hides the method of the same name inside
            ' this function, so the calculation is called through objAllQuery.
            Dim HouseRentAllowance As New DataTable

            If dtOutdtOut IsNot Nothing Then
                If dtOutdtOut.Rows.Count > 0 Then
                    ' A summary row must exist before IsAuto and IsYearly are read; without this
                    ' check Rows(0) would be read from an empty table.
                    Dim IsAllowancesPresent As Boolean = CheckNumericValue(ClsDLDataManager.ReturnDT("SELECT COUNT(*) FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "'").Rows(0)(0)) > 0
                    If IsAllowancesPresent Then
                        Dim IsAuto As Boolean = Convert.ToBoolean(ClsDLDataManager.ReturnDT("SELECT IsAuto FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "'").Rows(0)("IsAuto"))
                        Dim IsYearly As Boolean = Convert.ToBoolean(ClsDLDataManager.ReturnDT("SELECT IsYearly FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "'").Rows(0)("IsYearly"))
                        '*CONDITION TO FETCH COMPUTED VAlUE FROM DB(IF SAVED FROM EMPLOYER)*
                        Dim IsAllowanceComputed As String = ClsDLDataManager.GetScalarValue("SELECT IsAllowanceComputed FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "'")
                        If IsAuto Then
                            Dim objAllQuery As New AllowancesCalculation
                            Dim rsltHra As New HRAValues

                            If IsYearly Then
                                ' The yearly salary base is Basic + Dearness Allowance +
                                ' Commission, each summed over the whole year.
                                Dim SumOfAllSalaryElement As Double = (CheckNumericValue(dtOutdtOut.Rows(0)("BasicSalary")) + CheckNumericValue(dtOutdtOut.Rows(0)("DearnessAllowanceInTerms")) + CheckNumericValue(dtOutdtOut.Rows(0)("CommissionTurnoverPercentage")))

                                ' Only the yearly row (PeriodTypeID 0) is loaded; the calculation
                                ' uses its first row.
                                HouseRentAllowance = ClsDLDataManager.ReturnDT("SELECT ahr.* FROM AllowanceHouseRent ahr INNER JOIN PeriodType pt on ahr.PeriodTypeId=pt.ID WHERE AllowanceHouseRentSummaryId=" &
                                                                               "(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "') AND PeriodTypeID=0 " &
                                                                               "ORDER BY PeriodTypeID")
                                If HouseRentAllowance IsNot Nothing Then
                                    If HouseRentAllowance.Rows.Count > 0 Then
                                        ' Keeps the array at one element, which the yearly
                                        ' statement then overwrites.
                                        ReDim Preserve strQuery(0)
                                        rsltHra = objAllQuery.HouseRentAllowance(SumOfAllSalaryElement,
                                                                                         CheckNumericValue(HouseRentAllowance.Rows(0)("HraReceived")),
                                                                                         CheckNumericValue(HouseRentAllowance.Rows(0)("RentPaid")),
                                                                                         CheckNumericValue(HouseRentAllowance.Rows(0)("CityTypeId")), gCurrentFinyear, IsNewRegime)
                                        strQuery(0) = GetUpdateHouseRentAllowanceQuery(CheckNumericValue(dtOutdtOut.Rows(0)("BasicSalary")),
                                                                                       CheckNumericValue(dtOutdtOut.Rows(0)("DearnessAllowanceInTerms")),
                                                                                       CheckNumericValue(dtOutdtOut.Rows(0)("CommissionTurnoverPercentage")),
                                                                                       CheckNumericValue(rsltHra.ExemptedAllowance),
                                                                                       CheckNumericValue(rsltHra.TaxableAllowance), 0, UserID, ParentRefId)
                                    End If
                                End If
                            Else
                                ' Monthly salary rows exclude the yearly row and are ordered by
                                ' PeriodTypeId, so that position i lines up with position i of the
                                ' monthly HRA rows loaded next.
                                Dim dtMonthlySalaryElement As DataTable = ClsDLDataManager.ReturnDT("SELECT BasicSalary, DearnessAllowanceInTerms, CommissionTurnoverPercentage, PeriodTypeId FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & ParentRefId & "' AND PeriodTypeId > 0 ORDER BY PeriodTypeId")
                                Dim SumOfAllSalaryElement As Double = 0
                                HouseRentAllowance = ClsDLDataManager.ReturnDT("SELECT ahr.* FROM AllowanceHouseRent ahr INNER JOIN PeriodType pt on ahr.PeriodTypeId=pt.ID WHERE AllowanceHouseRentSummaryId=" &
                                                                                "(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "') AND PeriodTypeID>0 " &
                                                                                "ORDER BY PeriodTypeID")
                                If HouseRentAllowance IsNot Nothing Then
                                    ' The loop reads Rows(0) to Rows(11) of both tables by
                                    ' position, so each needs twelve rows, aligned by
                                    ' PeriodTypeId.
                                    If HouseRentAllowance.Rows.Count > 0 And dtMonthlySalaryElement.Rows.Count > 0 Then
                                        For i As Integer = 0 To 11
                                            ' Grows the array to i+1 elements, so month i's
                                            ' statement lands at index i and overwrites the
                                            ' initial blank at index 0.
                                            ReDim Preserve strQuery(i)
                                            ' Each month uses its own Basic + DA + Commission,
                                            ' e.g. 50000 + 5000 + 0 = 55000 as the base for that
                                            ' month's HRA limits.
                                            SumOfAllSalaryElement = (CheckNumericValue(dtMonthlySalaryElement.Rows(i)("BasicSalary")) + CheckNumericValue(dtMonthlySalaryElement.Rows(i)("DearnessAllowanceInTerms")) + CheckNumericValue(dtMonthlySalaryElement.Rows(i)("CommissionTurnoverPercentage")))

                                            rsltHra = objAllQuery.HouseRentAllowance(SumOfAllSalaryElement,
                                                                             CheckNumericValue(HouseRentAllowance.Rows(i)("HraReceived")),
                                                                             CheckNumericValue(HouseRentAllowance.Rows(i)("RentPaid")),
                                                                             CheckNumericValue(HouseRentAllowance.Rows(i)("CityTypeId")),
                                                                             gCurrentFinyear, IsNewRegime)
                                            ' The period id written into the WHERE clause is taken
                                            ' from the salary row, not from the HRA row.
                                            strQuery(i) = GetUpdateHouseRentAllowanceQuery(CheckNumericValue(dtMonthlySalaryElement.Rows(i)("BasicSalary")),
                                                                                           CheckNumericValue(dtMonthlySalaryElement.Rows(i)("DearnessAllowanceInTerms")),
                                                                                           CheckNumericValue(dtMonthlySalaryElement.Rows(i)("CommissionTurnoverPercentage")),
                                                                                           CheckNumericValue(rsltHra.ExemptedAllowance),
                                                                                           CheckNumericValue(rsltHra.TaxableAllowance),
                                                                                           CheckNumericValue(dtMonthlySalaryElement.Rows(i)("PeriodTypeId")), UserID, ParentRefId)
                                        Next
                                        ' The summary rollup comes after the twelve detail
                                        ' updates, so its sums reflect them when run in order.
                                        ReDim Preserve strQuery(strQuery.Length)
                                        strQuery(strQuery.Length - 1) = "UPDATE AllowanceHouseRentSummary SET " &
                                                                        "ExemptedAllowance=(SELECT SUM(ExemptedAllowance) FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId IN" &
                                                                        "(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "')), " &
                                                                        "TaxableAllowance=(SELECT SUM(TaxableAllowance) FROM AllowanceHouseRent WHERE AllowanceHouseRentSummaryId IN" &
                                                                        "(SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & ParentRefId & "')) " &
                                                                        "WHERE ParentRefId='" & ParentRefId & "'"
                                    ElseIf CheckNumericValue(IsAllowanceComputed) = 0 And IsNewRegime Then
                                        ' Fallback for the new regime when the monthly tables hold
                                        ' no rows and the saved IsAllowanceComputed is 0: nothing
                                        ' is exempt and the received amount becomes taxable.
                                        ReDim Preserve strQuery(0)
                                        strQuery(0) = "UPDATE AllowanceHouseRentSummary SET " &
                                                        "TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
                                    End If
                                End If
                            End If
                        ElseIf CheckNumericValue(IsAllowanceComputed) = 0 And IsNewRegime Then
                            ' Same fallback when IsAuto is off; with a non-zero
                            ' IsAllowanceComputed, or in the old regime, the array stays blank.
                            ReDim Preserve strQuery(0)
                            strQuery(0) = "UPDATE AllowanceHouseRentSummary SET " &
                                            "TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
                        End If
                    End If
                End If
            End If

            dtOutdtOut.Dispose()
            HouseRentAllowance.Dispose()

            Return strQuery
        End Function

        ''' <summary>
        ''' Builds one UPDATE for the AllowanceEntertainment row of one period under ParentRefId,
        ''' storing the basic salary used and the computed exempt and taxable amounts.
        ''' </summary>
        Function GetUpdateEntertainmentAllowanceQuery(BasicSalary As Double, ExemptedAllowance As Double,
                                                 TaxableAllowance As Double, PeriodTypeId As Integer, UserID As String, ParentRefId As String) As String
            Dim strQuery As String = ""

            strQuery += "UPDATE AllowanceEntertainment SET "
            strQuery += "BasicSalary=" & BasicSalary & ", " &
                                                        "ExemptedAllowance=" & ExemptedAllowance & ", " &
                                                        "TaxableAllowance=" & TaxableAllowance & ", " &
                                                        "UpdatedBy='" & UserID & "', " &
                                                        "UpdatedDate=GETDATE() "

            ' As with the HRA query, the = subquery requires a single summary row for ParentRefId.
            strQuery += "WHERE AllowanceEntertainmentSummaryId=" &
                        "(SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "') " &
                        "AND PeriodTypeId = " & PeriodTypeId

            Return strQuery
        End Function

        ''' <summary>
        ''' Returns entertainment allowance update statements for ParentRefId. Only the yearly row
        ''' is computed, using summed basic salary and the organisation type. When the yearly table
        ''' is loaded, a summary rollup is added even if it has no rows.
        ''' </summary>
        Function CalculateEntertainmentAllowance(ParentRefId As String, gCurrentFinyear As Integer,
                                                 gCurrentOrgID As String, UserID As String, IsNewRegime As Boolean) As String()
            Dim strQuery() As String = {""}

            ' Same always-one-row salary totals as the HRA calculation; only BasicSalary is used
            ' here.
            Dim dtOutdtOut As DataTable = ClsDLDataManager.ReturnDT("IF EXISTS(SELECT * FROM ScheduleSSalaryDetail ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & ParentRefId & "') " &
                                                            "SELECT SUM(ssd.BasicSalary) AS BasicSalary, SUM(ssd.DearnessAllowanceInTerms) AS DearnessAllowanceInTerms, SUM(ssd.CommissionTurnoverPercentage) AS CommissionTurnoverPercentage " &
                                                                    "FROM ScheduleSSalaryDetail ssd " &
                                                                    "WHERE ScheduleSId='" & ParentRefId & "' " &
                                                                    "ELSE " &
                                                                    "SELECT 0 AS BasicSalary, 0 AS DearnessAllowanceInTerms, 0 AS CommissionTurnoverPercentage")

            Dim EntertainmentAllowance As New DataTable

            If dtOutdtOut IsNot Nothing Then
                If dtOutdtOut.Rows.Count > 0 Then
                    ' Without a summary row for ParentRefId the array stays blank and no statement
                    ' is built.
                    Dim IsAllowancesPresent As Boolean = CheckNumericValue(ClsDLDataManager.ReturnDT("SELECT COUNT(*) FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "'").Rows(0)(0)) > 0
                    If IsAllowancesPresent Then
                        Dim IsAuto As Boolean = Convert.ToBoolean(ClsDLDataManager.ReturnDT("SELECT IsAuto FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "'").Rows(0)("IsAuto"))
                        ' Fixed to True, so only the yearly path below is ever taken.
                        Dim IsYearly As Boolean = True
                        If IsAuto Then
                            Dim objAllQuery As New AllowancesCalculation
                            ' The result holds only ExemptedAllowance and TaxableAllowance, read
                            ' from the shared HRAValues type.
                            Dim rsltEnt As New HRAValues

                            If IsYearly Then
                                ' Unlike HRA, the base for entertainment allowance is basic salary
                                ' alone.
                                Dim SumOfAllSalaryElement As Double = CheckNumericValue(dtOutdtOut.Rows(0)("BasicSalary"))
                                EntertainmentAllowance = ClsDLDataManager.ReturnDT("SELECT ahr.* FROM AllowanceEntertainment ahr INNER JOIN PeriodType pt on ahr.PeriodTypeId=pt.ID WHERE AllowanceEntertainmentSummaryId=" &
                                            "(SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "') AND PeriodTypeID=0 " &
                                            "ORDER BY PeriodTypeID")

                                If EntertainmentAllowance IsNot Nothing Then
                                    If EntertainmentAllowance.Rows.Count > 0 Then
                                        ReDim Preserve strQuery(0)
                                        ' The organisation type comes from GetOrgTypeByOrgID with
                                        ' False as its second argument; the exempt and taxable
                                        ' split itself is computed in CalEntertainmentAllowance.
                                        rsltEnt = objAllQuery.CalEntertainmentAllowance(SumOfAllSalaryElement,
                                                                                    CheckNumericValue(EntertainmentAllowance.Rows(0)("AllowanceReceived")),
                                                                                    ClsDLDataManager.GetOrgTypeByOrgID(gCurrentOrgID, False), gCurrentFinyear, IsNewRegime)
                                        strQuery(0) = GetUpdateEntertainmentAllowanceQuery(CheckNumericValue(dtOutdtOut.Rows(0)("BasicSalary")),
                                                                                       CheckNumericValue(rsltEnt.ExemptedAllowance),
                                                                                       CheckNumericValue(rsltEnt.TaxableAllowance), 0, UserID, ParentRefId)
                                    End If

                                    ' Appended whether or not the yearly row existed. With no row,
                                    ' index 0 stays blank and this rollup sits at index 1, so the
                                    ' caller adds no rollup of its own but still runs this one.
                                    ReDim Preserve strQuery(strQuery.Length)
                                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceEntertainmentSummary SET " &
                                                                    "ExemptedAllowance=(SELECT SUM(ExemptedAllowance) FROM AllowanceEntertainment WHERE AllowanceEntertainmentSummaryId IN" &
                                                                    "(SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "')), " &
                                                                    "TaxableAllowance=(SELECT SUM(TaxableAllowance) FROM AllowanceEntertainment WHERE AllowanceEntertainmentSummaryId IN" &
                                                                    "(SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & ParentRefId & "')) " &
                                                                    "WHERE ParentRefId='" & ParentRefId & "'"
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            dtOutdtOut.Dispose()
            EntertainmentAllowance.Dispose()

            Return strQuery
        End Function

    End Class

End Class
