' Handles keyboard entry and totals for a challan's tax deposit fields, and fills those fields and
' the tax deposit list when a challan is opened for editing or revision. Key handlers filter typed
' characters, mark paste shortcuts as handled, and move focus along a fixed Enter-key chain. KeyUp
' and ItemChecked handlers recompute the total amount from the component fields. The two loaders
' read deductee transaction rows into lstTaxDepositDetail in a fixed subitem order, which the
' ItemChecked handler reads back by index, and then copy values from challanobject. Both loaders
' share clearflag: the list is cleared only while it is True, and each loader sets it back to True
' when it finishes.
Option Compare Text
Imports System.Data.OleDb
Imports QUAMEFEN.modCommon
Imports DataAccessLayer
Imports Telerik.WinControls
Partial Public Class FrmCreateChallan
    Inherits Telerik.WinControls.UI.RadForm

#Region "Tax Deposit Details"

    ''' <summary>
    ''' Keeps the total in line with txtTaxDepositTotalTax1 by using Others as the balancing entry.
    ''' The excess of the six-field sum over that target is taken off Others, Others is floored at
    ''' zero, and the total is summed again. For example, income tax 900, cess 100, interest 50 and
    ''' others 30 against a target of 1000 give a sum of 1080 and an excess of 80. Others becomes
    ''' -50, is clamped to 0, and the final total is 1030. A sum of 950 instead raises others by 50,
    ''' reaching 1000.
    ''' </summary>
    Private Sub txtdtinterest_keyup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtInterest.KeyUp
        ' Because valuechallan is Int64, it holds the Double difference rounded to a whole number,
        ' so a fractional excess is not carried into Others exactly.
        Dim valuechallan As Int64 = 0
        ' Val reads the leading number of each box and gives 0 for a blank one; txtDtSHEC is not
        ' part of this sum.
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)

        valuechallan = (Val(txtDtTotalAmount.Text) - Val(txtTaxDepositTotalTax1.Text))
        txtDtOthers.Text = Val(txtDtOthers.Text) - valuechallan
        If Val(txtDtOthers.Text) < 0 Then txtDtOthers.Text = 0
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)
    End Sub

    ''' <summary>
    ''' Rewrites the box with its numeric value, so a blank box becomes 0 and trailing non-numeric
    ''' text is dropped.
    ''' </summary>
    Private Sub txtdtinterest_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.LostFocus
        txtDtInterest.Text = Val(txtDtInterest.Text)
    End Sub

    ''' <summary>
    ''' Unlike the Interest KeyUp, editing Others only re-adds the six fields and does not rebalance
    ''' against the target.
    ''' </summary>
    Private Sub txtdtothers_keyup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtOthers.KeyUp
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)
    End Sub

    ''' <summary>
    ''' Marks the Ctrl+V and Shift+Insert paste shortcuts as handled. Enter sends focus to the bank
    ''' name combo, the same target as from the deposit date box.
    ''' </summary>
    Private Sub txtdtchequedate_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChequeDate.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Return Then
            cmbDtBankName.Focus()
        End If
    End Sub

    Private Sub txtdtchequedate_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChequeDate.KeyPress
        Dim valid As Integer
        ' A zero result from modCommon.integeron replaces the typed character; the deposit date
        ' box uses the same check.
        valid = modCommon.integeron(Asc(e.KeyChar))

        If valid = 0 Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' If chequedateformat throws, the box is emptied and focus is returned to it, so the user
    ''' stays on the field until it is re-entered.
    ''' </summary>
    Private Sub txtdtchequedate_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChequeDate.LostFocus
        Try
            chequedateformat()
        Catch ex As Exception
            txtDtChequeDate.Text = ""
            txtDtChequeDate.Focus()
            Exit Sub
        End Try
    End Sub
    Private Sub txtdtothers_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.LostFocus

        ' Same normalisation as the Interest box applies when leaving it.
        txtDtOthers.Text = Val(txtDtOthers.Text)
    End Sub

    ''' <summary>
    ''' Enter moves along the amount fields in order: income tax, surcharge, education cess, SHEC,
    ''' interest, others, then fee.
    ''' </summary>
    Private Sub txtdtincometax_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtIncomeTax.KeyDown
        If e.KeyCode = Keys.Return Then
            txtDtSurcharge.Focus()
        End If
    End Sub

    Private Sub txtdtincometax_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtIncomeTax.KeyPress
        modCommon.DecimalValid(sender, e)
    End Sub

    Private Sub txtdtsurcharge_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtSurcharge.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Return Then
            txtDtEducationCess.Focus()
        End If
    End Sub

    Private Sub txtdtsurcharge_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSurcharge.KeyPress
        modCommon.DecimalValid(sender, e)
    End Sub

    Private Sub txtdteducationcess_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtEducationCess.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Return Then
            txtDtSHEC.Focus()
        End If
    End Sub


    Private Sub txtdteducationcess_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtEducationCess.KeyPress
        modCommon.DecimalValid(sender, e)
    End Sub

    Private Sub txtdtshec_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtSHEC.KeyDown
        If e.KeyCode = Keys.Return Then
            txtDtInterest.Focus()
        End If
    End Sub

    Private Sub txtdtshec_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSHEC.KeyPress
        modCommon.DecimalValid(sender, e)
    End Sub
    Private Sub cmbdtbankname_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDtBankName.KeyDown
        If e.KeyCode = Keys.Return Then
            txtDtBankCode.Focus()
        End If
    End Sub
    Private Sub txtdtinterest_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtInterest.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Return Then
            txtDtOthers.Focus()
        End If
    End Sub

    Private Sub txtdtinterest_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtInterest.KeyPress
        modCommon.DecimalValid(sender, e)
    End Sub

    Private Sub txtdtothers_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtOthers.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Return Then
            txtFeeDep.Focus()
        End If
    End Sub

    Private Sub txtdtothers_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtOthers.KeyPress
        modCommon.DecimalValid(sender, e)
    End Sub

    ''' <summary>
    ''' Enter moves from cheque number to challan number, then to deposit date, then to bank name
    ''' and bank code.
    ''' </summary>
    Private Sub txtdtchequeno_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChequeNo.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Return Then
            txtDtChallanNo.Focus()
        End If
        modCommon.DisableCopy(e)


    End Sub

    Private Sub txtdtchequeno_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChequeNo.KeyPress
        ' Accepts digits and backspace (character code 8); any other key press is marked handled
        ' and not entered.
        If Not Char.IsDigit(e.KeyChar) Then
            If Asc(e.KeyChar) <> 8 Then
                e.Handled = True
            End If
        End If
    End Sub


    Private Sub txtdtchallanno_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChallanNo.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Return Then
            txtDtDateDeposit.Focus()
        End If
        modCommon.DisableCopy(e)
    End Sub

    ''' <summary>
    ''' Uses modCommon.integeronly rather than the integeron check used by the date boxes, and
    ''' replaces the typed character when it returns 0.
    ''' </summary>
    Private Sub txtdtchallanno_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChallanNo.KeyPress
        Dim valid As Integer
        valid = modCommon.integeronly(Asc(e.KeyChar))
        If valid = 0 Then e.KeyChar = ""
    End Sub

    Private Sub txtdtdatedeposit_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtDateDeposit.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Return Then
            cmbDtBankName.Focus()
        End If
    End Sub

    Private Sub txtdtdatedeposit_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtDateDeposit.KeyPress
        Dim valid As Integer
        valid = modCommon.integeron(Asc(e.KeyChar))
        If valid = 0 Then e.KeyChar = ""

    End Sub

    ''' <summary>
    ''' Recomputes the six-field total when the target total is edited. Others is not rebalanced
    ''' here, and any exception is ignored.
    ''' </summary>
    Private Sub txttaxdeposittotaltax1_keyup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxDepositTotalTax1.KeyUp
        Try
            Dim chclbajebachgyaba As Int64 = 0
            txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)
            chclbajebachgyaba = (Val(txtTaxDepositTotalTax1.Text) - Val(txtDtTotalAmount.Text))
            txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the deposit breakdown from every checked row each time one row's check changes. It
    ''' reads subitems 2 and 5 to 8, which the loaders fill with the row's total, income tax,
    ''' surcharge, cess and SHEC. With no row checked, every amount becomes 0.
    ''' </summary>
    Private Sub lsttaxdepositdetail_itemchecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lstTaxDepositDetail.ItemChecked

        Try
            Dim totincometax As Double = 0.0#
            Dim totsurcharge As Double = 0.0#
            Dim toteducationcess As Double = 0.0#
            Dim totshec As Double = 0.0#
            Dim subtotal As Double = 0.0#
            Dim itemCount As Int32
            itemCount = lstTaxDepositDetail.Items.Count
            For i As Int32 = 0 To itemCount - 1
                If lstTaxDepositDetail.Items(i).Checked Then
                    ' Only the income tax sum is passed through round1, with 0, after each row;
                    ' the other sums are plain additions.
                    totincometax = round1((totincometax + Val(lstTaxDepositDetail.Items(i).SubItems(5).Text)), 0)
                    totsurcharge = totsurcharge + Val(lstTaxDepositDetail.Items(i).SubItems(6).Text)
                    toteducationcess = toteducationcess + Val(lstTaxDepositDetail.Items(i).SubItems(7).Text)
                    totshec = totshec + Val(lstTaxDepositDetail.Items(i).SubItems(8).Text)
                    subtotal = subtotal + Val(lstTaxDepositDetail.Items(i).SubItems(2).Text)
                    ' SHEC is recomputed as whatever remains of the row totals after income tax,
                    ' surcharge and cess, so the four parts add up to the subtotal. For a total of
                    ' 1000 with income tax 970 and cess 20, SHEC is 10. Any difference left by
                    ' round1 on income tax falls into SHEC.
                    totshec = subtotal - (totincometax + totsurcharge + toteducationcess)
                End If
            Next
            ' Both the visible total and the target box used by the KeyUp balancing take the
            ' rounded subtotal.
            txtTaxDepositTotalTax.Text = round1(subtotal, 0)
            txtTaxDepositTotalTax1.Text = txtTaxDepositTotalTax.Text
            txtDtIncomeTax.Text = totincometax
            txtDtSurcharge.Text = totsurcharge
            ' The education cess box shows cess and SHEC combined, while the SHEC box still shows
            ' SHEC on its own.
            txtDtEducationCess.Text = toteducationcess + totshec
            txtDtSHEC.Text = totshec
            ' Interest, others and penalty are reset to 0 on every check change, so values typed
            ' there are lost when the selection changes.
            txtDtInterest.Text = 0
            txtDtOthers.Text = 0
            txtPenalty.Text = 0
            ' This sum equals the unrounded subtotal, and unlike the KeyUp totals it leaves out
            ' the fee box.
            txtDtTotalAmount.Text = totincometax + totsurcharge + toteducationcess + totshec
        Catch ex As Exception
            ' Exceptions are logged through Clslogger.LogInfo, and the fields keep whatever was
            ' set before the failure.
            Clslogger.LogInfo(ex)
        End Try

    End Sub

#End Region
    ''' <summary>
    ''' Fills the tax deposit list with transactions of the challan section that are either already
    ''' on the current challan or unassigned and paid in the chosen month. It then copies the
    ''' challan's header values from challanobject into the form.
    ''' </summary>
    Public Sub LoadDetailForEdit()
        ' Under Option Compare Text this check is case-insensitive. It stops when the section
        ' combo's SelectedValue is still a bound row object instead of a section code.
        If (Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView") Then
            Exit Sub
        End If
        Dim strSQL As String
        Dim dr As OleDbDataReader
        Dim getMonth As Int32
        ' Maps the month combo index to a calendar month number starting at April: index 0 gives
        ' 4, index 8 gives 12, index 9 gives 1 and index 11 gives 3.
        If cmbTaxDepositMonthValue.SelectedIndex > 8 Then
            getMonth = cmbTaxDepositMonthValue.SelectedIndex - 8
        Else
            getMonth = cmbTaxDepositMonthValue.SelectedIndex + 4
        End If
        strSQL = "Select DM.firstname as EmployeeName ,DT.* from DeducteeMaster DM inner join DeducteeTransactions DT on " & _
                 "DM.Deducteeid= Dt.DeducteeId where DT.SectionCode='" & Replace(Convert.ToString(CboSection.SelectedValue), "'", "''") & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & getMonth
        ' Each amount column is the sum of the user amount and its LessPres counterpart. Rows are
        ' limited to ChallanSection, the current organisation, finyear, a positive total tax, and
        ' a Challanid that is either the current challan or blank. Single quotes in string values
        ' are doubled before being placed in the SQL literal.
        strSQL = "Select DM.firstname as EmployeeName ,DT.TDSAmtUser + DT.TDSAmtUserLessPres AS  TDSAmt ,DT.SurchargeAmtUser + DT.SurAmtUserLessPres as SurchargeAmt, DT.ECAmtUser + DT.EcessAmtUserLessPres as ECessAmt,DT.SHECAmtUser + DT.SHECAmtUserLessPres as SHECAmt,DT.*,DM.PAN from  DeducteeMaster DM inner join DeducteeTransactions DT on DM.Deducteeid= Dt.DeducteeId  where DT.SectionCode='" & Replace(ChallanSection, "'", "''") & "' and DT.Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and finyear=" & finyear & " and DT.TotalTaxDeductedorCollected>0 and Dt.Challanid in ('" & Replace(gCurrentChallan, "'", "''") & "','') and "
        ' Adds the month rule: blank-challan rows must have been paid in getMonth, while rows
        ' already on the current challan are included whatever their payment month.
        strSQL = strSQL & "(  month(dt.dateamountpaid)=" & getMonth & " Or  Challanid ='" & Replace(gCurrentChallan, "'", "''") & "')"
        dr = ClsDLDataManager.getDataReader(strSQL)
        ' The list is emptied only when clearflag is True. The flag is set False once a row is
        ' added and back to True at the end, so the next completed load starts with a fresh list.
        If clearflag = True Then
            lstTaxDepositDetail.Items.Clear()
        End If
        Dim i As Integer = 0
        While dr.Read
            ' A new ListViewItem already holds subitem 0, its text, so these additions land at
            ' indexes 1 to 12. In order they are name, total tax, PAN, date, TDS, surcharge, cess,
            ' SHEC, transaction id, org id, deductee id and payment amount; the ItemChecked
            ' handler relies on this order.
            Dim lvwitem As New ListViewItem
            With lvwitem
                .SubItems.Add(Convert.ToString(dr("EmployeeName")))
                .SubItems.Add(Convert.ToString(dr("TotalTaxDeductedorCollected")))
                .SubItems.Add(Convert.ToString(dr("PAN")))
                ' Shows the date alone, in the current culture's short date form.
                .SubItems.Add(CDate(dr("DateTaxDeducted")).ToShortDateString())
                .SubItems.Add(Convert.ToString(dr("TDSAmt")))
                .SubItems.Add(Convert.ToString(dr("SurchargeAmt")))
                .SubItems.Add(Convert.ToString(dr("ECessAmt")))
                .SubItems.Add(Convert.ToString(dr("SHECAmt")))
                .SubItems.Add(Convert.ToString(dr("TransactionID")))
                .SubItems.Add(Convert.ToString(dr("orgid")))
                .SubItems.Add(Convert.ToString(dr("DeducteeID")))
                .SubItems.Add(Convert.ToString(dr("PaymentAmount")))
            End With
            lstTaxDepositDetail.Items.Add(lvwitem)
            clearflag = False
        End While
        dr.Close()

        ' The challan's stored total becomes the target used by the Interest KeyUp balancing.
        txtTaxDepositTotalTax1.Text = challanobject.TotalAmount
        txtDtChequeNo.Text = challanobject.ChequeNo

        ' Left-pads the cheque number with zeros to six characters. The loop runs from the current
        ' length to 5, so a length of 4 gets two zeros and a blank number becomes six zeros. A
        ' number longer than six is left as it is.
        If Len(txtDtChequeNo.Text) = 6 Then
        Else
            Dim LL As Integer
            LL = txtDtChequeNo.Text.Length()
            For i = LL To 5
                txtDtChequeNo.Text = "0" & txtDtChequeNo.Text
            Next
        End If
        txtDtChallanNo.Text = challanobject.ChallanNo
        ' Dates are written as a two-digit day, two-digit month and four-digit year, separated by
        ' " / " with spaces.
        txtDtChequeDate.Text = Format(challanobject.ChequeDate, "dd / MM / yyyy")
        txtDtDateDeposit.Text = Format(challanobject.DateDeposit, "dd / MM / yyyy")
        Dim dbread As String
        Try
            ' A non-blank result from the bank lookup by BSR code and organisation selects that
            ' account in CboAccountNO. Otherwise the BSR code is written straight into the bank
            ' code box. Any exception from the lookup is ignored, so the book entry flag and
            ' clearflag are still set.
            dbread = ClsDLDataManager.GetChallanBankDetail(challanobject.BSRCode, challanobject.Orgid)

            If Trim(dbread) <> "" Then

                CboAccountNO.SelectedValue = dbread
            Else
                txtDtBankCode.Text = challanobject.BSRCode
            End If
        Catch ex As Exception

        End Try


        txtTaxDepositTotalTax1.Text = challanobject.TotalAmount

        CHKBookEntry.Checked = challanobject.BookEntry
        clearflag = True
    End Sub

    ''' <summary>
    ''' Loads only the transactions already on the current challan for the section selected in
    ''' CboSection. It skips any transaction whose id appears as oldtransactionid on a transaction
    ''' row, then fills the challan fields from challanobject.
    ''' </summary>
    Public Sub LoadDetailForRevised()
        If (Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView") Then
            Exit Sub
        End If
        Dim strSQL As String
        Dim dr As OleDbDataReader
        Dim getMonth As Int32
        If cmbTaxDepositMonthValue.SelectedIndex > 8 Then
            getMonth = cmbTaxDepositMonthValue.SelectedIndex - 8
        Else
            getMonth = cmbTaxDepositMonthValue.SelectedIndex + 4
        End If
        strSQL = "Select DM.firstname as EmployeeName ,DT.* from DeducteeMaster DM inner join DeducteeTransactions DT on " & _
                 "DM.Deducteeid= Dt.DeducteeId where DT.SectionCode='" & Replace(Convert.ToString(CboSection.SelectedValue), "'", "''") & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & getMonth

        ' Unlike LoadDetailForEdit, the section comes from CboSection rather than ChallanSection,
        ' and there is no month filter.
        strSQL = "Select DM.firstname as EmployeeName ,DT.TDSAmtUser + DT.TDSAmtUserLessPres AS  TDSAmt ,DT.SurchargeAmtUser + DT.SurAmtUserLessPres as SurchargeAmt, DT.ECAmtUser + DT.EcessAmtUserLessPres as ECessAmt,DT.SHECAmtUser + DT.SHECAmtUserLessPres as SHECAmt,DT.*,DM.PAN from  DeducteeMaster DM inner join DeducteeTransactions DT on DM.Deducteeid= Dt.DeducteeId  where DT.SectionCode='" & Replace(Convert.ToString(CboSection.SelectedValue), "'", "''") & "' and DT.Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and finyear=" & finyear & " and DT.TotalTaxDeductedorCollected>0 and Dt.Challanid in ('" & Replace(gCurrentChallan, "'", "''") & "') and Dt.Transactionid not in (select oldtransactionid from deducteeTransactions)"
        dr = ClsDLDataManager.getDataReader(strSQL)
        If clearflag = True Then
            lstTaxDepositDetail.Items.Clear()
        End If
        Dim i As Integer = 0
        While dr.Read
            Dim lvwitem As New ListViewItem
            With lvwitem
                .SubItems.Add(Convert.ToString(dr("EmployeeName")))
                .SubItems.Add(Convert.ToString(dr("TotalTaxDeductedorCollected")))
                .SubItems.Add(Convert.ToString(dr("PAN")))
                .SubItems.Add(CDate(dr("DateTaxDeducted")).ToShortDateString())
                .SubItems.Add(Convert.ToString(dr("TDSAmt")))
                .SubItems.Add(Convert.ToString(dr("SurchargeAmt")))
                .SubItems.Add(Convert.ToString(dr("ECessAmt")))
                .SubItems.Add(Convert.ToString(dr("SHECAmt")))
                .SubItems.Add(Convert.ToString(dr("TransactionID")))
                .SubItems.Add(Convert.ToString(dr("orgid")))
                .SubItems.Add(Convert.ToString(dr("DeducteeID")))
                .SubItems.Add(Convert.ToString(dr("PaymentAmount")))
            End With
            lstTaxDepositDetail.Items.Add(lvwitem)
            clearflag = False
        End While
        dr.Close()
        ' Checking each row raises ItemChecked, so the breakdown fields are recomputed from all
        ' loaded rows. txtTaxDepositTotalTax1 is then overwritten with the challan's stored total,
        ' so the order of these steps decides which value the target box keeps.
        For i = 0 To lstTaxDepositDetail.Items.Count - 1
            lstTaxDepositDetail.Items(i).Checked = True
        Next

        txtTaxDepositTotalTax1.Text = challanobject.TotalAmount
        txtDtChequeNo.Text = challanobject.ChequeNo
        txtDtChallanNo.Text = challanobject.ChallanNo
        txtDtChequeDate.Text = Format(challanobject.ChequeDate, "dd / MM / yyyy")
        txtDtDateDeposit.Text = Format(challanobject.DateDeposit, "dd / MM / yyyy")

        ' Unlike LoadDetailForEdit, the cheque number is not padded, no bank lookup is made and
        ' the book entry box is left unchanged; the BSR code goes directly to the bank code box.
        txtDtBankCode.Text = challanobject.BSRCode

        clearflag = True
    End Sub
End Class
