' Builds, without running them, the SQL UPDATE statements that recompute exempt and taxable
' amounts for several allowance types under one parent record. Each statement is appended to a
' caller-supplied string array, which is returned grown. Each method reads its allowance rows
' through ClsDLDataManager.ReturnDT and asks AllowancesCalculationObj for the exempt and taxable
' split of each row's AllowanceReceived. It then writes detail-row updates first, then any
' middle-level roll-ups, then a summary roll-up that uses SQL SUM over the rows updated earlier.
' Because the roll-ups read values set by earlier statements in the same array, the caller has to
' run the statements in array order. The methods share no state apart from the array, so one
' call's returned array can be passed as strQuery to the next.
Option Strict Off
Option Explicit On
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Partial Public Class ClsSalaryCalculation

    Partial Public Class SalaryAssociatedDataUpdateForNewRegime

        ''' <summary>
        ''' Handles the three-level children education tables: info rows sit under
        ''' AllowanceChildrenEducation rows, which sit under AllowanceChildrenEducationSummary rows
        ''' keyed by ParentRefId. strQuery must not be Nothing, since every append reads
        ''' strQuery.Length; an empty array is fine. For example, starting from 2 statements with 3
        ''' info rows and 2 middle rows, the returned array holds 2 + 3 + 2 + 1 = 8 statements.
        ''' </summary>
        Function UpdateAllowanceChildrenEducation(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, strQuery() As String) As String()
            ' Doubling single quotes keeps ParentRefId and UserID from ending the SQL string
            ' literals they are concatenated into. This must run before any query text below is
            ' built.
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            ' The two nested IN subqueries reach every info row under any summary that has this
            ' ParentRefId, not just one summary.
            Dim dtAllowanceChildrenEducationInfo As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId IN(SELECT ID FROM AllowanceChildrenEducation WHERE AllowanceChildrenEducationSummaryID IN(SELECT ID FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & ParentRefId & "'))")
            ' A Nothing result and an empty table are both treated as having no info rows, and no
            ' info statements are added.
            If dtAllowanceChildrenEducationInfo IsNot Nothing Then
                If dtAllowanceChildrenEducationInfo.Rows.Count > 0 Then
                    For ics As Integer = 0 To dtAllowanceChildrenEducationInfo.Rows.Count - 1 Step 1
                        ' ReDim Preserve with an upper bound equal to the old Length adds exactly
                        ' one slot at the end and keeps the earlier statements. The new slot
                        ' starts as Nothing, so the += below acts as a plain assignment of the new
                        ' text.
                        ReDim Preserve strQuery(strQuery.Length)
                        ' True is passed here and in the hostel method, while the single-level
                        ' methods pass False to their calculators. CShort throws an
                        ' OverflowException if the children type value is outside the Int16 range,
                        ' and this ends the method before anything is returned.
                        Dim HRAValuesObj As AllowancesCalculation.HRAValues = AllowancesCalculationObj.ChildrenEducationAllowance(CShort(CheckNumericValue(dtAllowanceChildrenEducationInfo.Rows(ics).Item("NumberOfChildrenTypeId"))), CheckNumericValue(dtAllowanceChildrenEducationInfo.Rows(ics).Item("AllowanceReceived")), True, gCurrentFinyear, IsNewRegime)
                        ' Only the Updated columns are set. CreatedBy and CreatedDate keep the
                        ' first entry.
                        strQuery(strQuery.Length - 1) += "UPDATE AllowanceChildrenEducationInfo SET ExemptedAllowance=" & CheckNumericValue(HRAValuesObj.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(HRAValuesObj.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        ' The WHERE clause pins the update to one info row by its ID. It also
                        ' requires that row to belong to this ParentRefId's hierarchy, so an ID
                        ' under a different parent matches nothing.
                        strQuery(strQuery.Length - 1) += "WHERE AllowanceChildrenEducationId IN(SELECT ID FROM AllowanceChildrenEducation WHERE AllowanceChildrenEducationSummaryID IN(SELECT ID FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & ParentRefId & "')) AND ID='" & Convert.ToString(dtAllowanceChildrenEducationInfo.Rows(ics).Item("ID")) & "'"
                    Next
                End If
            End If

            ' IsAnyInfoData becomes True only when middle-level AllowanceChildrenEducation rows
            ' exist. Info rows on their own do not set it.
            Dim IsAnyInfoData As Boolean = False
            Dim dtAllowanceChildrenEducation As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceChildrenEducation WHERE AllowanceChildrenEducationSummaryId IN(SELECT ID FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dtAllowanceChildrenEducation IsNot Nothing Then
                If dtAllowanceChildrenEducation.Rows.Count > 0 Then
                    IsAnyInfoData = True
                    For ics As Integer = 0 To dtAllowanceChildrenEducation.Rows.Count - 1 Step 1
                        ReDim Preserve strQuery(strQuery.Length)
                        ' Each middle row takes the SUM of its own info rows, which the statements
                        ' above have just recomputed, so it only gets the new totals if those run
                        ' first. A middle row with no info rows gets NULL from SUM. Example: info
                        ' rows with ExemptedAllowance 1200 and 800 give the middle row 2000.
                        strQuery(strQuery.Length - 1) += "UPDATE AllowanceChildrenEducation SET ExemptedAllowance=(SELECT SUM(ExemptedAllowance) FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & Convert.ToString(dtAllowanceChildrenEducation.Rows(ics).Item("ID")) & "'), TaxableAllowance=(SELECT SUM(TaxableAllowance) FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & Convert.ToString(dtAllowanceChildrenEducation.Rows(ics).Item("ID")) & "'), UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) += "WHERE AllowanceChildrenEducationSummaryId IN(SELECT ID FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dtAllowanceChildrenEducation.Rows(ics).Item("ID")) & "'"
                    Next
                    ' Only one summary statement is added after the loop, not one per middle row.
                    ReDim Preserve strQuery(strQuery.Length)
                    ' Both sums run over the middle rows of every summary with this ParentRefId,
                    ' and the same totals are written to every such summary row. With middle rows
                    ' of TaxableAllowance 500 and 300, each matching summary gets 800.
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceChildrenEducationSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceChildrenEducation WHERE AllowanceChildrenEducationSummaryId IN(SELECT ID FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceChildrenEducation WHERE AllowanceChildrenEducationSummaryId IN(SELECT ID FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' Runs only when no middle rows were found and the new regime is selected. Under the
            ' old regime with no rows, the summary is left untouched.
            If Not IsAnyInfoData And IsNewRegime = True Then
                ReDim Preserve strQuery(strQuery.Length)
                ' The whole received amount becomes taxable: a summary with AllowanceReceived
                ' 12000 ends with TaxableAllowance 12000 and ExemptedAllowance 0. This branch
                ' covers the case where no roll-up was added, because there were no rows to sum.
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceChildrenEducationSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
            End If

            ' The caller gets the added statements only through this return value, since ReDim
            ' Preserve rebinds the ByVal parameter to a new array.
            Return strQuery
        End Function

        ''' <summary>
        ''' Same three-level flow as the children education method, applied to the
        ''' AllowanceChildrenHostel tables and calling ChildrenHostelAllowance for each info row.
        ''' The same ordering rule, quote escaping and non-Nothing strQuery requirement apply.
        ''' </summary>
        Function UpdateAllowanceChildrenHostel(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim dtAllowanceChildrenHostelInfo As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId IN(SELECT ID FROM AllowanceChildrenHostel WHERE AllowanceChildrenHostelSummaryID IN(SELECT ID FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & ParentRefId & "'))")
            If dtAllowanceChildrenHostelInfo IsNot Nothing Then
                If dtAllowanceChildrenHostelInfo.Rows.Count > 0 Then
                    For ics As Integer = 0 To dtAllowanceChildrenHostelInfo.Rows.Count - 1 Step 1
                        ReDim Preserve strQuery(strQuery.Length)
                        ' ChildrenHostelAllowance takes the row's children type and received
                        ' amount. Its ExemptedAllowance and TaxableAllowance are written back into
                        ' that same info row by the statement below.
                        Dim HRAValuesObj As AllowancesCalculation.HRAValues = AllowancesCalculationObj.ChildrenHostelAllowance(CShort(CheckNumericValue(dtAllowanceChildrenHostelInfo.Rows(ics).Item("NumberOfChildrenTypeId"))), CheckNumericValue(dtAllowanceChildrenHostelInfo.Rows(ics).Item("AllowanceReceived")), True, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) += "UPDATE AllowanceChildrenHostelInfo SET ExemptedAllowance=" & CheckNumericValue(HRAValuesObj.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(HRAValuesObj.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) += "WHERE AllowanceChildrenHostelId IN(SELECT ID FROM AllowanceChildrenHostel WHERE AllowanceChildrenHostelSummaryID IN(SELECT ID FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & ParentRefId & "')) AND ID='" & Convert.ToString(dtAllowanceChildrenHostelInfo.Rows(ics).Item("ID")) & "'"
                    Next
                End If
            End If

            Dim IsAnyInfoData As Boolean = False
            Dim dtAllowanceChildrenHostel As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceChildrenHostel WHERE AllowanceChildrenHostelSummaryId IN(SELECT ID FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dtAllowanceChildrenHostel IsNot Nothing Then
                If dtAllowanceChildrenHostel.Rows.Count > 0 Then
                    ' As in the education method, the flag reflects middle-level hostel rows, not
                    ' info rows.
                    IsAnyInfoData = True
                    For ics As Integer = 0 To dtAllowanceChildrenHostel.Rows.Count - 1 Step 1
                        ReDim Preserve strQuery(strQuery.Length)
                        ' The per-row SUMs read the hostel info values updated by the statements
                        ' added in the first loop, so those must run before this one.
                        strQuery(strQuery.Length - 1) += "UPDATE AllowanceChildrenHostel SET ExemptedAllowance=(SELECT SUM(ExemptedAllowance) FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & Convert.ToString(dtAllowanceChildrenHostel.Rows(ics).Item("ID")) & "'), TaxableAllowance=(SELECT SUM(TaxableAllowance) FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & Convert.ToString(dtAllowanceChildrenHostel.Rows(ics).Item("ID")) & "'), UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) += "WHERE AllowanceChildrenHostelSummaryId IN(SELECT ID FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dtAllowanceChildrenHostel.Rows(ics).Item("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    ' The summary totals come from all middle hostel rows across every summary
                    ' sharing this ParentRefId, and each of those summaries receives the same
                    ' totals.
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceChildrenHostelSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceChildrenHostel WHERE AllowanceChildrenHostelSummaryId IN(SELECT ID FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceChildrenHostel WHERE AllowanceChildrenHostelSummaryId IN(SELECT ID FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' With no hostel rows under the new regime, the summary is made fully taxable with
            ' nothing exempt.
            If Not IsAnyInfoData And IsNewRegime = True Then
                ReDim Preserve strQuery(strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceChildrenHostelSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
            End If

            Return strQuery
        End Function

        ''' <summary>
        ''' Two-level variant: detail rows sit directly under AllowanceCompensatoryFieldAreaSummary,
        ''' so each detail row is recalculated and then the summary is rolled up, with no middle
        ''' level. The array grows by one statement per detail row plus one summary statement. With
        ''' no rows it grows by one statement under the new regime and is unchanged otherwise.
        ''' </summary>
        Function UpdateAllowanceCompensatoryFieldArea(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsAnyInfoData As Boolean = False
            Dim dtAllowanceCompensatoryFieldArea As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceCompensatoryFieldArea WHERE AllowanceCompensatoryFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dtAllowanceCompensatoryFieldArea IsNot Nothing Then
                If dtAllowanceCompensatoryFieldArea.Rows.Count > 0 Then
                    IsAnyInfoData = True
                    For ics As Integer = 0 To dtAllowanceCompensatoryFieldArea.Rows.Count - 1 Step 1
                        ReDim Preserve strQuery(strQuery.Length)
                        ' False is passed as the second argument, unlike the children methods.
                        ' Each row's AllowanceReceived alone, with the year and regime, feeds
                        ' CalCompensatoryFieldAreaAllowance.
                        Dim HRAValuesObj As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalCompensatoryFieldAreaAllowance(CheckNumericValue(dtAllowanceCompensatoryFieldArea.Rows(ics).Item("AllowanceReceived")), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) += "UPDATE AllowanceCompensatoryFieldArea SET ExemptedAllowance=" & CheckNumericValue(HRAValuesObj.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(HRAValuesObj.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) += "WHERE AllowanceCompensatoryFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dtAllowanceCompensatoryFieldArea.Rows(ics).Item("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    ' The summary totals are SUMs over the detail rows updated by the statements
                    ' just added, so this statement must run after them.
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceCompensatoryFieldAreaSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceCompensatoryFieldArea WHERE AllowanceCompensatoryFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceCompensatoryFieldArea WHERE AllowanceCompensatoryFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' Same new-regime fallback as the other methods when no detail rows exist.
            If Not IsAnyInfoData And IsNewRegime = True Then
                ReDim Preserve strQuery(strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceCompensatoryFieldAreaSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
            End If

            Return strQuery
        End Function

        ''' <summary>
        ''' Same flow as the field area method, but on the AllowanceCompensatoryModifiedFieldArea
        ''' tables with CalCompensatoryModifiedFieldAreaAllowance as the calculator.
        ''' </summary>
        Function UpdateAllowanceCompensatoryModifiedFieldArea(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsAnyInfoData As Boolean = False
            Dim dtAllowanceCompensatoryModifiedFieldArea As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceCompensatoryModifiedFieldArea WHERE AllowanceCompensatoryModifiedFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dtAllowanceCompensatoryModifiedFieldArea IsNot Nothing Then
                If dtAllowanceCompensatoryModifiedFieldArea.Rows.Count > 0 Then
                    IsAnyInfoData = True
                    For ics As Integer = 0 To dtAllowanceCompensatoryModifiedFieldArea.Rows.Count - 1 Step 1
                        ReDim Preserve strQuery(strQuery.Length)
                        Dim HRAValuesObj As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalCompensatoryModifiedFieldAreaAllowance(CheckNumericValue(dtAllowanceCompensatoryModifiedFieldArea.Rows(ics).Item("AllowanceReceived")), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) += "UPDATE AllowanceCompensatoryModifiedFieldArea SET ExemptedAllowance=" & CheckNumericValue(HRAValuesObj.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(HRAValuesObj.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) += "WHERE AllowanceCompensatoryModifiedFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dtAllowanceCompensatoryModifiedFieldArea.Rows(ics).Item("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    ' Totals across all detail rows of every summary with this ParentRefId go into
                    ' each of those summaries.
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceCompensatoryModifiedFieldAreaSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceCompensatoryModifiedFieldArea WHERE AllowanceCompensatoryModifiedFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceCompensatoryModifiedFieldArea WHERE AllowanceCompensatoryModifiedFieldAreaSummaryId IN(SELECT ID FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            If Not IsAnyInfoData And IsNewRegime = True Then
                ReDim Preserve strQuery(strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceCompensatoryModifiedFieldAreaSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
            End If

            Return strQuery
        End Function

        ''' <summary>
        ''' Same two-level recalculation for AllowanceCounterInsurgency rows, calling
        ''' CalCounterInsurgencyAllowance for each row.
        ''' </summary>
        Function UpdateAllowanceCounterInsurgency(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsAnyInfoData As Boolean = False
            Dim dtAllowanceCounterInsurgency As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceCounterInsurgency WHERE AllowanceCounterInsurgencySummaryId IN(SELECT ID FROM AllowanceCounterInsurgencySummary WHERE ParentRefId='" & ParentRefId & "')")
            If dtAllowanceCounterInsurgency IsNot Nothing Then
                If dtAllowanceCounterInsurgency.Rows.Count > 0 Then
                    IsAnyInfoData = True
                    For ics As Integer = 0 To dtAllowanceCounterInsurgency.Rows.Count - 1 Step 1
                        ReDim Preserve strQuery(strQuery.Length)
                        Dim HRAValuesObj As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalCounterInsurgencyAllowance(CheckNumericValue(dtAllowanceCounterInsurgency.Rows(ics).Item("AllowanceReceived")), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) += "UPDATE AllowanceCounterInsurgency SET ExemptedAllowance=" & CheckNumericValue(HRAValuesObj.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(HRAValuesObj.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        ' Matching on both summary membership and ID keeps the update from
                        ' touching a row with the same ID under a different parent.
                        strQuery(strQuery.Length - 1) += "WHERE AllowanceCounterInsurgencySummaryId IN(SELECT ID FROM AllowanceCounterInsurgencySummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dtAllowanceCounterInsurgency.Rows(ics).Item("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceCounterInsurgencySummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceCounterInsurgency WHERE AllowanceCounterInsurgencySummaryId IN(SELECT ID FROM AllowanceCounterInsurgencySummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceCounterInsurgency WHERE AllowanceCounterInsurgencySummaryId IN(SELECT ID FROM AllowanceCounterInsurgencySummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            ' Under the old regime, finding no counter insurgency rows adds nothing, and the
            ' returned array equals the incoming one.
            If Not IsAnyInfoData And IsNewRegime = True Then
                ReDim Preserve strQuery(strQuery.Length)
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceCounterInsurgencySummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
            End If

            Return strQuery
        End Function

        ''' <summary>
        ''' Same two-level recalculation for AllowanceUnderGround rows, calling
        ''' CalUndergroundAllowance for each row.
        ''' </summary>
        Function UpdateAllowanceUnderGround(ParentRefId As String, gCurrentFinyear As Integer, UserID As String, IsNewRegime As Boolean, strQuery() As String) As String()
            ParentRefId = Replace(ParentRefId, "'", "''")
            UserID = Replace(UserID, "'", "''")
            Dim IsAnyInfoData As Boolean = False
            Dim dtAllowanceUnderGround As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceUnderGround WHERE AllowanceUnderGroundSummaryId IN(SELECT ID FROM AllowanceUnderGroundSummary WHERE ParentRefId='" & ParentRefId & "')")
            If dtAllowanceUnderGround IsNot Nothing Then
                If dtAllowanceUnderGround.Rows.Count > 0 Then
                    IsAnyInfoData = True
                    For ics As Integer = 0 To dtAllowanceUnderGround.Rows.Count - 1 Step 1
                        ReDim Preserve strQuery(strQuery.Length)
                        ' Each row is calculated on its own. For example, three rows yield three
                        ' UPDATE statements before the summary roll-up, growing strQuery by four.
                        Dim HRAValuesObj As AllowancesCalculation.HRAValues = AllowancesCalculationObj.CalUndergroundAllowance(CheckNumericValue(dtAllowanceUnderGround.Rows(ics).Item("AllowanceReceived")), False, gCurrentFinyear, IsNewRegime)
                        strQuery(strQuery.Length - 1) += "UPDATE AllowanceUnderGround SET ExemptedAllowance=" & CheckNumericValue(HRAValuesObj.ExemptedAllowance) & ", TaxableAllowance=" & CheckNumericValue(HRAValuesObj.TaxableAllowance) & ", UpdatedBy='" & UserID & "', UpdatedDate=GETDATE() "
                        strQuery(strQuery.Length - 1) += "WHERE AllowanceUnderGroundSummaryId IN(SELECT ID FROM AllowanceUnderGroundSummary WHERE ParentRefId='" & ParentRefId & "') AND ID='" & Convert.ToString(dtAllowanceUnderGround.Rows(ics).Item("ID")) & "'"
                    Next
                    ReDim Preserve strQuery(strQuery.Length)
                    strQuery(strQuery.Length - 1) = "UPDATE AllowanceUnderGroundSummary SET TaxableAllowance=(SELECT SUM(TaxableAllowance) TaxableAllowance FROM AllowanceUnderGround WHERE AllowanceUnderGroundSummaryId IN(SELECT ID FROM AllowanceUnderGroundSummary WHERE ParentRefId='" & ParentRefId & "')), ExemptedAllowance=(SELECT SUM(ExemptedAllowance) ExemptedAllowance FROM AllowanceUnderGround WHERE AllowanceUnderGroundSummaryId IN(SELECT ID FROM AllowanceUnderGroundSummary WHERE ParentRefId='" & ParentRefId & "')) WHERE ParentRefId='" & ParentRefId & "'"
                End If
            End If

            If Not IsAnyInfoData And IsNewRegime = True Then
                ReDim Preserve strQuery(strQuery.Length)
                ' Example: under the new regime with no underground rows and AllowanceReceived 0,
                ' the summary gets TaxableAllowance 0 and ExemptedAllowance 0.
                strQuery(strQuery.Length - 1) = "UPDATE AllowanceUnderGroundSummary SET TaxableAllowance=AllowanceReceived, ExemptedAllowance=0 WHERE ParentRefId='" & ParentRefId & "'"
            End If

            ' The returned array keeps the incoming statements unchanged at the front, followed by
            ' the statements added here in the order they must run.
            Return strQuery
        End Function

    End Class

End Class
