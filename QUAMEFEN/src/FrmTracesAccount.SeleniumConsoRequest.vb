' Option Compare Text makes string comparisons in this file case-insensitive. The code picks one
' challan for the chosen organisation, financial year, form and quarter, loads its details and up
' to three PAN/amount pairs into a FrmTracesNewSelenium dialog, and shows that dialog for a
' consolidated file request. Challans with challan_status_indic = 1 are used if any exist;
' otherwise every challan for the quarter is used. Each challan is ranked by its count of distinct
' amount/PAN pairs, highest first. The first challan with at least one pair fills the dialog, then
' the login and selection fields are copied and the dialog is shown modally.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports eTDS_ITGeneration
Imports System.IO
Imports iTextSharp.text.pdf
Imports Telerik.WinControls.UI


Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub ShowTracesConsoRequest()
        Dim FTS As New FrmTracesNewSelenium
        Dim DTChallan As DataTable = Nothing
        Dim Dv As DataView
        ' Sort Transactions DESC (By Count of Deductee in each Challan)

        Dim BtnView As Boolean = False
        Dim DTDeductee As DataTable = Nothing
        Dim Fi As Integer


        ' Substring(0, 4) needs at least four characters of text. A year of 2013 or later selects
        ' the "2013" tables, so "2014-15" gives Val("2014") = 2014 and HeadEntryTaxDeposit2013.
        iFinYear = CmbFinYear.Text

        Dim ChallanCount As Integer


        ' Only challans with status indicator 1 are counted here. The quarter text loses its "Q",
        ' so "Q3" becomes 3.
        Dim strCheckQuery As String = "Select Count(ChallanID) From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & SqlText(tOrgID) & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & SqlText(CmbForm.Text) & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1"
        ChallanCount = Val(GetScalarValue(strCheckQuery))

        If ChallanCount > 0 Then
            Dim Query As String = "Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & SqlText(tOrgID) & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & SqlText(CmbForm.Text) & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1"
            DTChallan = getTable(Query, True, False)
        Else
            Dim Query1 As String = "Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & SqlText(tOrgID) & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & SqlText(CmbForm.Text) & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", ""))
            DTChallan = getTable(Query1, True, False)
        End If

        DTChallan.Columns.Add("DistCountDD", Type.GetType("System.Int64"))

        For i As Integer = 0 To DTChallan.Rows.Count - 1
            Dim TotCountDis As Integer = 0

            ' This counts distinct (TotalTaxDeposited, Pan) pairs. One PAN with two different
            ' amounts therefore counts as 2.
            TotCountDis = Val(GetScalarValue("Select Count(*) As Count_Ded_Dis From (Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & SqlText(tOrgID) & "' AND A.ChallanID = '" & SqlText(DTChallan.Rows(i)(0).ToString()) & "') As T"))
            DTChallan.Rows(i)(5) = TotCountDis
        Next

        DTChallan.AcceptChanges()
        Dv = New DataView(DTChallan)
        Try
            ' Any error from the sort is swallowed, and the rows are then walked in query order.
            Dv.Sort = "DistCountDD DESC"
        Catch ex As Exception

        End Try


        BtnView = False
        DTDeductee = Nothing

        Fi = 0
        For Each drv As DataRowView In Dv
            If Dv.Count > 0 Then
                FTS.ChallanNo = drv(1).ToString
                ' Column 3 is parsed with DateValue and formatted as two-digit day, short month
                ' name and four-digit year.
                FTS.ChallanDate = Format(DateValue(CStr(drv(3))), "dd-MMM-yyyy")
                FTS.BsrCode = drv(2).ToString
                ' The amount keeps two decimals with no digit grouping, so 12345.6 becomes
                ' "12345.60".
                FTS.TdsAmt = FormatNumber(Val(drv(4).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
            End If

            Fi = 0
            ' The branch depends on the distinct-pair count. A count of 3 or more fills three
            ' slots, 2 fills two slots and blanks the third, and 1 fills one slot and blanks the
            ' other two. Fi stops each loop once its slots are full.
            If drv(5) >= 3 Then
                BtnView = True
                DTDeductee = New DataTable
                ' This is the same distinct query that produced the count, so it returns the pairs
                ' that were counted for this challan.
                DTDeductee = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & SqlText(tOrgID) & "' AND ChallanID = '" & SqlText(drv(0).ToString()) & "'", True, False)

                If DTDeductee.Rows.Count > 0 Then

                    For Each DR1 As DataRow In DTDeductee.Rows
                        Select Case Fi
                            Case 0
                                Fi = Fi + 1
                                FTS.Pan1 = DR1(1).ToString
                                FTS.Amt1 = FormatNumber(Val(DR1(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 1
                                Fi = Fi + 1
                                FTS.Pan2 = DR1(1).ToString
                                FTS.Amt2 = FormatNumber(Val(DR1(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 2
                                Fi = Fi + 1
                                FTS.Pan3 = DR1(1).ToString
                                FTS.Amt3 = FormatNumber(Val(DR1(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case Else
                                Exit For
                        End Select
                    Next
                    DTDeductee = Nothing
                End If

            ElseIf drv(5) >= 2 Then 'drv(5) >= 2
                BtnView = True
                DTDeductee = New DataTable
                DTDeductee = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & SqlText(tOrgID) & "' AND ChallanID = '" & SqlText(drv(0).ToString()) & "'", True, False)
                If DTDeductee.Rows.Count > 0 Then

                    For Each DR1 As DataRow In DTDeductee.Rows
                        Select Case Fi
                            Case 0
                                Fi = Fi + 1
                                FTS.Pan1 = DR1(1).ToString
                                FTS.Amt1 = FormatNumber(Val(DR1(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 1
                                Fi = Fi + 1
                                FTS.Pan2 = DR1(1).ToString
                                FTS.Amt2 = FormatNumber(Val(DR1(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                ' The third slot is blanked only when a second row arrives.
                                FTS.Pan3 = ""
                                FTS.Amt3 = ""
                            Case Else
                                Exit For
                        End Select
                    Next
                    DTDeductee = Nothing
                End If

            ElseIf drv(5) >= 1 Then 'drv(5) >= 1
                BtnView = True
                DTDeductee = New DataTable
                DTDeductee = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & SqlText(tOrgID) & "' AND ChallanID = '" & SqlText(drv(0).ToString()) & "'", True, False)
                If DTDeductee.Rows.Count > 0 Then

                    For Each DR1 As DataRow In DTDeductee.Rows
                        Select Case Fi
                            Case 0
                                Fi = Fi + 1
                                FTS.Pan1 = DR1(1).ToString
                                FTS.Amt1 = FormatNumber(Val(DR1(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                FTS.Pan2 = ""
                                FTS.Amt2 = ""
                                FTS.Pan3 = ""
                                FTS.Amt3 = ""
                            Case Else
                                Exit For
                        End Select
                    Next
                    DTDeductee = Nothing
                End If

            End If

            ' BtnView is set by any challan with at least one pair, so the loop stops at the first
            ' such challan. A challan with zero pairs still writes its challan fields, and the
            ' next row then overwrites them.
            If BtnView = True Then Exit For

        Next
        DTChallan = Nothing


        FTS.tOrgidP = tOrgID.ToString
        ' The combo index is zero-based, so the first request type is sent as 1.
        FTS.ReqType = CmbRequest.SelectedIndex + 1
        FTS.FinYear = CmbFinYear.Text
        FTS.Qtr = CmbQtr.Text
        FTS.FormType = CmbForm.Text
        FTS.TanNo = TanNo
        FTS.UserID = txtUid.Text
        FTS.Pwd = txtPwd.Text
        FTS.PrnNo = txtPRN.Text
        FTS.ProcessFor = "Traces Conso File Request"
        ' Finally disposes the dialog even if ShowDialog throws.
        Try
            FTS.ShowDialog(Me)
        Finally
            FTS.Dispose()
        End Try
        ' This form is brought back to the front and reactivated after the modal dialog closes.
        Me.BringToFront()
        Me.Activate()
    End Sub

End Class
