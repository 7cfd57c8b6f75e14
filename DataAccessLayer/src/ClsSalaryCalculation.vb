' Recalculates the exempt and taxable parts of a parent record's allowances for one financial year
' and writes them back as a single batch of SQL statements. Six allowance builders share one
' pattern: research, helper, uniform, hilly area, special compensatory and transport employee.
' Each escapes ParentRefId and UserID, reads the detail rows linked to that parent's summary rows,
' and splits each row with the matching AllowancesCalculation method. It then appends one UPDATE
' per row plus one UPDATE that re-totals the summary, or a fully-taxable summary update when there
' are no rows and the new regime applies. UpdateSalaryForNewRegime passes one string array through
' every builder in turn and submits it once, and UpdateSalaryRFAValues does the same with one
' perquisite builder. All reads happen while the array is built, before any statement runs.
Partial Public Class ClsSalaryCalculation
    Partial Public Class SalaryAssociatedDataUpdateForNewRegime
        ''' <summary>
        ''' Allowance calculator shared by every builder below; each builder calls one of its
        ''' Cal...Allowance methods once per detail row.
        ''' </summary>
        Public AllowancesCalculationObj As New AllowancesCalculation
        Public PerqusiteCalculationObj As New Perquisites

        ''' <summary>
        ''' Builds one batch covering every allowance category plus the LTC perquisite, in the fixed
        ''' order of the calls below, and submits it once. Each builder receives the array returned
        ''' by the previous one and appends to it, so reordering the calls reorders the statements
        ''' in the batch. True is set only after executeTransaction returns. An exception from it or
        ''' from any builder propagates instead of yielding False.
        ''' </summary>
        Public Function UpdateSalaryForNewRegime(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean) As Boolean
            Dim ReturnBool As Boolean = False
            ' The array starts with one element and builders only grow it at the end, so this
            ' first slot reaches executeTransaction unchanged.
            Dim Sqlstr() As String = {""}
            Sqlstr = UpdateAllowanceResearch(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceHelper(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceUniform(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceHillyArea(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceSpecialCompensatory(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceTransportEmployee(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceChildrenEducation(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceChildrenHostel(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceCompensatoryFieldArea(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceCompensatoryModifiedFieldArea(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceCounterInsurgency(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceUnderGround(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceHighAltitude(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceHighlyActiveArea(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceIslandDuty(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceDaily(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceBorderArea(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdateAllowanceOtherTaxable(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            Sqlstr = UpdatePerquisiteCalculateLTC(ParentRefId, gCurrentFinyear, UserID, IsNewRegime, Sqlstr)
            ' Nothing is written until this call, so every SELECT issued by the builders above
            ' sees the data as it stood before any of these updates.
            ClsDLDataManager.executeTransaction(Sqlstr)
            ReturnBool = True
            Return ReturnBool
        End Function
        ''' <summary>
        ''' Same build-then-submit pattern as UpdateSalaryForNewRegime, but for a single perquisite
        ''' builder, which is the only one that receives OrgID.
        ''' </summary>
        Public Function UpdateSalaryRFAValues(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, OrgID As String, IsNewRegime As Boolean) As Boolean
            Dim ReturnBool As Boolean = False
            Dim Sqlstr() As String = {""}
            Sqlstr = UpdatePerquisiteCalculateAccoOtherthanHotels(ParentRefId, gCurrentFinyear, UserID, OrgID, IsNewRegime, Sqlstr)
            ClsDLDataManager.executeTransaction(Sqlstr)
            ReturnBool = True
            Return ReturnBool
        End Function
        ''' <summary>
        ''' Example: with three detail rows and an incoming array of length 1, the loop grows it to
        ''' 4, with indexes 1 to 3 holding row updates. The summary re-total then lands at index 4,
        ''' giving length 5. With no rows, the array grows by one only when IsNewRegime is True.
        ''' Otherwise it comes back unchanged and the summary keeps its stored values.
        ''' </summary>
        Public Function UpdateAllowanceResearch(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, ByVal strQuery() As String) As String()
            ' Quotes are doubled because both values are spliced into SQL string literals below;
            ' the escaped copies are local because the parameters are ByVal.
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            ' Records whether any detail row exists, which decides between re-totalling from
            ' details and the no-detail fallback at the end.
            Dim IsDetail As Boolean = False
            ' Detail rows are reached through every summary row whose ParentRefId matches, so rows
            ' under several summaries for the same parent are all recalculated.
            Dim dt As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceResearch WHERE AllowanceResearchSummaryId IN(SELECT ID FROM AllowanceResearchSummary WHERE ParentRefId='" & ParentRefId & "')")
            ' A table that is Nothing is treated like an empty one: IsDetail stays False and only
            ' the fallback can apply.
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    IsDetail = True
                    For i As Integer = 0 To dt.Rows.Count - 1
                        ' Adds an empty slot, initially Nothing, at the end. The two &= lines then
                        ' fill it, because & treats Nothing as an empty string.
                        ReDim Preserve strQuery(strQuery.Length)
                        ' The returned structure's ExemptedAllowance and TaxableAllowance become
                        ' this row's new stored values.
                        Dim resultsHRA As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalResearchAllowance(CheckNumericValue(dt.Rows(i)("AllowanceReceived")), CheckNumericValue(dt.Rows(i)("AmountSpentForAllowancePurpose")), gCurrentFinyear, IsNewRegime)
                        ' Both computed values pass through CheckNumericValue before being
                        ' concatenated into the SQL text. UpdatedBy takes the escaped UserID.
                        strQuery(strQuery.Length - 1) &= "UPDATE AllowanceResearch SET ExemptedAllowance=" & CheckNumericValue(resultsHRA.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(resultsHRA.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        ' Matching on ID as well as on the summary link limits each statement to
                        ' the single row its values were computed from.
                        strQuery(strQuery.Length - 1) &= "WHERE AllowanceResearchSummaryId IN(SELECT ID FROM AllowanceResearchSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dt.Rows(i)("ID")) & "'"
                    Next
                    ' Appended after all row updates so that, if the statements run in array
                    ' order, the sums read the recalculated values.
                    ReDim Preserve strQuery(strQuery.Length)
                    ' The subqueries sum over the detail rows of every matching summary. If
                    ' ParentRefId has several summary rows, each one receives the same combined
                    ' totals.
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceResearchSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceResearch WHERE AllowanceResearchSummaryId IN(SELECT ID FROM AllowanceResearchSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceResearch WHERE AllowanceResearchSummaryId IN(SELECT ID FROM AllowanceResearchSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            ' Fallback when there are no detail rows: under the new regime, the summary's full
            ' AllowanceReceived becomes taxable and nothing is exempt. Under the old regime, no
            ' statement is added.
            If IsDetail = False And IsNewRegime = True Then
                If IsNewRegime = True Then
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceResearchSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            ' ReDim allocates new arrays, so the caller's original reference does not see the
            ' additions and the caller must use this return value.
            Return strQuery
        End Function
        ''' <summary>
        ''' Same steps as UpdateAllowanceResearch against the AllowanceHelper tables.
        ''' CalHelperAllowance splits each row from its received and spent amounts.
        ''' </summary>
        Public Function UpdateAllowanceHelper(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, ByVal strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsDetail As Boolean = False
            Dim dt As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHelper WHERE AllowanceHelperSummaryId IN(SELECT ID FROM AllowanceHelperSummary WHERE ParentRefId='" & ParentRefId & "')")
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    IsDetail = True
                    For i As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(strQuery.Length)
                        Dim resultsHRA As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalHelperAllowance(CheckNumericValue(dt.Rows(i)("AllowanceReceived")), CheckNumericValue(dt.Rows(i)("AmountSpentForAllowancePurpose")), gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) &= "UPDATE AllowanceHelper SET ExemptedAllowance=" & CheckNumericValue(resultsHRA.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(resultsHRA.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) &= "WHERE AllowanceHelperSummaryId IN(SELECT ID FROM AllowanceHelperSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dt.Rows(i)("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceHelperSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceHelper WHERE AllowanceHelperSummaryId IN(SELECT ID FROM AllowanceHelperSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceHelper WHERE AllowanceHelperSummaryId IN(SELECT ID FROM AllowanceHelperSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            ' Same new-regime fallback as the research builder: without detail rows, the summary's
            ' received amount is made fully taxable.
            If IsDetail = False And IsNewRegime = True Then
                If IsNewRegime = True Then
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceHelperSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
                End If

            End If
            Return strQuery
        End Function
        ''' <summary>
        ''' Uniform allowance version of the same pattern; CalUniformAllowance splits each row from
        ''' AllowanceReceived and AmountSpentForAllowancePurpose.
        ''' </summary>
        Public Function UpdateAllowanceUniform(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, ByVal strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsDetail As Boolean = False
            Dim dt As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceUniform WHERE AllowanceUniformSummaryId IN(SELECT ID FROM AllowanceUniformSummary WHERE ParentRefId='" & ParentRefId & "')")
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    IsDetail = True
                    For i As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(strQuery.Length)
                        Dim resultsHRA As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalUniformAllowance(CheckNumericValue(dt.Rows(i)("AllowanceReceived")), CheckNumericValue(dt.Rows(i)("AmountSpentForAllowancePurpose")), gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) &= "UPDATE AllowanceUniform SET ExemptedAllowance=" & CheckNumericValue(resultsHRA.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(resultsHRA.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) &= "WHERE AllowanceUniformSummaryId IN(SELECT ID FROM AllowanceUniformSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dt.Rows(i)("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceUniformSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceUniform WHERE AllowanceUniformSummaryId IN(SELECT ID FROM AllowanceUniformSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceUniform WHERE AllowanceUniformSummaryId IN(SELECT ID FROM AllowanceUniformSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            ' Checks row existence and regime in two steps; the outcome matches the single
            ' combined condition used by the research and helper builders.
            If IsDetail = False Then
                If IsNewRegime = True Then
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceUniformSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            Return strQuery
        End Function
        ''' <summary>
        ''' Hilly area version. Here the split depends on the row's posting area type rather than on
        ''' an amount spent.
        ''' </summary>
        Public Function UpdateAllowanceHillyArea(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, ByVal strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsDetail As Boolean = False
            Dim dt As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHillyArea WHERE AllowanceHillyAreaSummaryId IN(SELECT ID FROM AllowanceHillyAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    IsDetail = True
                    For i As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(strQuery.Length)
                        ' AreaOfPostingTypeId is narrowed with CShort, so a value outside -32768
                        ' to 32767 raises OverflowException. That stops the whole build before
                        ' anything is submitted. The third argument is False for every row.
                        Dim resultsHRA As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalHillyAreaAllowance(CheckNumericValue(dt.Rows(i)("AllowanceReceived")), CShort(CheckNumericValue(dt.Rows(i)("AreaOfPostingTypeId"))), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) &= "UPDATE AllowanceHillyArea SET ExemptedAllowance=" & CheckNumericValue(resultsHRA.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(resultsHRA.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) &= "WHERE AllowanceHillyAreaSummaryId IN(SELECT ID FROM AllowanceHillyAreaSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dt.Rows(i)("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceHillyAreaSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceHillyArea WHERE AllowanceHillyAreaSummaryId IN(SELECT ID FROM AllowanceHillyAreaSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceHillyArea WHERE AllowanceHillyAreaSummaryId IN(SELECT ID FROM AllowanceHillyAreaSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            If IsDetail = False Then
                If IsNewRegime = True Then
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceHillyAreaSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            Return strQuery
        End Function
        ''' <summary>
        ''' Special compensatory version. The calculator also receives a constant True and the row's
        ''' tribal or scheduled area flag.
        ''' </summary>
        Public Function UpdateAllowanceSpecialCompensatory(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, ByVal strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsDetail As Boolean = False
            Dim dt As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceSpecialCompensatory WHERE AllowanceSpecialCompensatorySummaryId IN(SELECT ID FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId='" & ParentRefId & "')")
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    IsDetail = True
                    For i As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(strQuery.Length)
                        ' CBool throws InvalidCastException if
                        ' IsEmployeePostedInTribalOrScheduleArea holds DBNull, which ends the
                        ' build before executeTransaction is reached.
                        Dim resultsHRA As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalSpecialCompensatoryAllowance(CheckNumericValue(dt.Rows(i)("AllowanceReceived")), True, CBool(dt.Rows(i)("IsEmployeePostedInTribalOrScheduleArea")), gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) &= "UPDATE AllowanceSpecialCompensatory SET ExemptedAllowance=" & CheckNumericValue(resultsHRA.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(resultsHRA.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) &= "WHERE AllowanceSpecialCompensatorySummaryId IN(SELECT ID FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dt.Rows(i)("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceSpecialCompensatorySummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceSpecialCompensatory WHERE AllowanceSpecialCompensatorySummaryId IN(SELECT ID FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceSpecialCompensatory WHERE AllowanceSpecialCompensatorySummaryId IN(SELECT ID FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            If IsDetail = False Then
                If IsNewRegime = True Then
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceSpecialCompensatorySummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            Return strQuery
        End Function
        ''' <summary>
        ''' Transport employee version. Only the received amount varies per row, because the second
        ''' calculator argument is always False.
        ''' </summary>
        Public Function UpdateAllowanceTransportEmployee(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, ByVal strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsDetail As Boolean = False
            Dim dt As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceTransportEmployee WHERE AllowanceTransportEmployeeSummaryId IN(SELECT ID FROM AllowanceTransportEmployeeSummary WHERE ParentRefId='" & ParentRefId & "')")
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    IsDetail = True
                    For i As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(strQuery.Length)
                        Dim resultsHRA As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalEmpTransportAllowance(CheckNumericValue(dt.Rows(i)("AllowanceReceived")), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) &= "UPDATE AllowanceTransportEmployee SET ExemptedAllowance=" & CheckNumericValue(resultsHRA.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(resultsHRA.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) &= "WHERE AllowanceTransportEmployeeSummaryId IN(SELECT ID FROM AllowanceTransportEmployeeSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dt.Rows(i)("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceTransportEmployeeSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceTransportEmployee WHERE AllowanceTransportEmployeeSummaryId IN(SELECT ID FROM AllowanceTransportEmployeeSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceTransportEmployee WHERE AllowanceTransportEmployeeSummaryId IN(SELECT ID FROM AllowanceTransportEmployeeSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            ' As in the other builders, an old-regime parent with no detail rows gets no
            ' statement, so its summary totals stay as stored.
            If IsDetail = False Then
                If IsNewRegime = True Then
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceTransportEmployeeSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If
            ' Hands the grown array back so UpdateSalaryForNewRegime can pass it to the next
            ' builder.
            Return strQuery
        End Function
    End Class
End Class
