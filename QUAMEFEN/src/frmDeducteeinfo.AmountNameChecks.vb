' Decides whether a deductee transaction on the revised-return form has been edited. It compares
' what the user typed against the stored revised row or, when no such row exists, against values
' held in the txt1–txt15 controls. Both checks build an Access SQL query in the shared sSql field,
' choosing the 2013-onward or the older challan head table by gCurrentFinyear, and filter on
' RevisedQtr, the current org, challan, form code and transaction id. A detected change writes
' "TU"/"U" or "DU"/"U" into form-level flag fields and returns True, so the result is seen both in
' the return value and in those fields. Option Compare Text makes every string <> below
' case-insensitive, so "ABC" and "abc" count as unchanged.
Option Compare Text

Imports System.Data.OleDb
Imports Telerik.WinControls
Imports System.Math
Imports Telerik.PivotGrid
Imports System.Windows.Forms.ToolStripItem
Imports GenCode128
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Linq.Enumerable
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal; for example AB'C
    ''' becomes AB''C, which the database reads back as AB'C.
    ''' </summary>
    Private Shared Function SqlEscape(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Returns True when any amount, date, rate, reason or book-entry field on the form differs
    ''' from its saved value, and sets DTAmtFlg and DTARecordFlag as a side effect.
    ''' </summary>
    Private Function CheckAmountChange(ByVal sTranid As String) As Boolean

        Dim DSDataSet As OleDb.OleDbDataReader
        Dim isChanged As Boolean
        isChanged = False

        ' Years from 2013 join HeadEntryTaxDeposit2013 and all earlier years join
        ' HeadEntryTaxDeposit. The two queries are otherwise identical, so a column change has to
        ' be made in both branches.
        Select Case gCurrentFinyear
            Case Is >= 2013
                sSql = "SELECT DT.RecordFlag as [Record Flag], "
                sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DT.DTAmtFlag , "
                sSql = sSql & " DT.DateAmountPaid AS [Date of Payment],DT.Sectioncode as [Section Code], DT.AmtPaidExeedOneCrore, "
                sSql = sSql & " DT.AmtPaidExeedTwentyLakh "
                sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                ' RevisedQtr and gCurrentFinyear are appended without quotes, so they are matched
                ' as numbers; only the string values pass through SqlEscape.
                sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " and "
                sSql = sSql & " DT.Orgid = '" & SqlEscape(My.Settings.gCurrentOrgID) & "' and DT.Challanid='" & SqlEscape(gCurrentChallan) & "' "
                sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & SqlEscape(My.Settings.gCurrentOrgID) & "' and "
                sSql = sSql & " DT.Finyear = " & gCurrentFinyear & "  and DT.FormCode = '" & SqlEscape(StrCmbFormCode) & "'  "
                sSql = sSql & " and DT.Transactionid='" & SqlEscape(sTranid) & "'"
            Case Else
                sSql = "SELECT DT.RecordFlag as [Record Flag], "
                sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DT.DTAmtFlag , "
                sSql = sSql & " DT.DateAmountPaid AS [Date of Payment],DT.Sectioncode as [Section Code], DT.AmtPaidExeedOneCrore, DT.AmtPaidExeedTwentyLakh "
                sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " and "
                sSql = sSql & " DT.Orgid = '" & SqlEscape(My.Settings.gCurrentOrgID) & "' and DT.Challanid='" & SqlEscape(gCurrentChallan) & "' "
                sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & SqlEscape(My.Settings.gCurrentOrgID) & "' and "
                sSql = sSql & " DT.Finyear = " & gCurrentFinyear & "  and DT.FormCode = '" & SqlEscape(StrCmbFormCode) & "'  "
                sSql = sSql & " and DT.Transactionid='" & SqlEscape(sTranid) & "'"
        End Select
        DSDataSet = getDataReader(sSql)
        ' Read moves to the first row and only that row is compared, so if several rows match the
        ' transaction id the rest are ignored.
        DSDataSet.Read()
        If DSDataSet.HasRows() Then
            Dim strDate As String
            Dim edu_SHEC As Double
            edu_SHEC = 0
            ' The stored deduction date is reformatted through FormatDate_ddmmyyyy, parsed back
            ' with CDate and held as a string, so the later check is a text match against
            ' txtDeductionDate. An empty formatted value falls back to today's date.
            strDate = CDate(IIf(System.Convert.ToString(FormatDate_ddmmyyyy(CDate(DSDataSet.Item("Date of Deduction")))) = "", Now.Date.ToShortDateString().ToString(), System.Convert.ToString(FormatDate_ddmmyyyy(CDate(DSDataSet.Item("Date of Deduction"))))))
            edu_SHEC = (Val(DSDataSet.Item("Education Cess"))) + Val(DSDataSet.Item("SHEC"))
            ' Each numeric column passes through IIf(Val(x) = 0, 0, x) so a blank or null column
            ' becomes 0 before CDbl; a null Surcharge gives "", Val("") is 0, so a txtSurcharge of
            ' "0" compares equal. Education cess and SHEC are summed first, so stored 30 and 15
            ' match a box showing 45. Rate is compared as text with empty read as "0.0000", so "2"
            ' against "2.0000" counts as a change. The two book check boxes are compared with each
            ' other, and the payment date is compared as Date values rather than text.
            If Val(txtAmtpayment.Text) <> CDbl(IIf(Val(DSDataSet.Item("Amount Paid").ToString) = 0, 0, DSDataSet.Item("Amount Paid").ToString)) Or _
                Val(txtSurcharge.Text) <> CDbl(IIf(Val(DSDataSet.Item("Surcharge").ToString) = 0, 0, DSDataSet.Item("Surcharge").ToString)) Or _
                Val(txtTotaltax.Text) <> CDbl(IIf(Val(DSDataSet.Item("TotalTaxDeducted").ToString) = 0, 0, DSDataSet.Item("TotalTaxDeducted").ToString)) Or _
                txtDeductionDate.Text <> strDate Or _
                Val(txtTdsamt.Text) <> CDbl(IIf(Val(DSDataSet.Item("TDS").ToString) = 0, 0, DSDataSet.Item("TDS").ToString)) Or _
                Val(txtAmtpaymentA.Text) <> CDbl(IIf(Val(DSDataSet.Item("AmtPaidExeedOneCrore").ToString) = 0, 0, DSDataSet.Item("AmtPaidExeedOneCrore").ToString)) Or _
                   Val(txtAmtpaymentB.Text) <> CDbl(IIf(Val(DSDataSet.Item("AmtPaidExeedTwentyLakh").ToString) = 0, 0, DSDataSet.Item("AmtPaidExeedTwentyLakh").ToString)) Or _
                Val(txtEcessShec.Text) <> edu_SHEC Or _
                txtrateTax.Text <> IIf(DSDataSet.Item("Rate").ToString = "", "0.0000", DSDataSet.Item("Rate").ToString).ToString Or _
                txtReason.Text <> Trim(DSDataSet.Item("Reason for Lower").ToString) Or _
                Val(txtTotaltaxDeposited.Text) <> CDbl(IIf(Val(DSDataSet.Item("TotalTaxDeposited").ToString) = 0, 0, DSDataSet.Item("TotalTaxDeposited").ToString)) Or _
                Chkcorrectbook.Checked <> Chksubbook.Checked Or _
                CDate(txtDatePaymentDate.Text) <> CDate(IIf(System.Convert.ToString(FormatDate_ddmmyyyy(CDate(DSDataSet.Item("Date of Payment")))) = "", Now.Date.ToShortDateString().ToString(), System.Convert.ToString(FormatDate_ddmmyyyy(CDate(DSDataSet.Item("Date of Payment")))))) Then

                ' Any single difference marks the amounts as updated.
                DTAmtFlg = "TU"
                DTARecordFlag = "U"
                isChanged = True
            Else
                ' With nothing changed, the row's own amount flag and record flag are copied back,
                ' so an unchanged transaction keeps the status it already had.
                DTAmtFlg = IIf(IsDBNull(DSDataSet.Item("DTAmtFlag").ToString), "", DSDataSet.Item("DTAmtFlag").ToString)
                DTARecordFlag = DSDataSet.Item("Record Flag").ToString
                isChanged = False
            End If
        Else
            ' With no saved row, blank boxes are set to "0" so the CDbl calls below do not fail on
            ' empty text.
            If txtAmtpayment.Text = "" Then
                txtAmtpayment.Text = 0
            End If
            If txtAmtpaymentA.Text = "" Then
                txtAmtpaymentA.Text = 0
            End If

            If txtAmtpaymentB.Text = "" Then
                txtAmtpaymentB.Text = 0
            End If
            If txtTotaltax.Text = "" Then
                txtTotaltax.Text = 0
            End If

            If txtSurcharge.Text = "" Then
                txtSurcharge.Text = 0
            End If
            If txtTdsamt.Text = "" Then
                txtTdsamt.Text = 0
            End If

            If txt4.Text = "" Then
                txt4.Text = 0
            End If
            If txt5.Text = "" Then
                txt5.Text = 0
            End If
            If txt6.Text = "" Then
                txt6.Text = 0
            End If
            If txt7.Text = "" Then
                txt7.Text = 0
            End If
            If txt8.Text = "" Then
                txt8.Text = 0
            End If
            If txt9.Text = "" Then
                txt9.Text = 0
            End If
            If txt10.Text = "" Then
                txt10.Text = 0
            End If
            If txt12.Text = "" Then
                txt12.Text = 0
            End If
            If txt14.Text = "" Then
                txt14.Text = 0
            End If
            If txt15.Text = "" Then
                txt15.Text = 0
            End If
            If txt3.Text = "" Then
                txt3.Text = 0
            End If
            If txtEcessShec.Text = "" Then
                txtEcessShec.Text = 0
            End If
            If txtTotaltaxDeposited.Text = "" Then
                txtTotaltaxDeposited.Text = 0
            End If

            ' Checks the same set of fields as the saved-row branch, but against the txt controls.
            ' Amounts are checked against txt3, txt4, txt5, txt8, txt9, txt12, txt14 and txt15,
            ' dates against txt6 and txt13, the rate against txt10 as text, and the reason against
            ' trimmed txt11.
            If CDbl(txtAmtpayment.Text) <> CDbl(txt3.Text) Or _
                CDbl(txtSurcharge.Text) <> CDbl(txt4.Text) Or _
                CDbl(txtTotaltax.Text) <> CDbl(txt5.Text) Or _
                CDate(txtDeductionDate.Text) <> CDate(txt6.Text) Or _
                CDbl(txtTdsamt.Text) <> CDbl(txt8.Text) Or _
               CDbl(txtAmtpaymentA.Text) <> CDbl(txt14.Text) Or _
                  CDbl(txtAmtpaymentB.Text) <> CDbl(txt15.Text) Or _
                CDbl(txtEcessShec.Text) <> CDbl(txt9.Text) Or _
                   txtrateTax.Text <> txt10.Text Or _
                   txtReason.Text <> Trim(txt11.Text) Or _
                   CDbl(txtTotaltaxDeposited.Text) <> CDbl(txt12.Text) Or _
                   Chksubbook.Checked <> Chkcorrectbook.Checked Or _
                   CDate(txtDatePaymentDate.Text) <> CDate(txt13.Text) Then

                ' When nothing differs in this branch the flag fields are left as they were,
                ' unlike the saved-row branch, which always overwrites them.
                DTAmtFlg = "TU"
                DTARecordFlag = "U"
                isChanged = True
            End If
        End If
        ' The reader is closed on every path before the result is returned.
        DSDataSet.Close()
        Return isChanged
    End Function


    ''' <summary>
    ''' Returns True when the deductee name or deductee type differs from the saved value, setting
    ''' DNameFlg and DNRecordFlag as a side effect.
    ''' </summary>
    Private Function CheckDeducteeName(ByVal sTranid As String) As Boolean

        Dim DSDataSet As OleDb.OleDbDataReader
        Dim isChanged As Boolean
        isChanged = False

        ' Uses the same year-based table choice and filters as CheckAmountChange, selecting only
        ' the name, type and flag columns.
        Select Case gCurrentFinyear
            Case Is >= 2013

                sSql = "SELECT DT.RecordFlag as [Record Flag],DeducteeMasterRevised.FirstName as [Name], "
                sSql = sSql & " DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType ,DeducteeMasterRevised.DNameFlag  "
                sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
                sSql = sSql & " and DT.Orgid = '" & SqlEscape(My.Settings.gCurrentOrgID) & "' and DT.Challanid='" & SqlEscape(gCurrentChallan) & "' "
                sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & SqlEscape(My.Settings.gCurrentOrgID) & "' "
                sSql = sSql & " and DT.Finyear = " & gCurrentFinyear & "  and DT.FormCode = '" & SqlEscape(StrCmbFormCode) & "'  "
                sSql = sSql & " and DT.Transactionid='" & SqlEscape(sTranid) & "'"
            Case Else
                sSql = "SELECT DT.RecordFlag as [Record Flag],DeducteeMasterRevised.FirstName as [Name], "
                sSql = sSql & " DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType ,DeducteeMasterRevised.DNameFlag  "
                sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
                sSql = sSql & " and DT.Orgid = '" & SqlEscape(My.Settings.gCurrentOrgID) & "' and DT.Challanid='" & SqlEscape(gCurrentChallan) & "' "
                sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & SqlEscape(My.Settings.gCurrentOrgID) & "' "
                sSql = sSql & " and DT.Finyear = " & gCurrentFinyear & "  and DT.FormCode = '" & SqlEscape(StrCmbFormCode) & "'  "
                sSql = sSql & " and DT.Transactionid='" & SqlEscape(sTranid) & "'"
        End Select
        DSDataSet = getDataReader(sSql)
        DSDataSet.Read()
        If DSDataSet.HasRows() Then
            Dim strDeductee As String = ""
            ' The stored DeducteeType is turned into the code expected as the first character of
            ' CmbDeducteeType. Under 24Q a stored "2" expects "1", and under 26Q, 27Q or 27EQ a
            ' stored "1" expects "2". Any other combination leaves strDeductee empty, so then any
            ' non-empty combo text counts as changed.
            If StrCmbFormCode = "24Q" Then
                If System.Convert.ToString(DSDataSet.Item("DeducteeType").ToString) = "2" Then
                    strDeductee = "1"
                End If
            ElseIf StrCmbFormCode = "26Q" Or StrCmbFormCode = "27Q" Or StrCmbFormCode = "27EQ" Then
                If System.Convert.ToString(DSDataSet.Item("DeducteeType").ToString) = "1" Then
                    strDeductee = "2"
                End If
            End If
            ' Under Option Compare Text the name check ignores case, so "abc ltd" typed against a
            ' stored "ABC LTD" is not a change.
            If txtDeducteeName.Text <> DSDataSet.Item("Name").ToString Or Mid(CmbDeducteeType.Text, 1, 1).ToString <> strDeductee Then
                DNameFlg = "DU"
                DNRecordFlag = "U"
                isChanged = True
            Else
                ' An unchanged name and type keep the row's stored name flag and record flag.
                DNameFlg = IIf(IsDBNull(DSDataSet.Item("DNameFlag").ToString), "", DSDataSet.Item("DNameFlag").ToString)
                DNRecordFlag = DSDataSet.Item("Record Flag").ToString
                isChanged = False
            End If
        Else
            ' Without a saved row, the name is compared with txt1 and the type's first character
            ' with trimmed txt7; if nothing differs, the flags are left untouched.
            If txtDeducteeName.Text <> txt1.Text Or Mid(CmbDeducteeType.Text, 1, 1).ToString <> Trim(txt7.Text) Then
                DNameFlg = "DU"
                DNRecordFlag = "U"
                isChanged = True
            End If
        End If
        ' The reader is closed on both paths before returning.
        DSDataSet.Close()
        Return isChanged
    End Function

End Class
