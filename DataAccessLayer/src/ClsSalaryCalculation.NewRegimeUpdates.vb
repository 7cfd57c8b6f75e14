' Recomputes the stored exempt and taxable split of several allowance kinds, and the taxable value
' of leave travel perquisites, for one parent record, under the old or the new regime. Each public
' method reads the detail rows linked through summary rows carrying the given ParentRefId. It
' recalculates each row through the shared calculation objects and appends one UPDATE per row to
' the caller's statement array. It then appends one summary UPDATE that re-totals the detail
' columns with SQL subqueries. The UPDATEs are only built here, not run, so the caller must run
' them in array order, since each summary total reads the detail values written just before it.
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class ClsSalaryCalculation

    Partial Public Class SalaryAssociatedDataUpdateForNewRegime

        ''' <summary>
        ''' Returns the caller's array grown by one statement per AllowanceHighAltitude row, plus
        ''' one summary statement; with no detail rows it adds only the new-regime fallback, or
        ''' nothing. strQuery must not be Nothing, because its Length is read before the first
        ''' append.
        ''' </summary>
        Public Function UpdateAllowanceHighAltitude(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, ByVal IsNewRegime As Boolean, strQuery() As String) As String()
            Dim dt As DataTable
            ' HRAValues is the result shape reused for every allowance calculation in this class;
            ' only its ExemptedAllowance and TaxableAllowance fields are read here.
            Dim AllowanceValues As AllowancesCalculation.HRAValues
            ' Becomes True only when the detail query returned rows, and decides below whether the
            ' summary fallback is added instead of the per-row updates.
            Dim IsSalDetaExists As Boolean = False

            ' Quotes are doubled once, at entry, so every later splice of ParentRefId and UserID
            ' inside '...' stays one literal. Escaping the already-escaped value again would
            ' double the quotes a second time.
            ParentRefId = EscapeSqlLiteral(ParentRefId)
            UserID = EscapeSqlLiteral(UserID)

            ' The IN subquery takes detail rows under every summary row with this ParentRefId, so
            ' several summaries for one parent are all recalculated together.
            dt = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHighAltitude WHERE AllowanceHighAltitudeSummaryId IN(SELECT ID FROM AllowanceHighAltitudeSummary WHERE ParentRefId='" & ParentRefId & "')")
            ' A Nothing table is treated like an empty one: no per-row or summary statements are
            ' appended, and the flag stays False for the fallback check.
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    IsSalDetaExists = True
                    For IncRow As Integer = 0 To dt.Rows.Count - 1
                        ' Grows the array by one slot: for a Length of 3, ReDim (0 To 3) gives 4
                        ' elements and the statement goes to index 3. The new slot starts as
                        ' Nothing, which the & operator treats as empty, so the prefix
                        ' concatenation below yields only the new statement.
                        ReDim Preserve strQuery(0 To strQuery.Length)
                        ' The stored AllowanceReceived and the altitude range id are fed back into
                        ' the calculation with this year and regime, so changing the regime
                        ' changes only the split, never the amount received.
                        AllowanceValues = AllowancesCalculationObj.CalHighAltitudeAllowance(CheckNumericValue(dt.Rows(IncRow)("AllowanceReceived")), CInt(CheckNumericValue(dt.Rows(IncRow)("RangeOfAltitudeId"))), False, gCurrentFinyear, IsNewRegime)
                        ' Each recalculation rewrites the Updated columns; CreatedBy and CreatedDate
                        ' keep the values of the first save.
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "UPDATE AllowanceHighAltitude SET " &
                                                        "ExemptedAllowance=" & CheckNumericValue(AllowanceValues.ExemptedAllowance) & ", " &
                                                        "TaxableAllowance=" & CheckNumericValue(AllowanceValues.TaxableAllowance) & ", " &
                                                        "UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        ' The WHERE pairs the row's own ID with the parent filter, so each
                        ' statement touches exactly the row it was computed from. The ID is
                        ' escaped and quoted like the other literals.
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE AllowanceHighAltitudeSummaryId IN(SELECT ID FROM AllowanceHighAltitudeSummary WHERE ParentRefId='" & ParentRefId & "')" & " AND ID='" & EscapeSqlLiteral(Convert.ToString(dt.Rows(IncRow)("ID"))) & "'"
                    Next

                    ' Added once, after all detail statements, so when the batch runs in order the
                    ' subquery sums below see the freshly written detail values.
                    ReDim Preserve strQuery(0 To strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceHighAltitudeSummary SET "
                    ' The sum spans detail rows under all summary rows of this parent, and the
                    ' WHERE below updates every such summary row. Two detail rows taxable at 1200
                    ' and 800 give each matching summary a TaxableAllowance of 2000.
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceHighAltitude WHERE AllowanceHighAltitudeSummaryId IN(SELECT ID FROM AllowanceHighAltitudeSummary WHERE ParentRefId='" & ParentRefId & "')), "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceHighAltitude WHERE AllowanceHighAltitudeSummaryId IN(SELECT ID FROM AllowanceHighAltitudeSummary WHERE ParentRefId='" & ParentRefId & "')) "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' Applies only when no detail rows were found and the new regime is chosen: the
            ' summary becomes fully taxable from its own AllowanceReceived. For example, 50000
            ' received gives 50000 taxable and 0 exempt. Under the old regime with no detail rows,
            ' nothing is appended.
            If IsSalDetaExists = False And IsNewRegime = True Then
                ReDim Preserve strQuery(0 To strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceHighAltitudeSummary SET "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
            End If

            ' The caller must use this return value. strQuery is passed ByVal, and ReDim Preserve
            ' builds a new array, so the caller's original variable still holds the shorter array.
            Return strQuery
        End Function

        ''' <summary>
        ''' Same flow as the high altitude method, over AllowanceHighlyActiveArea and its summary;
        ''' the calculation takes only the amount received, with no range or type id.
        ''' </summary>
        Public Function UpdateAllowanceHighlyActiveArea(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, ByVal IsNewRegime As Boolean, strQuery() As String) As String()
            Dim dt As DataTable
            Dim AllowanceValues As AllowancesCalculation.HRAValues
            ' Set only by finding detail rows; it gates the fully taxable summary fallback under
            ' the new regime.
            Dim IsSalDetaExists As Boolean = False

            ParentRefId = EscapeSqlLiteral(ParentRefId)
            UserID = EscapeSqlLiteral(UserID)

            ' Detail rows under all summary rows of this parent; a Nothing or empty result leads
            ' only to the fallback check.
            dt = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHighlyActiveArea WHERE AllowanceHighlyActiveAreaSummaryId IN(SELECT ID FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    IsSalDetaExists = True
                    For IncRow As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(0 To strQuery.Length)
                        ' Recalculates from the stored AllowanceReceived alone, for this year and
                        ' regime; the result's two fields are written into the row's UPDATE below.
                        AllowanceValues = AllowancesCalculationObj.CalHighlyActiveAreaAllowance(CheckNumericValue(dt.Rows(IncRow)("AllowanceReceived")), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "UPDATE AllowanceHighlyActiveArea SET " &
                                                        "ExemptedAllowance=" & CheckNumericValue(AllowanceValues.ExemptedAllowance) & ", " &
                                                        "TaxableAllowance=" & CheckNumericValue(AllowanceValues.TaxableAllowance) & ", " &
                                                        "UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE AllowanceHighlyActiveAreaSummaryId IN(SELECT ID FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId='" & ParentRefId & "')" & " AND ID='" & EscapeSqlLiteral(Convert.ToString(dt.Rows(IncRow)("ID"))) & "'"
                    Next

                    ' Summary totals are rebuilt from the detail table in SQL, not from the values
                    ' computed in this loop, so rows outside this read would also count.
                    ReDim Preserve strQuery(0 To strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceHighlyActiveAreaSummary SET "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceHighlyActiveArea WHERE AllowanceHighlyActiveAreaSummaryId IN(SELECT ID FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId='" & ParentRefId & "')), "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceHighlyActiveArea WHERE AllowanceHighlyActiveAreaSummaryId IN(SELECT ID FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId='" & ParentRefId & "')) "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' New-regime fallback: with no detail rows, the whole AllowanceReceived of each
            ' matching summary becomes taxable.
            If IsSalDetaExists = False And IsNewRegime = True Then
                ReDim Preserve strQuery(0 To strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceHighlyActiveAreaSummary SET "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
            End If

            ' Returns the enlarged array, which the caller has to keep in place of the one passed
            ' in.
            Return strQuery
        End Function

        ''' <summary>
        ''' Same read, recalculate, re-total pattern for AllowanceIslandDuty rows and their summary,
        ''' with the fallback under the new regime when none exist.
        ''' </summary>
        Public Function UpdateAllowanceIslandDuty(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, ByVal IsNewRegime As Boolean, strQuery() As String) As String()
            Dim dt As DataTable
            Dim AllowanceValues As AllowancesCalculation.HRAValues
            Dim IsSalDetaExists As Boolean = False

            ParentRefId = EscapeSqlLiteral(ParentRefId)
            UserID = EscapeSqlLiteral(UserID)

            dt = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceIslandDuty WHERE AllowanceIslandDutySummaryId IN(SELECT ID FROM AllowanceIslandDutySummary WHERE ParentRefId='" & ParentRefId & "')")
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    IsSalDetaExists = True
                    For IncRow As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(0 To strQuery.Length)
                        ' Only the stored amount received is passed, together with the year and
                        ' regime, to the island duty calculation.
                        AllowanceValues = AllowancesCalculationObj.CalIslandDutyAllowance(CheckNumericValue(dt.Rows(IncRow)("AllowanceReceived")), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "UPDATE AllowanceIslandDuty SET " &
                                                        "ExemptedAllowance=" & CheckNumericValue(AllowanceValues.ExemptedAllowance) & ", " &
                                                        "TaxableAllowance=" & CheckNumericValue(AllowanceValues.TaxableAllowance) & ", " &
                                                        "UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE AllowanceIslandDutySummaryId IN(SELECT ID FROM AllowanceIslandDutySummary WHERE ParentRefId='" & ParentRefId & "')" & " AND ID='" & EscapeSqlLiteral(Convert.ToString(dt.Rows(IncRow)("ID"))) & "'"
                    Next

                    ' The summary statement is appended after the loop, so in execution order it
                    ' follows every detail UPDATE of this parent.
                    ReDim Preserve strQuery(0 To strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceIslandDutySummary SET "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceIslandDuty WHERE AllowanceIslandDutySummaryId IN(SELECT ID FROM AllowanceIslandDutySummary WHERE ParentRefId='" & ParentRefId & "')), "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceIslandDuty WHERE AllowanceIslandDutySummaryId IN(SELECT ID FROM AllowanceIslandDutySummary WHERE ParentRefId='" & ParentRefId & "')) "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' Both conditions are needed: detail rows present means the totals came from the sums
            ' above, and the old regime leaves summaries untouched.
            If IsSalDetaExists = False And IsNewRegime = True Then
                ReDim Preserve strQuery(0 To strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceIslandDutySummary SET "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
            End If

            Return strQuery
        End Function

        ''' <summary>
        ''' Same pattern for AllowanceDaily. Here the calculation also receives the amount actually
        ''' spent, so the exempt part depends on two stored columns.
        ''' </summary>
        Public Function UpdateAllowanceDaily(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, ByVal IsNewRegime As Boolean, strQuery() As String) As String()
            Dim dt As DataTable
            Dim AllowanceValues As AllowancesCalculation.HRAValues
            Dim IsSalDetaExists As Boolean = False

            ParentRefId = EscapeSqlLiteral(ParentRefId)
            UserID = EscapeSqlLiteral(UserID)

            dt = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceDaily WHERE AllowanceDailySummaryId IN(SELECT ID FROM AllowanceDailySummary WHERE ParentRefId='" & ParentRefId & "')")
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    IsSalDetaExists = True
                    For IncRow As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(0 To strQuery.Length)
                        ' AmountSpentForAllowancePurpose is read per row beside AllowanceReceived;
                        ' both pass through CheckNumericValue before the daily allowance
                        ' calculation with this year and regime.
                        AllowanceValues = AllowancesCalculationObj.CalDailyAllowance(CheckNumericValue(dt.Rows(IncRow)("AllowanceReceived")), CheckNumericValue(dt.Rows(IncRow)("AmountSpentForAllowancePurpose")), gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "UPDATE AllowanceDaily SET " &
                                                        "ExemptedAllowance=" & CheckNumericValue(AllowanceValues.ExemptedAllowance) & ", " &
                                                        "TaxableAllowance=" & CheckNumericValue(AllowanceValues.TaxableAllowance) & ", " &
                                                        "UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE AllowanceDailySummaryId IN(SELECT ID FROM AllowanceDailySummary WHERE ParentRefId='" & ParentRefId & "')" & " AND ID='" & EscapeSqlLiteral(Convert.ToString(dt.Rows(IncRow)("ID"))) & "'"
                    Next

                    ' The re-total follows the per-row statements so that the SUM subqueries see
                    ' the new daily values.
                    ReDim Preserve strQuery(0 To strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceDailySummary SET "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceDaily WHERE AllowanceDailySummaryId IN(SELECT ID FROM AllowanceDailySummary WHERE ParentRefId='" & ParentRefId & "')), "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceDaily WHERE AllowanceDailySummaryId IN(SELECT ID FROM AllowanceDailySummary WHERE ParentRefId='" & ParentRefId & "')) "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' With no daily detail rows under the new regime, each summary is set taxable equal to
            ' its AllowanceReceived and exempt to zero.
            If IsSalDetaExists = False And IsNewRegime = True Then
                ReDim Preserve strQuery(0 To strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceDailySummary SET "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
            End If

            Return strQuery
        End Function

        ''' <summary>
        ''' Same pattern for AllowanceBorderArea. The calculation also receives a posting type id
        ''' taken from the row and shifted before use.
        ''' </summary>
        Public Function UpdateAllowanceBorderArea(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, ByVal IsNewRegime As Boolean, strQuery() As String) As String()
            Dim dt As DataTable
            Dim AllowanceValues As AllowancesCalculation.HRAValues
            Dim IsSalDetaExists As Boolean = False

            ParentRefId = EscapeSqlLiteral(ParentRefId)
            UserID = EscapeSqlLiteral(UserID)

            dt = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceBorderArea WHERE AllowanceBorderAreaSummaryId IN(SELECT ID FROM AllowanceBorderAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    IsSalDetaExists = True
                    For IncRow As Integer = 0 To dt.Rows.Count - 1
                        ' One slot per detail row, filled by concatenation into the fresh empty
                        ' slot.
                        ReDim Preserve strQuery(0 To strQuery.Length)
                        ' The offset of 5 is added after CheckNumericValue and before CInt,
                        ' so a stored AreaOfPostingTypeId of 2 is passed as 7.
                        AllowanceValues = AllowancesCalculationObj.CalBorderAreaAllowance(CheckNumericValue(dt.Rows(IncRow)("AllowanceReceived")), CInt(CheckNumericValue(dt.Rows(IncRow)("AreaOfPostingTypeId")) + 5), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "UPDATE AllowanceBorderArea SET " &
                                                        "ExemptedAllowance=" & CheckNumericValue(AllowanceValues.ExemptedAllowance) & ", " &
                                                        "TaxableAllowance=" & CheckNumericValue(AllowanceValues.TaxableAllowance) & ", " &
                                                        "UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        ' Restricted by parent and row ID, so only the row whose values were
                        ' computed just above is rewritten.
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE AllowanceBorderAreaSummaryId IN(SELECT ID FROM AllowanceBorderAreaSummary WHERE ParentRefId='" & ParentRefId & "')" & " AND ID='" & EscapeSqlLiteral(Convert.ToString(dt.Rows(IncRow)("ID"))) & "'"
                    Next

                    ' One summary re-total for all border area summaries of this parent, appended
                    ' after the row updates.
                    ReDim Preserve strQuery(0 To strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceBorderAreaSummary SET "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceBorderArea WHERE AllowanceBorderAreaSummaryId IN(SELECT ID FROM AllowanceBorderAreaSummary WHERE ParentRefId='" & ParentRefId & "')), "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceBorderArea WHERE AllowanceBorderAreaSummaryId IN(SELECT ID FROM AllowanceBorderAreaSummary WHERE ParentRefId='" & ParentRefId & "')) "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' New-regime fallback when no border area rows exist: fully taxable summary, zero
            ' exempt.
            If IsSalDetaExists = False And IsNewRegime = True Then
                ReDim Preserve strQuery(0 To strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceBorderAreaSummary SET "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
            End If

            Return strQuery
        End Function

        ''' <summary>
        ''' Handles a three-level chain: info rows under AllowanceOtherTaxable rows under the
        ''' summary. No calculation object is used. Every info and detail row is made fully taxable
        ''' from its own AllowanceReceived, whatever the regime, and the summary is re-totalled from
        ''' the middle level only.
        ''' </summary>
        Public Function UpdateAllowanceOtherTaxable(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, ByVal IsNewRegime As Boolean, strQuery() As String) As String()
            Dim dtSubList As DataTable
            Dim dt As DataTable
            Dim IsSalDetaExists As Boolean = False

            ParentRefId = EscapeSqlLiteral(ParentRefId)
            UserID = EscapeSqlLiteral(UserID)

            ' The nested IN walks two levels: the info table's AllowanceOtherTaxableSummaryId is
            ' matched against IDs of AllowanceOtherTaxable rows, which in turn belong to summaries
            ' of this parent.
            dtSubList = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxable WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "'))")
            If dtSubList IsNot Nothing Then
                If dtSubList.Rows.Count > 0 Then
                    ' Info rows never set IsSalDetaExists, so they do not affect whether the
                    ' summary fallback is added.
                    For IncRow As Integer = 0 To dtSubList.Rows.Count - 1
                        ReDim Preserve strQuery(0 To strQuery.Length)
                        ' A row with AllowanceReceived 1500 gets TaxableAllowance 1500 and
                        ' ExemptedAllowance 0.
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "UPDATE AllowanceOtherTaxableInfo SET " &
                                                        "ExemptedAllowance=0, " &
                                                        "TaxableAllowance=" & CheckNumericValue(dtSubList.Rows(IncRow)("AllowanceReceived")) & ", " &
                                                        "UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxable WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "'))" & " AND ID='" & EscapeSqlLiteral(Convert.ToString(dtSubList.Rows(IncRow)("ID"))) & "'"
                    Next
                End If
            End If


            ' The flag is reset explicitly before the middle-level read, so only
            ' AllowanceOtherTaxable rows decide the fallback below.
            IsSalDetaExists = False
            dt = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceOtherTaxable WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    IsSalDetaExists = True
                    For IncRow As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(0 To strQuery.Length)
                        ' Same fully taxable rewrite as for info rows, applied to the middle-level
                        ' rows of this parent.
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "UPDATE AllowanceOtherTaxable SET " &
                                                        "ExemptedAllowance=0, " &
                                                        "TaxableAllowance=" & CheckNumericValue(dt.Rows(IncRow)("AllowanceReceived")) & ", " &
                                                        "UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "')" & " AND ID='" & EscapeSqlLiteral(Convert.ToString(dt.Rows(IncRow)("ID"))) & "'"
                    Next

                    ' The summary sums come from AllowanceOtherTaxable only; info-row values are
                    ' not part of these totals.
                    ReDim Preserve strQuery(0 To strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceOtherTaxableSummary SET "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceOtherTaxable WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "')), "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceOtherTaxable WHERE AllowanceOtherTaxableSummaryId IN(SELECT ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & ParentRefId & "')) "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' Reached under the new regime when no middle-level rows exist, even if info rows were
            ' updated above.
            If IsSalDetaExists = False And IsNewRegime = True Then
                ReDim Preserve strQuery(0 To strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceOtherTaxableSummary SET "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 "
                strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
            End If

            Return strQuery
        End Function

        ''' <summary>
        ''' Recomputes the taxable value of each leave travel concession row and re-totals the
        ''' summary's TaxablePerquisites. Unlike the allowance methods, it has no fallback: with no
        ''' detail rows, the array is returned unchanged under either regime.
        ''' </summary>
        Public Function UpdatePerquisiteCalculateLTC(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, ByVal IsNewRegime As Boolean, strQuery() As String) As String()
            Dim dt As DataTable
            Dim PerquisiteValues As Perquisites.PerquisiteResults
            Dim IsSalDetaExists As Boolean = False

            ParentRefId = EscapeSqlLiteral(ParentRefId)
            UserID = EscapeSqlLiteral(UserID)

            ' Detail rows under every leave travel summary of this parent; a Nothing or empty
            ' table appends nothing.
            dt = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteLeaveTravelConcession WHERE PerquisiteLeaveTravelConcessionSummaryId IN(SELECT ID FROM PerquisiteLeaveTravelConcessionSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    IsSalDetaExists = True
                    For IncRow As Integer = 0 To dt.Rows.Count - 1
                        ReDim Preserve strQuery(0 To strQuery.Length)
                        ' The employer's spend and the shortest-route fare stored on the row are
                        ' recalculated for the regime; only TaxableAmount from the result is kept.
                        PerquisiteValues = PerqusiteCalculationObj.CalculateLTC(CheckNumericValue(dt.Rows(IncRow)("AmountSpentByEmployer")), CheckNumericValue(dt.Rows(IncRow)("FareAmountByShortestRoute")), False, IsNewRegime)
                        ' PerquisiteValue holds the taxable amount; no exempt column is written
                        ' for this table.
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "UPDATE PerquisiteLeaveTravelConcession SET " &
                                                        "PerquisiteValue=" & CheckNumericValue(PerquisiteValues.TaxableAmount) & ", " &
                                                        "UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE PerquisiteLeaveTravelConcessionSummaryId IN(SELECT ID FROM PerquisiteLeaveTravelConcessionSummary WHERE ParentRefId='" & ParentRefId & "')" & " AND ID='" & EscapeSqlLiteral(Convert.ToString(dt.Rows(IncRow)("ID"))) & "'"
                    Next

                    ' Appended after the per-row updates so that the SUM reads the new
                    ' PerquisiteValue figures.
                    ReDim Preserve strQuery(0 To strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE PerquisiteLeaveTravelConcessionSummary SET "
                    ' Two rows valued at 3000 and 0 give each matching summary a
                    ' TaxablePerquisites of 3000.
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "TaxablePerquisites=(SELECT SUM(PerquisiteValue) PerquisiteValue FROM PerquisiteLeaveTravelConcession WHERE PerquisiteLeaveTravelConcessionSummaryId IN(SELECT ID FROM PerquisiteLeaveTravelConcessionSummary WHERE ParentRefId='" & ParentRefId & "')) "
                    strQuery(strQuery.Length - 1) = strQuery(strQuery.Length - 1) & "WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' As with the other methods, the caller must adopt this returned array, since the one
            ' passed in is not resized.
            Return strQuery
        End Function

        ''' <summary>
        ''' Prepares a value for splicing between single quotes in SQL text by doubling each quote,
        ''' so ab'c becomes ab''c and stays one literal. Nothing is returned as Nothing, which then
        ''' splices as empty text.
        ''' </summary>
        Private Shared Function EscapeSqlLiteral(value As String) As String
            If value Is Nothing Then
                Return value
            End If
            ' Only the single quote is changed. Every other character passes through as it is, and
            ' the result is used only inside '...' in the statements above.
            Return value.Replace("'", "''")
        End Function

    End Class

End Class
