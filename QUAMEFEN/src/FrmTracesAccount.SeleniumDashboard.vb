' Opens the Selenium form in "Dashboard" mode, pre-filled with one challan of the selected
' organisation, financial year, form and quarter, plus up to three deductee PAN and amount pairs
' booked against it. Challans are loaded first, each is given a count of its distinct amount/PAN
' pairs, and the view is sorted by that count so the challan with the most pairs is tried first.
' Tables with a 2013 suffix are used when the year's first four characters are 2013 or later. The
' form's own selections and credentials are copied across last, and the form is shown modally.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Dashboard()
        Dim fTraces As New FrmTracesNewSelenium
        Dim ObjTable As DataTable = Nothing
        Dim objTable2 As DataTable = Nothing
        Dim flag As Boolean = False
        iFinYear = CmbFinYear.Text
        Dim dv As DataView
        ' If any challan for this quarter has challan_status_indic = 1, only those are listed;
        ' otherwise every challan for the quarter is. For example, year "2014-15" gives 2014,
        ' which selects HeadEntryTaxDeposit2013, and quarter "Q3" becomes 3.
        If Val(GetScalarValue("Select Count(ChallanID) From " & IIf((Val(iFinYear.Substring(0, 4))) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & Replace(tOrgID, "'", "''") & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & Replace(CmbForm.Text, "'", "''") & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1")) > 0 Then
            ObjTable = getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf((Val(iFinYear.Substring(0, 4))) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & Replace(tOrgID, "'", "''") & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & Replace(CmbForm.Text, "'", "''") & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1")
        Else
            ObjTable = getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf((Val(iFinYear.Substring(0, 4))) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & Replace(tOrgID, "'", "''") & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & Replace(CmbForm.Text, "'", "''") & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")))
        End If

        ' The query returns five columns (0 to 4), so this column is index 5; the loop and the
        ' later branches read it by that index.
        ObjTable.Columns.Add("DistCountDD", System.Type.GetType("System.Int64"))
        For i = 0 To ObjTable.Rows.Count - 1
            Dim iCountDD As Integer = 0
            ' Counts the distinct TotalTaxDeposited and PAN pairs among deductee rows tied to this
            ' challan, so repeated identical entries count once.
            iCountDD = Val(GetScalarValue("Select Count(*) As Count_Ded_Dis From (Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & Replace(tOrgID, "'", "''") & "' AND A.ChallanID = '" & Replace(ObjTable.Rows(i).Item(0).ToString, "'", "''") & "') As T"))
            ObjTable.Rows(i).Item(5) = iCountDD
        Next
        ObjTable.AcceptChanges()
        dv = New DataView(ObjTable)
        Try
            ' If the sort fails, the error is swallowed and the view keeps the table's order.
            dv.Sort = "DistCountDD DESC"
        Catch ex As Exception
        End Try

        flag = False
        objTable2 = Nothing
        Dim Cnt As Integer = 0
        ' Challan fields are overwritten for every row visited. If no challan has a count of at
        ' least 1, the loop runs to the end, the last row's challan details remain, and no PAN
        ' fields are set.
        For Each drView As DataRowView In dv
            If dv.Count > 0 Then
                fTraces.ChallanNo = drView(1).ToString
                fTraces.ChallanDate = Format(DateValue(drView(3)), "dd-MMM-yyyy")
                fTraces.BsrCode = drView(2).ToString
                ' Two decimals with no digit grouping, so 12345.6 becomes "12345.60".
                fTraces.TdsAmt = FormatNumber(Val(drView(4).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
            End If
            Cnt = 0
            ' Chooses how many PAN slots to fill from the distinct count: three or more fills
            ' slots 1 to 3, two fills slots 1 and 2 and blanks slot 3, and one fills slot 1 and
            ' blanks the rest.
            If drView(5) >= 3 Then
                flag = True
                objTable2 = New DataTable
                ' Reruns the distinct query from the counting step to fetch the pairs, with the
                ' amount in column 0 and the PAN in column 1. There is no ORDER BY, so which three
                ' pairs are chosen follows the order the database returns.
                objTable2 = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & Replace(tOrgID, "'", "''") & "' AND ChallanID = '" & Replace(drView(0).ToString, "'", "''") & "'")
                If objTable2.Rows.Count > 0 Then
                    For Each row As DataRow In objTable2.Rows
                        Select Case Cnt
                            Case 0
                                Cnt = Cnt + 1
                                fTraces.Pan1 = row(1).ToString
                                fTraces.Amt1 = FormatNumber(Val(row(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 1
                                Cnt = Cnt + 1
                                fTraces.Pan2 = row(1).ToString
                                fTraces.Amt2 = FormatNumber(Val(row(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 2
                                Cnt = Cnt + 1
                                fTraces.Pan3 = row(1).ToString
                                fTraces.Amt3 = FormatNumber(Val(row(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            ' Stops after the third pair; any further pairs are not passed on.
                            Case Else
                                Exit For
                        End Select
                    Next
                    objTable2 = Nothing
                End If
            ElseIf drView(5) >= 2 Then
                flag = True
                objTable2 = New DataTable
                ' The query matches the one in the three-or-more branch, so at most two rows come
                ' back here.
                objTable2 = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & Replace(tOrgID, "'", "''") & "' AND ChallanID = '" & Replace(drView(0).ToString, "'", "''") & "'")
                If objTable2.Rows.Count > 0 Then
                    For Each row As DataRow In objTable2.Rows
                        Select Case Cnt
                            Case 0
                                Cnt = Cnt + 1
                                fTraces.Pan1 = row(1).ToString
                                fTraces.Amt1 = FormatNumber(Val(row(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            Case 1
                                Cnt = Cnt + 1
                                fTraces.Pan2 = row(1).ToString
                                fTraces.Amt2 = FormatNumber(Val(row(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                fTraces.Pan3 = ""
                                fTraces.Amt3 = ""
                            Case Else
                                Exit For
                        End Select
                    Next
                    objTable2 = Nothing
                End If
            ElseIf drView(5) >= 1 Then
                flag = True
                objTable2 = New DataTable
                objTable2 = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & Replace(tOrgID, "'", "''") & "' AND ChallanID = '" & Replace(drView(0).ToString, "'", "''") & "'")
                If objTable2.Rows.Count > 0 Then
                    For Each row As DataRow In objTable2.Rows
                        ' Only the first returned pair is used.
                        If Cnt <> 0 Then Exit For
                        Cnt = Cnt + 1
                        fTraces.Pan1 = row(1).ToString
                        fTraces.Amt1 = FormatNumber(Val(row(0).ToString), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        fTraces.Pan2 = ""
                        fTraces.Amt2 = ""
                        fTraces.Pan3 = ""
                        fTraces.Amt3 = ""
                    Next
                    objTable2 = Nothing
                End If
            End If
            ' Stops at the first challan that reached a branch. Because of the descending sort,
            ' this is normally the challan with the most distinct pairs.
            If flag Then Exit For
        Next
        ObjTable = Nothing
        fTraces.tOrgidP = tOrgID.ToString
        ' The request type is 1-based, so the first entry in the combo gives 1.
        fTraces.ReqType = CmbRequest.SelectedIndex + 1
        fTraces.FinYear = CmbFinYear.Text
        fTraces.Qtr = CmbQtr.Text
        fTraces.FormType = CmbForm.Text
        fTraces.TanNo = TanNo
        fTraces.UserID = txtUid.Text
        fTraces.Pwd = txtPwd.Text
        fTraces.PrnNo = txtPRN.Text
        fTraces.ProcessFor = "Dashboard"
        ' ShowDialog blocks until the user closes the form. The form is then disposed, and this
        ' form is brought forward again.
        fTraces.ShowDialog(Me)
        fTraces.Dispose()
        Me.BringToFront()
        Me.Activate()

    End Sub

End Class
