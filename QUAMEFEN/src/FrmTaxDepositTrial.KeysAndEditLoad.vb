' Handles keyboard entry and running totals on the tax deposit form, and loads an existing
' challan's transactions either for editing or for a revised return. The key handlers move focus
' along a fixed Enter chain, mark Ctrl+V and Shift+Insert as handled, and filter characters
' through DecimalValid, integeron and integeronly. Checking rows in lstTaxDepositDetail sums their
' sub-item columns into the amount boxes, and key-up on interest and others recomputes
' txtDtTotalAmount from the same seven boxes. LoadDetailForEdit and LoadDetailForRevised fill the
' list and copy challanobject fields into the boxes. Both share clearflag, which decides whether
' the list is emptied first and is set back to True when a load finishes.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.ClsGRCCommonMaster
Imports Telerik.WinControls
Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Keeps the deposit total pinned to the target in txtTaxDepositTotalTax1 by absorbing the
    ''' difference into Others, never letting Others drop below zero.
    ''' </summary>
    Private Sub txtdtinterest_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtInterest.KeyUp
        Dim numabovetax As Long = 0

        ' Penalty is included in this sum, as in txttaxdeposittotaltax1_keyup.
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtPenalty.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)

        ' Excess of the entered total over the target, rounded to a whole number by CLng. A
        ' negative value means the total is under the target, and Others then grows. Example:
        ' income tax 1000, interest 0, others 0, target 1100 gives an excess of -100, so Others
        ' becomes 100.
        numabovetax = CLng(Val(txtDtTotalAmount.Text) - Val(txtTaxDepositTotalTax1.Text))
        txtDtOthers.Text = Val(txtDtOthers.Text) - numabovetax
        ' Clamping means a large excess cannot be fully absorbed. Example: income tax 1000,
        ' interest 200, others 100, target 1100 gives an excess of 200 and Others of -100, which
        ' is set to 0. The total is then 1200, still above the target.
        If Val(txtDtOthers.Text) < 0 Then
            txtDtOthers.Text = 0
        End If
        ' Recomputed because Others may have just changed.
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtPenalty.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)
    End Sub

    Private Sub txtdtinterest_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.LostFocus
        ' Val keeps only the leading numeric part, so "12abc" becomes 12 and non-numeric text
        ' becomes 0.
        txtDtInterest.Text = Val(txtDtInterest.Text)
    End Sub

    Private Sub txtdtothers_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtOthers.KeyUp
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtPenalty.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)
    End Sub

    Private Sub txtdtchequedate_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChequeDate.KeyDown
        ' Marks the paste shortcuts as handled. The same check recurs in the other KeyDown
        ' handlers of this file.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            cmbDtBankName.Focus()
        End If
    End Sub

    Private Sub txtdtchequedate_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChequeDate.KeyPress
        Dim value As Integer
        ' When integeron returns 0, the typed character is swapped for Chr(0) rather than being
        ' kept.
        value = integeron(Asc(e.KeyChar))
        If value = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtdtchequedate_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChequeDate.LostFocus
        Dim ex As Exception
        Try
            ' If chequedateformat throws, the box is emptied and focus returns to it so the date
            ' must be typed again.
            chequedateformat()
        Catch ex
            txtDtChequeDate.Text = ""
            txtDtChequeDate.Focus()
        End Try
    End Sub

    Private Sub txtdtothers_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.LostFocus
        txtDtOthers.Text = Val(txtDtOthers.Text)
    End Sub

    Private Sub txtdtincometax_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtIncomeTax.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDtSurcharge.Focus()
        End If
    End Sub

    Private Sub txtdtincometax_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtIncomeTax.KeyPress
        DecimalValid(sender, e)
    End Sub
    Private Sub txtFeeDep_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFeeDep.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtdtsurcharge_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtSurcharge.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            txtDtEducationCess.Focus()
        End If
    End Sub

    Private Sub txtdtsurcharge_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSurcharge.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtdteducationcess_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtEducationCess.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            txtDtSHEC.Focus()
        End If
    End Sub

    Private Sub txtdteducationcess_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtEducationCess.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtdtshec_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtSHEC.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDtInterest.Focus()
        End If
    End Sub

    Private Sub txtdtshec_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSHEC.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub cmbdtbankname_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDtBankName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDtBankCode.Focus()
        End If
    End Sub

    Private Sub txtdtinterest_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtInterest.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            txtDtOthers.Focus()
        End If
    End Sub

    Private Sub txtdtinterest_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtInterest.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtdtothers_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtOthers.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            txtPenalty.Focus()
        End If
    End Sub

    Private Sub txtdtothers_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtOthers.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub txtdtchequeno_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChequeNo.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            txtDtChallanNo.Focus()
        End If
        ' Called after the Enter check, so focus has already moved when DisableCopy sees the key.
        DisableCopy(e)
    End Sub

    Private Sub txtdtchequeno_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChequeNo.KeyPress
        ' Only digits and backspace (code 8) are accepted.
        If Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdtchallanno_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChallanNo.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            txtDtDateDeposit.Focus()
        End If
        DisableCopy(e)
    End Sub

    Private Sub txtdtchallanno_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChallanNo.KeyPress
        Dim value As Integer
        ' Uses integeronly here, whereas the two date boxes use integeron.
        value = integeronly(Asc(e.KeyChar))
        If value = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtdtdatedeposit_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtDateDeposit.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            cmbDtBankName.Focus()
        End If
    End Sub

    Private Sub txtdtdatedeposit_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtDateDeposit.KeyPress
        Dim value As Integer
        value = integeron(Asc(e.KeyChar))
        If value = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txttaxdeposittotaltax1_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxDepositTotalTax1.KeyUp
        Try
            Dim numabovetax As Long = 0

            ' The total is rebuilt from the seven amount boxes. Any exception in this handler is
            ' swallowed without logging.
            txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtPenalty.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)

            numabovetax = CLng(Val(txtTaxDepositTotalTax1.Text) - Val(txtDtTotalAmount.Text))
            txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtPenalty.Text) + Val(txtFeeDep.Text)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on every check or uncheck and recomputes all totals from scratch over the checked rows.
    ''' Sub-item indexes follow the layout built in the load methods: 2 total tax, 5 TDS, 6
    ''' surcharge, 7 education cess, 8 SHEC.
    ''' </summary>
    Private Sub lsttaxdepositdetail_itemchecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lstTaxDepositDetail.ItemChecked
        Try
            Dim totalincometax As Double = 0
            Dim totalsurcharge As Double = 0
            Dim totaleducationcess As Double = 0
            Dim totalshec As Double = 0
            Dim totalamount As Double = 0
            Dim itemcount As Integer = lstTaxDepositDetail.Items.Count
            Dim i As Integer = 0
            For i = 0 To itemcount - 1
                If lstTaxDepositDetail.Items(i).Checked Then
                    ' The income tax running total goes through round1 with 0 after each row,
                    ' unlike the other totals.
                    totalincometax = round1(totalincometax + Val(lstTaxDepositDetail.Items(i).SubItems(5).Text), 0)
                    totalsurcharge = totalsurcharge + Val(lstTaxDepositDetail.Items(i).SubItems(6).Text)
                    totaleducationcess = totaleducationcess + Val(lstTaxDepositDetail.Items(i).SubItems(7).Text)
                    totalshec = totalshec + Val(lstTaxDepositDetail.Items(i).SubItems(8).Text)
                    totalamount = totalamount + Val(lstTaxDepositDetail.Items(i).SubItems(2).Text)
                    ' Replaces the SHEC value just read with the remainder of the row totals after
                    ' income tax, surcharge and cess. Example: total 1030, TDS 1000, surcharge 0,
                    ' cess 20 gives SHEC 10.
                    totalshec = totalamount - (totalincometax + totalsurcharge + totaleducationcess)
                End If
            Next
            ' The rounded total also becomes the target in txtTaxDepositTotalTax1 that the
            ' interest key-up handler balances against.
            txtTaxDepositTotalTax.Text = round1(totalamount, 0)
            txtTaxDepositTotalTax1.Text = txtTaxDepositTotalTax.Text
            txtDtIncomeTax.Text = totalincometax
            txtDtSurcharge.Text = totalsurcharge
            ' The education cess box carries cess plus the SHEC remainder. With the example above
            ' it shows 30, while the SHEC box shows 10.
            txtDtEducationCess.Text = totaleducationcess + totalshec
            txtDtSHEC.Text = totalshec
            ' Interest, others and penalty are reset on every check change, so any manual entries
            ' in them are lost. The fee box is left as it is.
            txtDtInterest.Text = 0
            txtDtOthers.Text = 0
            txtPenalty.Text = 0
            ' Fee, interest, others and penalty are not part of this sum. With the example above
            ' it gives 1030.
            txtDtTotalAmount.Text = totalincometax + totalsurcharge + totaleducationcess + totalshec
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Doubles each single quote so the value can sit inside a quoted SQL literal, for example
        ' "A'B" becomes "A''B".
        Return Replace(value, "'", "''")
    End Function

    Public Sub LoadDetailForEdit()
        ' When SelectedValue is still the bound row object rather than its key value, its string
        ' form matches this text and the load is skipped.
        If Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView" Then Exit Sub
        Dim sQuery As String
        Dim reader As OleDb.OleDbDataReader
        Dim intValue As Integer

        ' Maps a list that starts in April to calendar months: indexes 0 to 8 give 4 to 12, and
        ' indexes 9 to 11 give 1 to 3. Example: index 10 gives 2.
        If cmbTaxDepositMonthValue.SelectedIndex > 8 Then
            intValue = cmbTaxDepositMonthValue.SelectedIndex - 8
        Else
            intValue = cmbTaxDepositMonthValue.SelectedIndex + 4
        End If
        '## following query and datareader part are used to get AmountPaid,TDSAmount,SurchargeAmount,ECessAmount,SHECAmount Details of the Deductees from DeducteeTransactions
        sQuery = "Select DM.firstname as EmployeeName ,DT.* from DeducteeMaster DM inner join DeducteeTransactions DT on DM.Deducteeid= Dt.DeducteeId where DT.SectionCode='" & Convert.ToString(CboSection.SelectedValue) & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & intValue
        ' Selects transactions for ChallanSection, the current org and finyear with positive tax.
        ' Each row must have a challan id that is either gCurrentChallan or blank, and it must
        ' either be paid in the chosen month or already sit on the current challan. TDS,
        ' surcharge, cess and SHEC each add the user amount to its LessPres counterpart. finyear
        ' and intValue go into the text unquoted.
        sQuery = "Select DM.firstname as EmployeeName ,DT.TDSAmtUser + DT.TDSAmtUserLessPres AS  TDSAmt ,DT.SurchargeAmtUser + DT.SurAmtUserLessPres as SurchargeAmt, DT.ECAmtUser + DT.EcessAmtUserLessPres as ECessAmt,DT.SHECAmtUser + DT.SHECAmtUserLessPres as SHECAmt,DT.*,DM.PAN from  DeducteeMaster DM inner join DeducteeTransactions DT on DM.Deducteeid= Dt.DeducteeId  where DT.SectionCode='" & SqlText(ChallanSection) & "' and DT.Orgid='" & SqlText(My.Settings.gCurrentOrgID) & "' and finyear=" & finyear & " and DT.TotalTaxDeductedorCollected>0 and Dt.Challanid in ('" & SqlText(gCurrentChallan) & "','') and (  month(dt.dateamountpaid)=" & intValue & " Or  Challanid ='" & SqlText(gCurrentChallan) & "')"
        reader = DataAccessLayer.ClsDLDataManager.getDataReader(sQuery)
        ' clearflag is True after every completed load, so the list is normally emptied. It turns
        ' False once any row is read.
        If clearflag = True Then
            lstTaxDepositDetail.Items.Clear()
        End If
        Dim i As Integer = 0
        While reader.Read
            clearflag = False
            ' The new item's text is sub-item 0, so the columns added below land at indexes 1 to
            ' 12: name, total tax, PAN, date deducted, TDS, surcharge, cess, SHEC, transaction id,
            ' org id, deductee id, payment amount.
            Dim item As New ListViewItem
            item.SubItems.Add(Convert.ToString(reader.Item("EmployeeName")))
            item.SubItems.Add(Convert.ToString(reader.Item("TotalTaxDeductedorCollected")))
            item.SubItems.Add(Convert.ToString(reader.Item("PAN")))
            ' A null date shows as empty; otherwise the date alone, in the culture's short date form.
            item.SubItems.Add(If(IsDBNull(reader.Item("DateTaxDeducted")), "", CDate(reader.Item("DateTaxDeducted")).ToShortDateString()))
            item.SubItems.Add(Convert.ToString(reader.Item("TDSAmt")))
            item.SubItems.Add(Convert.ToString(reader.Item("SurchargeAmt")))
            item.SubItems.Add(Convert.ToString(reader.Item("ECessAmt")))
            item.SubItems.Add(Convert.ToString(reader.Item("SHECAmt")))
            item.SubItems.Add(Convert.ToString(reader.Item("TransactionID")))
            item.SubItems.Add(Convert.ToString(reader.Item("orgid")))
            item.SubItems.Add(Convert.ToString(reader.Item("DeducteeID")))
            item.SubItems.Add(Convert.ToString(reader.Item("PaymentAmount")))
            lstTaxDepositDetail.Items.Add(item)
        End While
        reader.Close()
        ' Loaded rows start unchecked here, so the itemchecked totals are not run for them and the
        ' boxes keep whatever they held before.
        txtTaxDepositTotalTax1.Text = challanobject.TotalAmount
        txtDtChequeNo.Text = challanobject.ChequeNo
        ' Left-pads the cheque number with zeros to six characters. Example: "1234" runs the loop
        ' for i = 4 and 5, giving "001234". An empty value becomes "000000". Longer values are
        ' left unchanged because the loop does not run.
        If Len(txtDtChequeNo.Text) = 6 Then

        Else
            Dim w As Integer = txtDtChequeNo.Text.Length
            For i = w To 5
                txtDtChequeNo.Text = "0" + txtDtChequeNo.Text
            Next
        End If
        txtDtChallanNo.Text = challanobject.ChallanNo
        ' The "/" in this pattern is the culture's date separator, and the spaces around it stay
        ' in the text.
        txtDtChequeDate.Text = Format(challanobject.ChequeDate, "dd / MM / yyyy")
        txtDtDateDeposit.Text = Format(challanobject.DateDeposit, "dd / MM / yyyy")

        Dim strdep As String
        Try
            ' A non-blank result selects the matching account in CboAccountNO. Otherwise the raw
            ' BSR code goes into the bank code box. Any exception here is ignored, and the
            ' remaining fields are still filled.
            strdep = GetChallanBankDetail(challanobject.BSRCode, challanobject.Orgid)
            If Trim(strdep) <> "" Then
                CboAccountNO.SelectedValue = strdep
            Else
                txtDtBankCode.Text = challanobject.BSRCode
            End If
        Catch ex As Exception

        End Try
        ' Sets the target again after the bank lookup.
        txtTaxDepositTotalTax1.Text = challanobject.TotalAmount
        CHKBookEntry.Checked = challanobject.BookEntry
        clearflag = True
    End Sub
    ''' <summary>
    ''' Unlike the edit load, this one filters on CboSection rather than ChallanSection, ignores the
    ''' selected month, and takes only rows already on the current challan. It skips any transaction
    ''' whose id appears as an oldtransactionid, checks every row, and does not pad the cheque
    ''' number or look up the bank account.
    ''' </summary>
    Public Sub LoadDetailForRevised()
        If Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView" Then Exit Sub
        Dim sQuery As String
        Dim reader As OleDb.OleDbDataReader
        Dim intValue As Integer

        If cmbTaxDepositMonthValue.SelectedIndex > 8 Then
            intValue = cmbTaxDepositMonthValue.SelectedIndex - 8
        Else
            intValue = cmbTaxDepositMonthValue.SelectedIndex + 4
        End If
        '## following query and datareader part are used to get AmountPaid,TDSAmount,SurchargeAmount,ECessAmount,SHECAmount Details of the Deductees from DeducteeTransactions
        sQuery = "Select DM.firstname as EmployeeName, DT.* from DeducteeMaster DM inner join DeducteeTransactions DT on DM.Deducteeid= Dt.DeducteeId where DT.SectionCode='" & Convert.ToString(CboSection.SelectedValue) & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & intValue
        sQuery = "Select DM.firstname as EmployeeName ,DT.TDSAmtUser + DT.TDSAmtUserLessPres AS  TDSAmt ,DT.SurchargeAmtUser + DT.SurAmtUserLessPres as SurchargeAmt, DT.ECAmtUser + DT.EcessAmtUserLessPres as ECessAmt,DT.SHECAmtUser + DT.SHECAmtUserLessPres as SHECAmt,DT.*,DM.PAN from  DeducteeMaster DM inner join DeducteeTransactions DT on DM.Deducteeid= Dt.DeducteeId  where DT.SectionCode='" & SqlText(Convert.ToString(CboSection.SelectedValue)) & "' and DT.Orgid='" & SqlText(My.Settings.gCurrentOrgID) & "' and finyear=" & finyear & " and DT.TotalTaxDeductedorCollected>0 and Dt.Challanid in ('" & SqlText(gCurrentChallan) & "') and Dt.Transactionid not in (select oldtransactionid from deducteeTransactions)"
        reader = getDataReader(sQuery)
        If clearflag = True Then
            lstTaxDepositDetail.Items.Clear()
        End If
        Dim i As Integer = 0
        While reader.Read
            clearflag = False
            Dim item As New ListViewItem
            item.SubItems.Add(Convert.ToString(reader.Item("EmployeeName")))
            item.SubItems.Add(Convert.ToString(reader.Item("TotalTaxDeductedorCollected")))
            item.SubItems.Add(Convert.ToString(reader.Item("PAN")))
            item.SubItems.Add(If(IsDBNull(reader.Item("DateTaxDeducted")), "", CDate(reader.Item("DateTaxDeducted")).ToShortDateString()))
            item.SubItems.Add(Convert.ToString(reader.Item("TDSAmt")))
            item.SubItems.Add(Convert.ToString(reader.Item("SurchargeAmt")))
            item.SubItems.Add(Convert.ToString(reader.Item("ECessAmt")))
            item.SubItems.Add(Convert.ToString(reader.Item("SHECAmt")))
            item.SubItems.Add(Convert.ToString(reader.Item("TransactionID")))
            item.SubItems.Add(Convert.ToString(reader.Item("orgid")))
            item.SubItems.Add(Convert.ToString(reader.Item("DeducteeID")))
            item.SubItems.Add(Convert.ToString(reader.Item("PaymentAmount")))
            lstTaxDepositDetail.Items.Add(item)
        End While
        reader.Close()
        ' Checking each row raises ItemChecked, so the itemchecked handler recomputes the amount
        ' boxes once per row. The last pass reflects all rows.
        For i = 0 To lstTaxDepositDetail.Items.Count - 1
            lstTaxDepositDetail.Items(i).Checked = True
        Next
        ' Set after the checks, so it overrides the target that the itemchecked handler wrote from
        ' the row totals.
        txtTaxDepositTotalTax1.Text = challanobject.TotalAmount
        txtDtChequeNo.Text = challanobject.ChequeNo
        txtDtChallanNo.Text = challanobject.ChallanNo
        txtDtChequeDate.Text = Format(challanobject.ChequeDate, "dd / MM / yyyy")
        txtDtDateDeposit.Text = Format(challanobject.DateDeposit, "dd / MM / yyyy")
        ' The BSR code always goes to the text box here, and CHKBookEntry is left as it is.
        txtDtBankCode.Text = challanobject.BSRCode
        clearflag = True
    End Sub

End Class
