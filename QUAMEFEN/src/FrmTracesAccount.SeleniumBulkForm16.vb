' Prepares and opens the bulk Form 16/16A/27D file dialog for the selected organisation, year,
' form and quarter. It ranks challans the same way as the request button: list the quarter's
' challans (only status-1 ones when any exist), count distinct amount/PAN pairs per challan and
' sort richest first. It then copies the first challan that has pairs, plus up to three of them,
' into FrmTracesNewSelenium. The dialog also receives the login fields, ReqType and the bulk
' process mode, and is shown modally.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

#Region "Bulk Form 16_16A&27D file preparation for downlaod & Uplaod"

    ''' <summary>
    ''' Reads the combos, tOrgID, TanNo and the login and PRN text boxes, and overwrites iFinYear
    ''' with the year text.
    ''' </summary>
    Private Sub ShowBulkForm16()
        Dim fTrcX As New FrmTracesNewSelenium
        Dim dtDeducateeInfo As DataTable = Nothing
        Dim dvRichChallan As DataView
        Dim dtChallanTranspose As DataTable
        Dim fLstAMT As Boolean = False
        iFinYear = CmbFinYear.Text
        ' "2012-13" gives 2012 and the older tables, and "2013-14" or later the 2013 tables; "Q1"
        ' filters Ch_Qtr 1. Without any status-1 challan, every challan of the quarter is loaded.
        If Val(GetScalarValue("Select Count(ChallanID) From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & tOrgID & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & CmbForm.Text & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1")) > 0 Then
            dtDeducateeInfo = getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & tOrgID & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & CmbForm.Text & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")) & " AND challan_status_indic = 1", True, False)
        Else
            dtDeducateeInfo = getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited  From " & IIf(Val(iFinYear.Substring(0, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit") & " Where OrgID = '" & tOrgID & "' AND FinYear = " & Val(CmbFinYear.Text.Substring(0, 4)) & " AND FormCode = '" & CmbForm.Text & "' AND Ch_Qtr = " & Val(Replace(CmbQtr.Text, "Q", "")), True, False)
        End If
        ' The count column lands at index 5, after the five selected columns, and CInt(Val(...))
        ' turns the scalar's text into a whole number.
        dtDeducateeInfo.Columns.Add("DistCountDD", Type.GetType("System.Int64"))
        For j As Integer = 0 To dtDeducateeInfo.Rows.Count - 1
            Dim iDistCntDD As Integer = 0
            iDistCntDD = CInt(Val(GetScalarValue("Select Count(*) As Count_Ded_Dis From (Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & tOrgID & "' AND A.ChallanID = '" & dtDeducateeInfo.Rows(j)(0).ToString & "') As T")))
            dtDeducateeInfo.Rows(j)(5) = iDistCntDD
        Next
        dtDeducateeInfo.AcceptChanges()
        dvRichChallan = New DataView(dtDeducateeInfo)
        Try
            ' Richest challan first; a failed sort is swallowed and query order is kept.
            dvRichChallan.Sort = "DistCountDD DESC"
        Catch ex As Exception

        End Try
        fLstAMT = False
        dtChallanTranspose = Nothing
        Dim jp As Integer = 0
        ' Challan details are overwritten on every visited row, but fLstAMT is set by the first
        ' row with a count of 1 or more, ending the loop; if every count is 0, the last challan's
        ' details go out with no PAN slots.
        For Each dr As DataRowView In dvRichChallan
            If dvRichChallan.Count > 0 Then
                fTrcX.ChallanNo = dr.Item(1).ToString
                fTrcX.ChallanDate = Format(DateValue(CStr(dr.Item(3))), "dd-MMM-yyyy")
                fTrcX.BsrCode = dr.Item(2).ToString
                fTrcX.TdsAmt = FormatNumber(Val(dr.Item(4).ToString), 2, , , TriState.False)
            End If
            jp = 0
            ' Three or more pairs fill three slots and stop at the fourth row, so a challan with
            ' five distinct pairs passes only the first three.
            If dr.Item(5) >= 3 Then
                fLstAMT = True
                dtChallanTranspose = New DataTable
                dtChallanTranspose = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & tOrgID & "' AND ChallanID = '" & dr.Item(0).ToString & "'", True, False)
                If dtChallanTranspose.Rows.Count > 0 Then
                    For Each drT As DataRow In dtChallanTranspose.Rows
                        Select Case jp
                            Case 0
                                jp += 1
                                fTrcX.Pan1 = drT(1).ToString
                                fTrcX.Amt1 = FormatNumber(Val(drT(0).ToString), 2, , , TriState.False)
                            Case 1
                                jp += 1
                                fTrcX.Pan2 = drT(1).ToString
                                fTrcX.Amt2 = FormatNumber(Val(drT(0).ToString), 2, , , TriState.False)
                            Case 2
                                jp += 1
                                fTrcX.Pan3 = drT(1).ToString
                                fTrcX.Amt3 = FormatNumber(Val(drT(0).ToString), 2, , , TriState.False)
                            Case Else
                                Exit For
                        End Select
                    Next
                    dtChallanTranspose = Nothing
                End If
            ElseIf dr.Item(5) >= 2 Then
                ' Two pairs fill slots 1 and 2 and empty slot 3; one pair, below, fills slot 1 and
                ' empties the other two.
                fLstAMT = True
                dtChallanTranspose = New DataTable
                dtChallanTranspose = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & tOrgID & "' AND ChallanID = '" & dr.Item(0).ToString & "'", True, False)
                If dtChallanTranspose.Rows.Count > 0 Then
                    For Each drT As DataRow In dtChallanTranspose.Rows
                        Select Case jp
                            Case 0
                                jp += 1
                                fTrcX.Pan1 = drT(1).ToString
                                fTrcX.Amt1 = FormatNumber(Val(drT(0).ToString), 2, , , TriState.False)
                            Case 1
                                jp += 1
                                fTrcX.Pan2 = drT(1).ToString
                                fTrcX.Amt2 = FormatNumber(Val(drT(0).ToString), 2, , , TriState.False)
                                fTrcX.Pan3 = ""
                                fTrcX.Amt3 = ""
                            Case Else
                                Exit For
                        End Select
                    Next
                    dtChallanTranspose = Nothing
                End If
            ElseIf dr.Item(5) >= 1 Then
                fLstAMT = True
                dtChallanTranspose = New DataTable
                dtChallanTranspose = getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " & IIf(Val(CmbFinYear.Text.Substring(0, 4)) >= 2013, "DeducteeTransactions2013", "DeducteeTransactions") & " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" & tOrgID & "' AND ChallanID = '" & dr.Item(0).ToString & "'", True, False)
                If dtChallanTranspose.Rows.Count > 0 Then
                    For Each drT As DataRow In dtChallanTranspose.Rows
                        Select Case jp
                            Case 0
                                jp += 1
                                fTrcX.Pan1 = drT(1).ToString
                                fTrcX.Amt1 = FormatNumber(Val(drT(0).ToString), 2, , , TriState.False)
                                fTrcX.Pan2 = ""
                                fTrcX.Amt2 = ""
                                fTrcX.Pan3 = ""
                                fTrcX.Amt3 = ""
                            Case Else
                                Exit For
                        End Select
                    Next
                    dtChallanTranspose = Nothing
                End If
            End If
            If fLstAMT = True Then
                Exit For
            End If
        Next
        dtDeducateeInfo = Nothing
        fTrcX.tOrgidP = tOrgID.ToString
        ' ReqType is the combo index plus one; ProcessFor differs from the "TracesDownload" value
        ' BtnDwnld_Click sends.
        fTrcX.ReqType = CmbRequest.SelectedIndex + 1
        fTrcX.FinYear = CmbFinYear.Text
        fTrcX.Qtr = CmbQtr.Text
        fTrcX.FormType = CmbForm.Text
        fTrcX.TanNo = TanNo
        fTrcX.UserID = txtUid.Text
        fTrcX.Pwd = txtPwd.Text
        fTrcX.PrnNo = txtPRN.Text
        fTrcX.ProcessFor = "Bulk Form 16_16a_27d File"
        fTrcX.ShowDialog(Me)
        ' The dialog is disposed once it closes, then this window returns to the front with focus.
        fTrcX.Dispose()
        Me.BringToFront()
        Me.Activate()
    End Sub

#End Region

End Class
