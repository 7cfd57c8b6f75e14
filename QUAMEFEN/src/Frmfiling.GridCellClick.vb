' Handles clicks on a summary grid whose cells carry category tags, and shows a detail table for
' the clicked category in a shared HTML dialog. Each branch starts from a table the form already
' holds (dedPANdetails, dtLatePayment, Dt1review, dtOverBookedChallan or dtShortDeduction), so
' these must be filled before the user clicks. The branch copies and filters that table, then adds
' ID columns read from DeducteeMaster, DeducteeTransactions2013 and HeadEntryTaxDeposit2013. Those
' reads are scoped by the current organisation, quarter, financial year and form code. The table
' is then trimmed, turned into HTML by ConvertDatatableToHtmlTable and shown in Dialog1, so each
' click replaces the dialog's title and content. SqlText escapes values spliced into the SQL
' strings, and Option Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports QUAMEFEN.modCommon
Imports QUAMEFEN.ClsDeducteeDetailslist
Imports Telerik.WinControls.UI
Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' A Tag that matches none of the branches does nothing. Each branch runs the same steps in
    ''' order: filter a copy, add ID columns, fill them from the database, trim columns, render
    ''' HTML, dispose the table, then show Dialog1. Any exception lands in the outer Catch and is
    ''' dropped. That covers a cell with no Tag, a header row index or a failed query, and in each
    ''' case the user sees no dialog and no message.
    ''' </summary>
    Private Sub DGV_CellClick(sender As Object, e As GridViewCellEventArgs) Handles DGV.CellClick
        Try
            ' The Tag is lowercased so it matches the lowercase literals below. A cell whose Tag
            ' is Nothing throws here and ends the handler silently.
            Dim tag As String = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString().ToLower()


            If tag = "validpans" Then

                Dim dtvalidpan As New DataTable
                Try
                    ' Copy followed by Clear gives a table with dedPANdetails' columns and no
                    ' rows. If Select matches nothing, CopyToDataTable throws and the Catch
                    ' swallows it. dtvalidpan then keeps this empty copy, so the column work below
                    ' still finds its columns and the dialog shows an empty table.
                    dtvalidpan = dedPANdetails.Copy
                    dtvalidpan.Clear()
                    ' Keeps rows whose PanStatus is not the does-not-exist message and whose PAN
                    ' is not the PANNOTAVBL placeholder.
                    dtvalidpan = dedPANdetails.Select("PanStatus <>'PAN does not exist.' and Pan<>'PANNOTAVBL' ").CopyToDataTable()

                Catch ex As Exception

                End Try

                ' DeducteeID is added after filtering, so it exists on whichever table reaches
                ' this point: the filtered one or the empty fallback.
                dtvalidpan.Columns.Add("DeducteeID", Type.GetType("System.String"))


                For Each dr As DataRow In dtvalidpan.Rows

                    ' One query per row finds the DeducteeMaster entry for the current
                    ' organisation with the same PAN and a FirstName equal to "Name of the
                    ' Deductee". A deductee stored with a different name gets no ID. SqlText
                    ' doubles apostrophes so a name containing one stays inside its literal.
                    dr("DeducteeID") = GetScalarValue("Select DeducteeID from DeducteeMaster where OrgId='" & My.Settings.gCurrentOrgID & "' AND PAN='" & SqlText(dr("PAN")) & "' AND FirstName='" & SqlText(dr("Name of the Deductee")) & "'")


                Next


                Dim removeList() As String = {"PANStatus", "Serial No", "TransactionId", "Deductee Code", "Address1", "Address2", "Address3", "Address4", "Address5", "State", "Pincode", "Date of Payment/Credit", "Amount Paid/Credited", "TDS(Income Tax)", "SurchargeAmtUser", "Education Cess and SHEC", "Total Tax Deducted", "Total Tax Deposited", "Date of Deduction", "Reason for nondeduction/lower deduction", "Section Code", "challan_status_indic", "Rowno", "Reliefreturn", "PANStatus", "Challan_Duedate", "Month_Diff_Deposit", "Month_Diff_Deduction", "Flaglatepayment", "latedeposit_amt", "lateDeduction_amt", "orignal_taxrate", "User_taxrate", "FlagShortdedcution"}
                ' RemoveExtraColumns returns a table that replaces dtvalidpan, so the lines below
                ' must use the returned reference.
                dtvalidpan = RemoveExtraColumns(dtvalidpan, removeList)

                Dialog1.title = "Valid PAN"
                ' DocumentText receives the finished HTML string, which is why the table can be
                ' disposed on the next line.
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtvalidpan, "PAN", "DeducteeID")
                dtvalidpan.Dispose()
                ' Sizable, minimisable and not TopMost, then opened with Show, which returns at
                ' once so the grid stays usable. BringToFront raises the dialog if it was already
                ' open behind the form.
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()
            ElseIf tag = "invalidpan" Then
                Dim dtinvalidpan As New DataTable
                Try
                    dtinvalidpan = dedPANdetails.Copy
                    dtinvalidpan.Clear()
                    ' Matches only the three placeholder PAN values as whole strings; rows with a
                    ' real PAN are left out.
                    dtinvalidpan = dedPANdetails.Select("PAN ='PANNOTAVBL' or PAN ='PANAPPLIED' or PAN ='PANINVALID'").CopyToDataTable

                Catch ex As Exception

                End Try

                dtinvalidpan.Columns.Add("DeducteeID", Type.GetType("System.String"))


                For Each dr As DataRow In dtinvalidpan.Rows

                    ' Same per-row lookup as the valid PAN branch, keyed on PAN and "Name of the
                    ' Deductee".
                    dr("DeducteeID") = GetScalarValue("Select DeducteeID from DeducteeMaster where OrgId='" & My.Settings.gCurrentOrgID & "' AND PAN='" & SqlText(dr("PAN")) & "' AND FirstName='" & SqlText(dr("Name of the Deductee")) & "'")


                Next


                Dim removeList() As String = {"PANStatus", "Serial No", "TransactionId", "Deductee Code", "Address1", "Address2", "Address3", "Address4", "Address5", "State", "Pincode", "Date of Payment/Credit", "Amount Paid/Credited", "TDS(Income Tax)", "SurchargeAmtUser", "Education Cess and SHEC", "Total Tax Deducted", "Total Tax Deposited", "Date of Deduction", "Reason for nondeduction/lower deduction", "Section Code", "challan_status_indic", "Rowno", "Reliefreturn", "PANStatus", "Challan_Duedate", "Month_Diff_Deposit", "Month_Diff_Deduction", "Flaglatepayment", "latedeposit_amt", "lateDeduction_amt", "orignal_taxrate", "User_taxrate", "FlagShortdedcution"}
                dtinvalidpan = RemoveExtraColumns(dtinvalidpan, removeList)


                Dialog1.title = "Invalid PAN"
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtinvalidpan, "PAN", "DeducteeID")
                dtinvalidpan.Dispose()
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()
            ElseIf tag = "latedepositamount" Then
                Dim dtdepositedlate As New DataTable
                Try
                    dtdepositedlate = dtLatePayment.Copy
                    dtdepositedlate.Clear()
                    ' LIKE '%Deposit%' keeps rows whose Reasons text contains Deposit anywhere. A
                    ' reason naming both deposit and deduction therefore appears in this list and
                    ' in the late-deduction list.
                    dtdepositedlate = dtLatePayment.Select("Reasons like '%Deposit%'").CopyToDataTable

                Catch ex As Exception

                End Try

                ' A clicked cell showing 0 empties the table, so the dialog opens with column
                ' headers only even if dtLatePayment had matching rows.
                If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0" Then
                    dtdepositedlate.Clear()
                End If

                ' The three ID columns start as DBNull and stay that way for rows that no lookup
                ' below matches.
                dtdepositedlate.Columns.Add("Transactionid", Type.GetType("System.String"))
                dtdepositedlate.Columns.Add("DeducteeID", Type.GetType("System.String"))
                dtdepositedlate.Columns.Add("ChallanID", Type.GetType("System.String"))

                ' Two bulk reads fill these dictionaries once, and each row is then matched in
                ' memory instead of running queries per row. Keys are parts joined with "|" and
                ' compared exactly and case-sensitively, because Option Compare Text does not
                ' apply to Dictionary keys.
                Dim deducteeLookup As New Dictionary(Of String, String)
                Dim challanLookup As New Dictionary(Of String, String)
                Dim challanIdLookup As New Dictionary(Of String, String)

                ' Load deductee info
                Dim deducteeQuery As String = "SELECT DeducteeID, PAN, FirstName FROM DeducteeMaster WHERE OrgId='" & My.Settings.gCurrentOrgID & "'"
                ' deducteeLookup maps "PAN|FirstName" to DeducteeID for the current organisation.
                ' If two master rows share both values, the later row read overwrites the earlier
                ' one.
                Using dt As DataTable = getTable(deducteeQuery, True, False)
                    For Each r As DataRow In dt.Rows
                        Dim key = $"{r("PAN")}|{r("FirstName")}"
                        deducteeLookup(key) = r("DeducteeID").ToString()
                    Next
                End Using

                ' Load transaction & challan info
                Dim transQuery As String = "SELECT DISTINCT DT.Transactionid, DT.Challanid, DT.DeducteeID, HE.ChSrno FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT ON DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE ON HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "'"

                ' The key is "ChSrno|DeducteeID". Challan serial 3 for deductee 15 gives "3|15",
                ' which maps to that pair's Transactionid in one dictionary and Challanid in the
                ' other. When one pair has several transactions, the last row read wins.
                Using dt As DataTable = getTable(transQuery, True, False)
                    For Each r As DataRow In dt.Rows
                        Dim key = $"{r("ChSrno")}|{r("DeducteeID")}"
                        challanLookup(key) = r("Transactionid").ToString()
                        challanIdLookup(key) = r("Challanid").ToString()
                    Next
                End Using

                ' Now loop through dtdepositedlate once
                For Each r As DataRow In dtdepositedlate.Rows
                    ' The row's PAN and "Deductee Name" build the same key shape as
                    ' deducteeLookup, so "Deductee Name" must hold exactly what DeducteeMaster
                    ' stores as FirstName.
                    Dim deducteeKey = $"{r("PAN")}|{r("Deductee Name")}"
                    If deducteeLookup.ContainsKey(deducteeKey) Then
                        r("DeducteeID") = deducteeLookup(deducteeKey)

                        ' The second lookup runs only after a DeducteeID is found, because that ID
                        ' is half of its key. ChallanNo must equal ChSrno as text, for example
                        ' "3", for the pair to match.
                        Dim transKey = $"{r("ChallanNo")}|{r("DeducteeID")}"
                        If challanLookup.ContainsKey(transKey) Then
                            r("Transactionid") = challanLookup(transKey)
                            r("ChallanID") = challanIdLookup(transKey)
                        End If
                    End If
                Next


                Dialog1.title = "Late Deposit Amounts"
                ' The third argument joins the names of the three ID columns filled above,
                ' separated by colons.
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtdepositedlate, "ChallanNo", "Transactionid:DeducteeID:ChallanID")
                dtdepositedlate.Dispose()
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()
            ElseIf tag = "latedeductionamount" Then

                Dim dtdeductedlate As New DataTable
                Try
                    dtdeductedlate = dtLatePayment.Copy
                    dtdeductedlate.Clear()
                    ' If no Reasons value contains Deduction, the empty copy from the Copy and
                    ' Clear steps is used, as in the deposit branch.
                    dtdeductedlate = dtLatePayment.Select("Reasons like '%Deduction%'").CopyToDataTable

                Catch ex As Exception

                End Try
                ' A 0 in the clicked cell empties the list, as in the deposit branch.
                If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0" Then
                    dtdeductedlate.Clear()
                End If

                dtdeductedlate.Columns.Add("Transactionid", Type.GetType("System.String"))
                dtdeductedlate.Columns.Add("DeducteeID", Type.GetType("System.String"))
                dtdeductedlate.Columns.Add("ChallanID", Type.GetType("System.String"))


                For Each dra As DataRow In dtdeductedlate.Rows

                    ' DeducteeID must be written first because the next two queries filter on it.
                    ' When it holds DBNull, SqlText turns it into an empty string, and those
                    ' queries then filter on DeducteeID ''.
                    dra("DeducteeID") = GetScalarValue("Select DeducteeID from DeducteeMaster where OrgId='" & My.Settings.gCurrentOrgID & "' AND PAN='" & SqlText(dra("PAN")) & "' AND FirstName='" & SqlText(dra("Deductee Name")) & "'")
                    ' Transactionid and ChallanID come from two separate queries with identical
                    ' joins and filters. This is the per-row form of the dictionary matching in
                    ' the deposit branch and costs three round trips per row.
                    dra("Transactionid") = GetScalarValue("SELECT DISTINCT DT.Transactionid FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT on DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE on HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND HE.ChSrno='" & SqlText(dra("ChallanNo")) & "' AND DT.DeducteeID='" & SqlText(dra("DeducteeID")) & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "'")
                    dra("ChallanID") = GetScalarValue("SELECT DISTINCT DT.Challanid FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT on DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE on HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND HE.ChSrno='" & SqlText(dra("ChallanNo")) & "' AND DT.DeducteeID='" & SqlText(dra("DeducteeID")) & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "'")
                Next

                Dialog1.title = "Late Deduction Amounts"
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtdeductedlate, "ChallanNo", "Transactionid:DeducteeID:ChallanID")
                dtdeductedlate.Dispose()
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()

            ElseIf tag = "totaldeductions" Then
                Dim dttotalded As New DataTable
                Try
                    ' There is no filter here: the whole late-payment table is shown, with deposit
                    ' and deduction reasons together. Without a Clear beforehand, a failed Copy
                    ' leaves the column-less New DataTable.
                    dttotalded = dtLatePayment.Copy
                Catch ex As Exception

                End Try

                ' A 0 in the clicked cell empties the list before the lookups, so no queries run.
                If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0" Then
                    dttotalded.Clear()
                End If

                dttotalded.Columns.Add("Transactionid", Type.GetType("System.String"))
                dttotalded.Columns.Add("DeducteeID", Type.GetType("System.String"))
                dttotalded.Columns.Add("ChallanID", Type.GetType("System.String"))


                For Each dr As DataRow In dttotalded.Rows

                    ' Same three-step lookup as the late-deduction branch, with DeducteeID filled
                    ' before the two queries that use it.
                    dr("DeducteeID") = GetScalarValue("Select DeducteeID from DeducteeMaster where OrgId='" & My.Settings.gCurrentOrgID & "' AND PAN='" & SqlText(dr("PAN")) & "' AND FirstName='" & SqlText(dr("Deductee Name")) & "'")
                    dr("Transactionid") = GetScalarValue("SELECT DISTINCT DT.Transactionid FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT on DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE on HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND HE.ChSrno='" & SqlText(dr("ChallanNo")) & "' AND DT.DeducteeID='" & SqlText(dr("DeducteeID")) & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "'")
                    dr("ChallanID") = GetScalarValue("SELECT DISTINCT DT.Challanid FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT on DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE on HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND HE.ChSrno='" & SqlText(dr("ChallanNo")) & "' AND DT.DeducteeID='" & SqlText(dr("DeducteeID")) & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "'")

                Next

                Dialog1.title = "Total Deduction Amounts"
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dttotalded, "ChallanNo", "Transactionid:DeducteeID:ChallanID")
                dttotalded.Dispose()
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()
            ElseIf tag = "matchedchallan" Then

                Dim dtmatchedchallandetails As New DataTable

                Try
                    dtmatchedchallandetails = Dt1review.Copy
                    dtmatchedchallandetails.Clear()
                    ' challan_status_indic '1' selects the matched challans from Dt1review. If
                    ' none match, the empty copy from the lines above is used.
                    dtmatchedchallandetails = Dt1review.Select("challan_status_indic='1'").CopyToDataTable
                Catch ex As Exception

                End Try
                ' "Challan No" is placed at ordinal 1, the second column, so it sits beside the
                ' first column in the rendered table rather than at the end.
                Dim column As DataColumn = dtmatchedchallandetails.Columns.Add("Challan No", Type.GetType("System.String"))
                column.SetOrdinal(1)

                For Each dr As DataRow In dtmatchedchallandetails.Rows
                    ' One query per row reads ChallanNo from HeadEntryTaxDeposit2013, filtered
                    ' only by Challanid.
                    dr("Challan No") = GetScalarValue("SELECT ChallanNo FROM HeadEntryTaxDeposit2013 WHERE Challanid='" & SqlText(dr("Challanid")) & "'")
                Next

                ' challan_status_indic is dropped after filtering, since every row left has the
                ' same value.
                Dim removechallanList() As String = {"SectionCode", "challan_status_indic", "Challan_matched"}
                dtmatchedchallandetails = RemoveExtraColumns(dtmatchedchallandetails, removechallanList)


                Dialog1.title = "Matched Challans"
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtmatchedchallandetails, "Challan No", "Challanid")
                dtmatchedchallandetails.Dispose()
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()
            ElseIf tag = "unmatchedchallan" Then
                Dim dtunmatchedchallandetails As New DataTable
                Try
                    dtunmatchedchallandetails = Dt1review.Copy
                    dtunmatchedchallandetails.Clear()
                    ' '0' selects the unmatched challans. A row with any other value appears in
                    ' neither this list nor the matched list.
                    dtunmatchedchallandetails = Dt1review.Select("challan_status_indic='0'").CopyToDataTable

                Catch ex As Exception

                End Try

                Dim column As DataColumn = dtunmatchedchallandetails.Columns.Add("Challan No", Type.GetType("System.String"))
                column.SetOrdinal(1)
                For Each dr As DataRow In dtunmatchedchallandetails.Rows
                    dr("Challan No") = GetScalarValue("SELECT ChallanNo FROM HeadEntryTaxDeposit2013 WHERE Challanid='" & SqlText(dr("Challanid")) & "'")
                Next
                Dim removechallanList() As String = {"SectionCode", "challan_status_indic", "Challan_matched"}
                dtunmatchedchallandetails = RemoveExtraColumns(dtunmatchedchallandetails, removechallanList)

                Dialog1.title = "Unmatched Challans"
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtunmatchedchallandetails, "Challan No", "Challanid")
                dtunmatchedchallandetails.Dispose()
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()
            ElseIf tag = "overbookedchallans" Then
                Dim dtoverbookedlist As New DataTable
                Try

                    ' Clear on the freshly created table has no rows to remove. The Copy that
                    ' follows brings all of Dt1review with its schema.
                    dtoverbookedlist.Clear()
                    dtoverbookedlist = Dt1review.Copy
                    ' The loop walks backward because each deleted row is removed at once by
                    ' AcceptChanges, shifting later rows down. With rows 0 to 4, deleting row 3
                    ' moves old row 4 to index 3, which has already been checked. The next visit,
                    ' index 2, is unaffected.
                    For radOvercnt = dtoverbookedlist.Rows.Count - 1 To 0 Step -1
                        Dim isOverbooked As Boolean = False
                        ' A linear search of dtOverBookedChallan compares ChallanID as strings,
                        ' and Exit For stops at the first hit. Cost grows as Dt1review rows times
                        ' overbooked challans.
                        For rowcounts = 0 To dtOverBookedChallan.Rows.Count - 1
                            If dtoverbookedlist.Rows(radOvercnt).Item("challanid").ToString = dtOverBookedChallan.Rows(rowcounts).Item("ChallanID").ToString Then
                                isOverbooked = True
                                Exit For
                            End If
                        Next
                        If Not isOverbooked Then
                            dtoverbookedlist.Rows(radOvercnt).Delete()
                            dtoverbookedlist.AcceptChanges()
                        End If
                    Next

                    ' This check sits inside the Try. An exception in this block leaves the table
                    ' as far as the loop had got, and that table is still rendered below.
                    If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0" Then
                        dtoverbookedlist.Clear()
                    End If
                Catch ex As Exception

                End Try
                ' The same "Challan No" column and lookup as the matched and unmatched branches.
                Dim column As DataColumn = dtoverbookedlist.Columns.Add("Challan No", Type.GetType("System.String"))
                column.SetOrdinal(1)

                For Each dr As DataRow In dtoverbookedlist.Rows
                    dr("Challan No") = GetScalarValue("SELECT ChallanNo FROM HeadEntryTaxDeposit2013 WHERE Challanid='" & SqlText(dr("Challanid")) & "'")

                Next
                Dim removechallanList() As String = {"SectionCode", "challan_status_indic", "Challan_matched"}
                dtoverbookedlist = RemoveExtraColumns(dtoverbookedlist, removechallanList)

                Dialog1.title = "Overbooked Challans"
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtoverbookedlist, "Challan No", "Challanid")
                dtoverbookedlist.Dispose()
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()
            ElseIf tag = "shortdeduction" Then

                Dim dtshortduction As New DataTable
                Try
                    ' All of dtShortDeduction is copied without a filter. A failed Copy leaves a
                    ' table with no columns, so the loop below has no rows.
                    dtshortduction = dtShortDeduction.Copy
                Catch ex As Exception

                End Try


                dtshortduction.Columns.Add("Transactionid", Type.GetType("System.String"))
                dtshortduction.Columns.Add("DeducteeID", Type.GetType("System.String"))
                dtshortduction.Columns.Add("ChallanID", Type.GetType("System.String"))

                For Each dr As DataRow In dtshortduction.Rows


                    ' This Transactionid query finds the row by challan serial plus DeducteeCode
                    ' taken from "Deductee Serial No", not by DeducteeID. It does not depend on
                    ' the DeducteeID lookup that follows.
                    dr("Transactionid") = GetScalarValue("SELECT DISTINCT DT.Transactionid FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT on DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE on HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND HE.ChSrno='" & SqlText(dr("ChallanNo")) & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "' AND DeducteeCode='" & SqlText(dr("Deductee Serial No")) & "'")
                    dr("DeducteeID") = GetScalarValue("Select DeducteeID from DeducteeMaster where OrgId='" & My.Settings.gCurrentOrgID & "' AND PAN='" & SqlText(dr("PAN")) & "' AND FirstName='" & SqlText(dr("Deductee Name")) & "'")
                    ' ChallanID is found through the Transactionid written two lines above, so
                    ' these two steps must stay in this order.
                    dr("ChallanID") = GetScalarValue("SELECT DISTINCT DT.ChallanID FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT on DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE on HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND HE.ChSrno='" & SqlText(dr("ChallanNo")) & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "' AND DT.Transactionid='" & SqlText(dr("Transactionid")) & "'")

                Next

                Dialog1.title = "Short Deductions"
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtshortduction, "ChallanNo", "Transactionid:DeducteeID:ChallanID")

                dtshortduction.Dispose()
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()
            ElseIf tag = "noofdeductee" Then
                Dim dtnoofdeductee As New DataTable
                Try

                    ' Same source and lookups as the short-deduction branch; the two dialogs
                    ' differ only in their title.
                    dtnoofdeductee = dtShortDeduction.Copy

                Catch ex As Exception

                End Try

                dtnoofdeductee.Columns.Add("Transactionid", Type.GetType("System.String"))
                dtnoofdeductee.Columns.Add("DeducteeID", Type.GetType("System.String"))
                dtnoofdeductee.Columns.Add("ChallanID", Type.GetType("System.String"))
                For Each dr As DataRow In dtnoofdeductee.Rows

                    dr("Transactionid") = GetScalarValue("SELECT DISTINCT DT.Transactionid FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT on DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE on HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND HE.ChSrno='" & SqlText(dr("ChallanNo")) & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "' AND DeducteeCode='" & SqlText(dr("Deductee Serial No")) & "'")
                    dr("DeducteeID") = GetScalarValue("Select DeducteeID from DeducteeMaster where OrgId='" & My.Settings.gCurrentOrgID & "' AND PAN='" & SqlText(dr("PAN")) & "' AND FirstName='" & SqlText(dr("Deductee Name")) & "'")
                    dr("ChallanID") = GetScalarValue("SELECT DISTINCT DT.ChallanID FROM DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT on DM.DeducteeID=DT.DeducteeId INNER JOIN HeadEntryTaxDeposit2013 HE on HE.Challanid=DT.Challanid WHERE HE.Orgid='" & My.Settings.gCurrentOrgID & "' AND HE.CH_Qtr='" & modCommon.gCurrentQuarter & "' AND HE.ChSrno='" & SqlText(dr("ChallanNo")) & "' AND DT.Finyear=" & modCommon.gCurrentFinyear & " AND DT.FormCode='" & modCommon.gCurrentFormCode & "' AND DT.Transactionid='" & SqlText(dr("Transactionid")) & "'")

                Next
                ' Here the title is set after the HTML, unlike the other branches; both still
                ' happen before Show.
                Dialog1.WebBrowser1.DocumentText = ConvertDatatableToHtmlTable(dtnoofdeductee, "ChallanNo", "Transactionid:DeducteeID:ChallanID")

                dtnoofdeductee.Dispose()
                Dialog1.title = "Number of Deductees"
                Dialog1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable

                Dialog1.MinimizeBox = True
                Dialog1.TopMost = False
                Dialog1.Show()
                Dialog1.BringToFront()

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Convert.ToString gives an empty string for Nothing and DBNull.Value, so a missing cell
    ''' becomes an empty literal instead of throwing. Each ' is doubled, so a'b is sent as 'a''b'
    ''' and stays one T-SQL string literal. The function is Shared because it uses no form state.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
