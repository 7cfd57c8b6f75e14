' Builds the inputs for a bulk PAN verification dialog from the database and shows it, repeating
' the whole cycle while a shared error flag on the dialog class stays set. Challans are loaded for
' the selected organisation, financial year, form and quarter. Each challan is ranked by how many
' distinct tax-amount/PAN pairs its deductee transactions have. The top-ranked challan that has
' any pairs supplies up to three pairs for the dialog. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data
Imports Newtonsoft.Json 'JsonSerializerSettings, JsonConvert
Imports Newtonsoft.Json.Serialization 'CamelCasePropertyNamesContract
Imports DataAccessLayer.ClsDLDataManager
Imports System.IO.Compression
Imports Telerik.WinControls.UI


Partial Public Class FrmTracesAccount

#Region "Bulk Pan Varification"
    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal in the queries
    ''' built below; for example O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Gathers challan details and up to three PAN/amount pairs, copies them and the login details
    ''' from this form onto the dialog, then shows it modally.
    ''' </summary>
    Private Sub ShowBulkPanVerificationForm()
        ' One instance is reused by every pass of the Do loop, so a property set in one pass keeps
        ' its value until a later pass overwrites it.
        Dim FrmBulkPan As New FrmTracesNewSelenium
        Dim dtChallan As DataTable = Nothing

        Dim PanFound As Boolean = False
        ' The first four characters are read as the starting year; a year of 2013 or later
        ' switches every query below to the tables with the 2013 suffix.
        iFinYear = Me.CmbFinYear.Text

        ' Each pass re-queries the database and refills the dialog, so data changed while the
        ' dialog was open is picked up before it is shown again.
        Do
            ' If any matching challan has challan_status_indic = 1, only those challans are
            ' loaded; otherwise every challan for the organisation, year, form and quarter is
            ' used. The quarter text "Q3" becomes 3 through Replace and Val.
            If Val(GetScalarValue("Select Count(ChallanID) From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & SqlText(tOrgID) & "' AND FinYear = " & Val(Me.CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & SqlText(Me.CmbForm.Text) & "' AND Ch_Qtr = " & Val(Replace(Me.CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1")) > 0 Then
                'For Challan key
                dtChallan = getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & SqlText(tOrgID) & "' AND FinYear = " & Val(Me.CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & SqlText(Me.CmbForm.Text) & "' AND Ch_Qtr = " & Val(Replace(Me.CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1", True)
            Else
                'For Challan Allocation
                dtChallan = getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & SqlText(tOrgID) & "' AND FinYear = " & Val(Me.CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & SqlText(Me.CmbForm.Text) & "' AND Ch_Qtr = " & Val(Replace(Me.CmbQtr.Text, "Q", "")), True)
            End If
            ' The new column lands at ordinal 5, after the five selected columns, which is why the
            ' rows are later indexed with (5).
            dtChallan.Columns.Add("DistCountDD", Type.GetType("System.Int64"))
            'fetching the Distinct Transaction count from the Challan tables
            For rowCount As Integer = 0 To dtChallan.Rows.Count - 1
                Dim distCountTra As Integer = 0
                ' Counts the distinct (TotalTaxDeposited, Pan) pairs for this challan; the later
                ' detail query returns the same pairs, so this count matches its row count.
                distCountTra = Val(GetScalarValue("Select Count(*) As Count_Ded_Dis From (Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(Me.CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & SqlText(tOrgID) & "' AND A.ChallanID = '" & SqlText(dtChallan.Rows(rowCount)(0).ToString()) & "') As T"))
                dtChallan.Rows(rowCount)(5) = distCountTra
            Next
            ' Commits the filled counts before the view is built over the table.
            dtChallan.AcceptChanges()
            Dim dv As DataView = New DataView(dtChallan)
            Try
                ' Descending order puts the challan with the most distinct pairs first; if sorting
                ' throws, the error is swallowed and the query order is kept.
                dv.Sort = "DistCountDD DESC"
            Catch ex As Exception

            End Try

            PanFound = False
            Dim dtDisTrAmt As DataTable = Nothing
            Dim AmtCount As Integer = 0
            ' Challan fields are overwritten for each row visited, so if no challan has a pair,
            ' the dialog ends up with the last challan's details and no PAN set in this pass.
            For Each dr1 As DataRowView In dv
                If dv.Count > 0 Then
                    FrmBulkPan.ChallanNo = dr1(1).ToString
                    ' The date is shown as day-month abbreviation-year, and the amount has two
                    ' decimals with no digit grouping; for example 12345.5 becomes "12345.50".
                    FrmBulkPan.ChallanDate = Format(DateValue(dr1(3)), "dd-MMM-yyyy")
                    FrmBulkPan.BsrCode = dr1(2).ToString
                    FrmBulkPan.TdsAmt = FormatNumber(Val(dr1(4).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)

                End If
                AmtCount = 0
                ' Chooses how many PAN slots to fill from the distinct-pair count: 3 or more fills
                ' all three, 2 fills two and blanks the third, and 1 fills the first and blanks
                ' the rest. For example, a count of 5 uses only the first three rows returned.
                If dr1(5) >= 3 Then
                    PanFound = True
                    dtDisTrAmt = New DataTable
                    dtDisTrAmt = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(Me.CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & SqlText(tOrgID) & "' AND ChallanID = '" & SqlText(dr1(0).ToString) & "'", True)
                    If dtDisTrAmt.Rows.Count > 0 Then
                        For Each dr2 As DataRow In dtDisTrAmt.Rows
                            ' AmtCount is the next free slot; once three slots are filled, Case
                            ' Else leaves the loop.
                            Select Case AmtCount
                                Case 0
                                    AmtCount = AmtCount + 1
                                    FrmBulkPan.Pan1 = dr2(1).ToString
                                    FrmBulkPan.Amt1 = FormatNumber(Val(dr2(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                Case 1
                                    AmtCount = AmtCount + 1
                                    FrmBulkPan.Pan2 = dr2(1).ToString
                                    FrmBulkPan.Amt2 = FormatNumber(Val(dr2(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                Case 2
                                    AmtCount = AmtCount + 1
                                    FrmBulkPan.Pan3 = dr2(1).ToString
                                    FrmBulkPan.Amt3 = FormatNumber(Val(dr2(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                Case Else
                                    Exit For
                            End Select
                        Next
                        dtDisTrAmt = Nothing
                    End If
                ElseIf dr1(5) >= 2 Then
                    PanFound = True
                    dtDisTrAmt = New DataTable
                    dtDisTrAmt = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(Me.CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & SqlText(tOrgID) & "' AND ChallanID = '" & SqlText(dr1(0).ToString) & "'", True)
                    If dtDisTrAmt.Rows.Count > 0 Then
                        For Each dr2 As DataRow In dtDisTrAmt.Rows
                            Select Case AmtCount
                                Case 0
                                    AmtCount = AmtCount + 1
                                    FrmBulkPan.Pan1 = dr2(1).ToString
                                    FrmBulkPan.Amt1 = FormatNumber(Val(dr2(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                Case 1
                                    AmtCount = AmtCount + 1
                                    FrmBulkPan.Pan2 = dr2(1).ToString
                                    FrmBulkPan.Amt2 = FormatNumber(Val(dr2(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                    ' With only two pairs, the third slot is blanked so a value
                                    ' left over from an earlier pass does not show.
                                    FrmBulkPan.Pan3 = ""
                                    FrmBulkPan.Amt3 = ""
                                Case Else
                                    Exit For
                            End Select
                        Next
                        dtDisTrAmt = Nothing
                    End If
                ElseIf dr1(5) >= 1 Then
                    PanFound = True
                    dtDisTrAmt = New DataTable
                    dtDisTrAmt = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(Me.CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & SqlText(tOrgID) & "' AND ChallanID = '" & SqlText(dr1(0).ToString) & "'", True)
                    If dtDisTrAmt.Rows.Count > 0 Then
                        For Each dr2 As DataRow In dtDisTrAmt.Rows
                            Select Case AmtCount
                                Case 0
                                    AmtCount = AmtCount + 1
                                    FrmBulkPan.Pan1 = dr2(1).ToString
                                    FrmBulkPan.Amt1 = FormatNumber(Val(dr2(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                    ' With a single pair, slots two and three are cleared for the
                                    ' same reason.
                                    FrmBulkPan.Pan2 = ""
                                    FrmBulkPan.Amt2 = ""
                                    FrmBulkPan.Pan3 = ""
                                    FrmBulkPan.Amt3 = ""
                                Case Else
                                    Exit For
                            End Select
                        Next
                        dtDisTrAmt = Nothing
                    End If
                End If
                ' Stops at the first challan with at least one pair; when the sort succeeded, this
                ' is the challan with the highest count.
                If PanFound Then : Exit For : End If
            Next
            dtChallan = Nothing

            FrmBulkPan.tOrgidP = tOrgID.ToString
            ' Converts the zero-based combo index into a one-based request type, so the first
            ' entry becomes 1.
            FrmBulkPan.ReqType = Me.CmbRequest.SelectedIndex + 1
            FrmBulkPan.FinYear = Me.CmbFinYear.Text
            FrmBulkPan.Qtr = Me.CmbQtr.Text
            FrmBulkPan.FormType = Me.CmbForm.Text
            FrmBulkPan.TanNo = TanNo
            FrmBulkPan.UserID = Me.txtUid.Text
            FrmBulkPan.Pwd = Me.txtPwd.Text
            FrmBulkPan.PrnNo = Me.txtPRN.Text
            FrmBulkPan.ProcessFor = "Bulk Pan Varification"
            ' The dialog is modal and owned by this form; after it closes, the shared
            ' IsFormShownError flag decides whether the whole query-and-show cycle runs again.
            FrmBulkPan.ShowDialog(Me)
        Loop While FrmTracesNewSelenium.IsFormShownError
        ' Disposed only once, after the loop ends, because the same instance serves every pass.
        FrmBulkPan.Dispose()

        ' Returns focus to this form after the dialog closes.
        Me.BringToFront()
        Me.Activate()
    End Sub
#End Region


End Class
