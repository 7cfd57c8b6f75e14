' Loads and formats the challan entry part of the tax deposit form: it fills the month, bank and
' section pickers, lists the chosen section's deductee transactions that have no challan for the
' chosen month, and formats and checks the entered dates and amounts. Months are numbered April =
' 1 to March = 12 within financial year finyear, and the fourth quarter's labels carry finyear +
' 1. monthadd writes the month labels that SetChallanMonth, datecalc and findquarter1 later read
' back, so their spelling must stay in step. Changing the month clears the amount boxes, reloads
' lstTaxDepositDetail through loaddetail and stores the month on challanobject. calculate_employee
' reads columns by position from rows that loaddetail built, so the column order is shared between
' them. Option Compare Text makes the =, <> and Select Case string tests here ignore case, and the
' lowercase labels in datecalc and findquarter1 depend on that.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub loaddetail()

        ' While the section combo is still being bound, SelectedValue can be the whole
        ' DataRowView, whose ToString gives this type name; loading then would query with a
        ' meaningless section code.
        If Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView" Then
            Exit Sub
        End If
        Dim strsql As String
        Dim objrd As OleDbDataReader

        Dim nvalue As Integer
        ' The month number is the list position plus the quarter's offset, the same April = 1
        ' numbering as SetChallanMonth. For example, quarter 2 with index 1 gives 5, which the
        ' query below turns into calendar month 8.
        If gCurrentQuarter = 1 Then
            nvalue = cmbTaxDepositMonthValue.SelectedIndex + 1
        ElseIf gCurrentQuarter = 2 Then
            nvalue = cmbTaxDepositMonthValue.SelectedIndex + 4
        ElseIf gCurrentQuarter = 3 Then
            nvalue = cmbTaxDepositMonthValue.SelectedIndex + 7
        ElseIf gCurrentQuarter = 4 Then
            nvalue = cmbTaxDepositMonthValue.SelectedIndex + 10
        End If
        strsql = "Select DM.firstname as EmployeeName ,DT.* from DeducteeMaster DM inner join DeducteeTransactions DT on DM.Deducteeid= Dt.DeducteeId where DT.SectionCode='" & Convert.ToString(CboSection.SelectedValue) & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & nvalue
        ' Each amount column adds the user-entered part to the "less pres" part. Only rows with an
        ' empty Challanid are listed, for the current organisation, finyear and a positive total
        ' tax. The fiscal month is turned back into a calendar month: quarter 4 with index 0 gives
        ' 10, and (10 + 2) Mod 12 + 1 = 1, January.
        strsql = "Select DM.firstname as EmployeeName ,DT.TDSAmtUser + DT.TDSAmtUserLessPres AS  TDSAmt ,DT.SurchargeAmtUser + DT.SurAmtUserLessPres as SurchargeAmt, DT.ECAmtUser + DT.EcessAmtUserLessPres as ECessAmt,DT.SHECAmtUser + DT.SHECAmtUserLessPres as SHECAmt,DT.*,DM.PAN from  DeducteeMaster DM inner join DeducteeTransactions DT on DM.Deducteeid= Dt.DeducteeId " & _
            " where DT.SectionCode='" & Convert.ToString(CboSection.SelectedValue).Replace("'", "''") & "' and DT.Orgid='" & My.Settings.gCurrentOrgID.Replace("'", "''") & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & ((nvalue + 2) Mod 12) + 1 & " and finyear=" & finyear & " and DT.TotalTaxDeductedorCollected>0"

        objrd = DataAccessLayer.ClsDLDataManager.getDataReader(strsql)
        ' The list is cleared only when clearflag is True on entry, and it is left True on exit,
        ' so a second call adds rows to an empty list unless clearflag is reset first.
        If clearflag = True Then
            lstTaxDepositDetail.Items.Clear()
        End If

        Dim nrowcount As Integer = 0
        Do While objrd.Read

            ' The item's own text stays empty, so sub-item 0 is blank and the fields start at
            ' index 1. Total tax is at index 2 and DeducteeID at index 11; calculate_employee
            ' reads both by those numbers.
            Dim litm As New ListViewItem
            litm.SubItems.Add(Convert.ToString(objrd("EmployeeName")))
            litm.SubItems.Add(Convert.ToString(objrd("TotalTaxDeductedorCollected")))
            litm.SubItems.Add(Convert.ToString(objrd("PAN")))
            ' Shows the date alone, in the culture's short date form.
            litm.SubItems.Add(CDate(objrd("DateTaxDeducted")).ToShortDateString())
            litm.SubItems.Add(Convert.ToString(objrd("TDSAmt")))

            litm.SubItems.Add(Convert.ToString(objrd("SurchargeAmt")))
            litm.SubItems.Add(Convert.ToString(objrd("ECessAmt")))
            litm.SubItems.Add(Convert.ToString(objrd("SHECAmt")))

            litm.SubItems.Add(Convert.ToString(objrd("TransactionID")))
            litm.SubItems.Add(Convert.ToString(objrd("orgid")))
            litm.SubItems.Add(Convert.ToString(objrd("DeducteeID")))

            litm.SubItems.Add(Convert.ToString(objrd("PaymentAmount")))
            lstTaxDepositDetail.Items.Add(litm)
            clearflag = False

        Loop
        objrd.Close()
        lblSection.Text = CboSection.Text
        clearflag = True
        ' blankvalue puts "0" in the challan number box, and this turns that placeholder back into
        ' an empty box; any other value is kept.
        If txtDtChallanNo.Text = "0" Then txtDtChallanNo.Text = ""


    End Sub
    ''' <summary>
    ''' Gives each listed box the same menu after emptying it, so right-clicking them offers no
    ''' commands.
    ''' </summary>
    Public Sub rightclickdisable()
        ConMenu.MenuItems.Clear()

        txtDtChequeDate.ContextMenu = ConMenu
        txtPenalty.ContextMenu = ConMenu
        txtDtEducationCess.ContextMenu = ConMenu
        txtDtTotalAmount.ContextMenu = ConMenu
        txtDtIncomeTax.ContextMenu = ConMenu
        txtDtSurcharge.ContextMenu = ConMenu
        txtDtEducationCess.ContextMenu = ConMenu
        txtDtSHEC.ContextMenu = ConMenu
        txtDtInterest.ContextMenu = ConMenu
        txtDtOthers.ContextMenu = ConMenu
        txtDtDateDeposit.ContextMenu = ConMenu
        txtDtChequeNo.ContextMenu = ConMenu
        txtDtChallanNo.ContextMenu = ConMenu
        txtDtBankCode.ContextMenu = ConMenu
        txtDtBankAddress.ContextMenu = ConMenu
        txtTaxDepositTotalTax1.ContextMenu = ConMenu
    End Sub
    Private Sub cmbdtbankname_selectedindexchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDtBankName.SelectedIndexChanged

        ' In book entry mode the bank code box is not filled from the bank, and
        ' challanobject.BankName is not updated either.
        If Me.CHKBookEntry.Checked = True Then
            Exit Sub
        End If

        ' The address combo is bound to the same table as the bank name combo, so the same index
        ' selects the same bank row. The bank code comes from that row's BSRCode, which is the
        ' name combo's value member.
        If ComboBoxBnkAdd.Items.Count > 0 Then
            ComboBoxBnkAdd.SelectedIndex = cmbDtBankName.SelectedIndex
            txtDtBankCode.Text = Convert.ToString(cmbDtBankName.SelectedValue)

        End If
        challanobject.BankName = cmbDtBankName.Text

    End Sub

    Public Sub addbankname()
        ComboBoxBnkAdd.DataSource = Nothing
        Dim str As String
        Dim dt As New DataTable


        dt.Clear()
        Dim dr As DataRow
        Dim flag As Boolean
        ' Only banks with a BSR code are listed, sorted by it. Single quotes in the organisation
        ' code are doubled so the code cannot end the SQL string early.
        str = "select BankAddress,BankName,BankBranch,BSRCode,AccountNo,RowID  from orgbankdetails where orgid = '" & Convert.ToString(a_orgcode).Replace("'", "''") & "' and bsrcode <> ''  order by bsrcode "
        dt = DataAccessLayer.ClsDLDataManager.getTable(str, True, flag)

        ' A blank row is appended after the banks, with a fresh GUID as its RowID so its account
        ' value differs from every real row. It gives the user an empty choice at the last
        ' position.
        dr = dt.NewRow
        dr.BeginEdit()
        dr(0) = " "
        dr(1) = " "
        dr(2) = " "
        dr(3) = " "
        dr(4) = " "
        dr(5) = Guid.NewGuid.ToString
        dr.EndEdit()
        dt.Rows.Add(dr)

        ' All three combos show different columns of this one table, so one row index means the
        ' same bank in each.
        ComboBoxBnkAdd.DataSource = dt
        ComboBoxBnkAdd.DisplayMember = "BankAddress"
        ComboBoxBnkAdd.ValueMember = "BankName"

        cmbDtBankName.DataSource = dt
        cmbDtBankName.DisplayMember = "BankName"
        cmbDtBankName.ValueMember = "BSRCode"

        CboAccountNO.DataSource = dt
        CboAccountNO.DisplayMember = "AccountNo"
        CboAccountNO.ValueMember = "RowID"
        If Me.cmbDtBankName.Items.Count > 1 Then
            ' Moving 0 to 1 to 0 makes SelectedIndexChanged fire even when index 0 was already
            ' selected, so the handlers above fill the bank code and address for the first row.
            Me.cmbDtBankName.SelectedIndex = 0
            Me.cmbDtBankName.SelectedIndex = 1
            Me.cmbDtBankName.SelectedIndex = 0

            Me.ComboBoxBnkAdd.SelectedIndex = 0
            Me.ComboBoxBnkAdd.SelectedIndex = 1
            Me.ComboBoxBnkAdd.SelectedIndex = 0
            ' More than two rows means at least two banks plus the blank row. If the first row
            ' shows no bank name, the second row is chosen in all three combos.
            If dt.Rows.Count > 2 Then
                If Len(cmbDtBankName.Text) < 1 Then
                    cmbDtBankName.SelectedIndex = 1
                    ComboBoxBnkAdd.SelectedIndex = 1
                    CboAccountNO.SelectedIndex = 1
                End If
            End If
        End If
    End Sub

    Public Sub monthadd()
        With cmbTaxDepositMonthValue
            ' Builds labels such as "April 2015". Quarter 4 uses finyear + 1 because January to
            ' March fall in the next calendar year. Any other quarter value leaves the list as it
            ' was.
            If gCurrentQuarter = 1 Then
                .Items.Clear()
                .Items.Add("April " & finyear.ToString)
                .Items.Add("May " & finyear.ToString)
                .Items.Add("June " & finyear.ToString)
            ElseIf gCurrentQuarter = 2 Then
                .Items.Clear()
                .Items.Add("July " & finyear.ToString)
                .Items.Add("Aug " & finyear.ToString)
                .Items.Add("Sep " & finyear.ToString)
            ElseIf gCurrentQuarter = 3 Then
                .Items.Clear()
                .Items.Add("Oct " & finyear.ToString)
                .Items.Add("Nov " & finyear.ToString)
                .Items.Add("Dec " & finyear.ToString)
            ElseIf gCurrentQuarter = 4 Then
                .Items.Clear()
                .Items.Add("Jan " & (finyear + 1).ToString)
                .Items.Add("Feb " & (finyear + 1).ToString)
                .Items.Add("March " & (finyear + 1).ToString)

            End If
        End With
    End Sub
    ''' <summary>
    ''' Maps the label to the fiscal month, April = 1 to March = 12. String.Contains is
    ''' case-sensitive regardless of Option Compare, so the names must match monthadd's capitals.
    ''' Text with no match leaves ChallanMonth unchanged.
    ''' </summary>
    Private Sub SetChallanMonth()
        If Me.cmbTaxDepositMonthValue.Text.Contains("April") Then
            challanobject.ChallanMonth = 1
        ElseIf cmbTaxDepositMonthValue.Text.Contains("May") Then
            challanobject.ChallanMonth = 2
        ElseIf cmbTaxDepositMonthValue.Text.Contains("June") Then
            challanobject.ChallanMonth = 3
        ElseIf cmbTaxDepositMonthValue.Text.Contains("July") Then
            challanobject.ChallanMonth = 4
        ElseIf cmbTaxDepositMonthValue.Text.Contains("Aug") Then
            challanobject.ChallanMonth = 5
        ElseIf cmbTaxDepositMonthValue.Text.Contains("Sep") Then
            challanobject.ChallanMonth = 6
        ElseIf cmbTaxDepositMonthValue.Text.Contains("Oct") Then
            challanobject.ChallanMonth = 7
        ElseIf cmbTaxDepositMonthValue.Text.Contains("Nov") Then
            challanobject.ChallanMonth = 8
        ElseIf cmbTaxDepositMonthValue.Text.Contains("Dec") Then
            challanobject.ChallanMonth = 9
        ElseIf cmbTaxDepositMonthValue.Text.Contains("Jan") Then
            challanobject.ChallanMonth = 10
        ElseIf cmbTaxDepositMonthValue.Text.Contains("Feb") Then
            challanobject.ChallanMonth = 11
        ElseIf cmbTaxDepositMonthValue.Text.Contains("March") Then
            challanobject.ChallanMonth = 12

        End If
    End Sub
    ''' <summary>
    ''' Puts "0" into every amount, cheque and challan box.
    ''' </summary>
    Public Sub blankvalue()
        txtDtTotalAmount.Text = "0"
        txtDtIncomeTax.Text = "0"
        txtDtSurcharge.Text = "0"
        txtDtEducationCess.Text = "0"
        txtDtSHEC.Text = "0"
        txtDtInterest.Text = "0"
        txtDtOthers.Text = "0"

        txtDtChequeNo.Text = "0"
        txtDtChallanNo.Text = "0"
        txtTaxDepositTotalTax1.Text = "0"

        txtPenalty.Text = "0"
        txtInterestR.Text = "0"
        txtOthersR.Text = "0"

    End Sub
    Public Sub dateformat()
        Try
            If txtDtDateDeposit.Text = "" Then
                Exit Sub
            End If
            ' Parses the text with CDate using the current culture and rewrites it with spaced
            ' separators, as in "05 / 04 / 2015". Text that cannot be parsed empties the box, and
            ' an empty box is left alone.
            txtDtDateDeposit.Text = Format(CDate(txtDtDateDeposit.Text), "dd / MM / yyyy")
        Catch ex As Exception
            txtDtDateDeposit.Text = ""
        End Try
    End Sub
    Public Function chequedateformat() As Boolean
        Try
            chequedateformat = True
            ' Val gives 0 for an empty or non-numeric cheque number, so the date is reformatted
            ' only for a non-zero cheque number. The result is False only when CDate fails, and in
            ' that case the date box is emptied.
            If Val(txtDtChequeNo.Text) <> 0 Then
                If (txtDtChequeNo.Text) <> "" Then
                    If (txtDtChequeDate.Text) <> "" Then
                        txtDtChequeDate.Text = Format(CDate(txtDtChequeDate.Text), "dd / MM / yyyy")
                        chequedateformat = True
                        Exit Function
                    End If
                End If
            End If
        Catch ex As Exception
            txtDtChequeDate.Text = ""
            chequedateformat = False
        End Try

    End Function


    Public Function round1(ByVal nvalue As Double, ByVal ndigits As Integer) As Double

        ' Int rounds down, so adding 0.5 rounds halves upward. For example round1(12.345, 2)
        ' computes 1234.5 + 0.5 = 1235, giving 12.35, and round1(-2.5, 0) gives -2.
        round1 = Int(nvalue * (10 ^ ndigits) + 0.5) / 10 ^ ndigits

    End Function
    Public Function checkbalance() As Boolean
        ' When the challan group is hidden, Exit Function returns the Boolean default, False. An
        ' empty total also gives False, but without a message.
        If grpTaxDepositDetailChallan.Visible = True Then
            If txtDtTotalAmount.Text = "" Then
                checkbalance = False
            ElseIf Val(txtTaxDepositTotalTax.Text) <= Val(txtDtTotalAmount.Text) Then
                checkbalance = True
            Else
                ShowMessage("total amount of 'income tax, surcharge, education cess, shec' should match with total tax deducted", MessageBoxButtons.OK, _
                sProdName, MessageBoxIcon.Information)
                checkbalance = False
            End If
        Else
            Exit Function
        End If
    End Function

    Public Sub calculate_employee(ByVal rowcount As Integer, ByRef tds As Double, ByRef surcharge As Double, ByRef ecess As Double, ByRef shec As Double)
        Dim ttds As Double = 0
        Dim tsurcharge As Double = 0
        Dim tecess As Double = 0
        Dim tshec As Double = 0

        ' For an unchecked row the ByRef outputs are left as the caller passed them. The surcharge
        ' flag is looked up for year finyear + 1, using DeducteeID from sub-item 11. The reader is
        ' closed before the amounts are worked out.
        If lstTaxDepositDetail.Items(rowcount).Checked = True Then
            Dim dr As OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader("select surcharge from section192 where empid='" & lstTaxDepositDetail.Items(rowcount).SubItems(11).Text.Replace("'", "''") & "' and finyear=" & finyear + 1 & " ")
            Dim hasSurcharge As Boolean = dr.Read() AndAlso Val(Convert.ToString(dr(0))) > 0
            dr.Close()
            If hasSurcharge Then

                ' Sub-item 2 is the row's total tax. The divisor 1.133 equals 1.1 × 1.03, which
                ' removes a 10% surcharge and then 3% on tax plus surcharge. Total 1133 gives tds
                ' 1000, surcharge 100, ecess round(1100 × 0.02) = 22, and shec is whatever
                ' remains, 1133 − 1122 = 11.
                tds = round1(Val(lstTaxDepositDetail.Items(rowcount).SubItems(2).Text) / 1.133, 0)

                ttds = ttds + tds
                surcharge = round1(tds * 0.1, 0)
                tsurcharge = tsurcharge + surcharge
                ecess = round1((tds + surcharge) * 0.02, 0)
                tecess = tecess + ecess
                ' Because shec is taken as the remainder, the four parts always add up to the
                ' rounded total, and rounding differences end up in shec.
                shec = round1((Val(lstTaxDepositDetail.Items(rowcount).SubItems(2).Text)), 0) - (tds + surcharge + ecess)
                tshec = tshec + shec

            Else
                ' With no surcharge only the 3% is removed. Total 1030 gives tds 1000, ecess 20
                ' and shec 1030 − 1020 = 10.
                tds = round1(Val(lstTaxDepositDetail.Items(rowcount).SubItems(2).Text) / 1.03, 0)
                ttds = ttds + tds
                surcharge = 0
                ecess = round1(tds * 0.02, 0)
                tecess = tecess + ecess
                shec = round1((Val(lstTaxDepositDetail.Items(rowcount).SubItems(2).Text)), 0) - (tds + surcharge + ecess)
                tshec = tshec + shec
            End If
        End If
    End Sub
    Public Function datecalc() As String
        datecalc = ""
        ' Gives the last day of the selected month as dd/MM/yyyy, or "" when no label matches. The
        ' lowercase cases match monthadd's labels only because Option Compare Text ignores case.
        Select Case cmbTaxDepositMonthValue.Text
            Case "april " & finyear
                datecalc = "30/04/" & finyear
            Case "may " & finyear
                datecalc = "31/05/" & finyear
            Case "june " & finyear
                datecalc = "30/06/" & finyear
            Case "july " & finyear
                datecalc = "31/07/" & finyear
            Case "aug " & finyear
                datecalc = "31/08/" & finyear
            Case "sep " & finyear
                datecalc = "30/09/" & finyear
            Case "oct " & finyear
                datecalc = "31/10/" & finyear
            Case "nov " & finyear
                datecalc = "30/11/" & finyear
            Case "dec " & finyear
                datecalc = "31/12/" & finyear
            Case "jan " & finyear + 1
                datecalc = "31/01/" & finyear + 1
            Case "feb " & finyear + 1
                ' The leap year test is only divisibility by four. For finyear 2015, "Feb 2016"
                ' gives 2016 Mod 4 = 0, so the result is "29/02/2016".
                If Convert.ToInt32(finyear + 1) Mod 4 = 0 Then
                    datecalc = "29/02/" & finyear + 1
                Else
                    datecalc = "28/02/" & finyear + 1
                End If
            Case "march " & finyear + 1
                datecalc = "31/03/" & finyear + 1
        End Select
    End Function
    Public Function findquarter1() As Integer
        findquarter1 = 0
        ' The first three letters are compared without regard to case, so "April 2015" matches
        ' "apr". Any text that matches no group returns 0.
        If Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "apr" Or Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "may" Or Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "jun" Then
            findquarter1 = 1
        End If
        If Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "jul" Or Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "aug" Or Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "sep" Then
            findquarter1 = 2
        End If
        If Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "oct" Or Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "nov" Or Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "dec" Then
            findquarter1 = 3
        End If
        If Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "jan" Or Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "feb" Or Mid(cmbTaxDepositMonthValue.Text, 1, 3) = "mar" Then
            findquarter1 = 4
        End If
    End Function
    Private Sub blankcontrol()

        txtDtChequeNo.Text = ""
        txtDtChallanNo.Text = ""

        ' The Integer 0 is turned into the text "0". The cheque and challan boxes, by contrast,
        ' are made empty.
        txtDtIncomeTax.Text = 0
        txtDtSurcharge.Text = 0
        txtDtEducationCess.Text = 0
        txtDtSHEC.Text = 0

        txtDtInterest.Text = 0
        txtDtOthers.Text = 0

        txtDtTotalAmount.Text = 0
        txtTaxDepositTotalTax1.Text = 0

        txtTaxDepositTotalTax.Text = 0
        txtInterestR.Text = 0
        txtOthersR.Text = 0
    End Sub
    Private Sub txtdtdatedeposit_validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
    txtDtChequeDate.Validating, txtDtDateDeposit.Validating, txtDtChallanNo.Validating, txtDtChequeNo.Validating


        ' Select Case on strings ignores case under Option Compare Text, so "txtdtdatedeposit"
        ' matches the control txtDtDateDeposit. The cheque number box matches no case and is not
        ' checked here.
        Select Case CType(sender, Telerik.WinControls.UI.RadTextBox).Name
            Case "txtdtdatedeposit"
                SetControlerror(CType(sender, Telerik.WinControls.UI.RadTextBox), errprov(1), False)
            Case "txtdtchequedate"
                SetControlerror(CType(sender, Telerik.WinControls.UI.RadTextBox), errprov(2), True)
            Case "txtDtChallanNo"
                ' Under Option Compare Text this <> also ignores case, so "c" skips the challan
                ' number check as well.
                If EmployeerType <> "C" Then
                    SetControlerror(CType(sender, Telerik.WinControls.UI.RadTextBox), errprov(3), True)
                End If
        End Select

    End Sub
    Private Sub geterror()
        SetControlerror(txtDtDateDeposit, errprov(1), False)
        ' Applies the same checks without a Validating event. The cheque date is checked only when
        ' the cheque number is longer than five characters, and the challan number here is passed
        ' False where the Validating handler passes True.
        If Len(txtDtChequeNo.Text) > 5 Then
            SetControlerror(txtDtChequeDate, errprov(2), True)
        End If
        If EmployeerType <> "C" Then
            SetControlerror(txtDtChallanNo, errprov(3), False)
        End If
    End Sub

    Private Sub fillSection()
        sec.FillSection(CboSection, formcode, Convert.ToInt16(finyear), 0)


        Dim dt1 As String = (sec.getTextFormCode("194I"))
        ' Moving 0 to 1 to 0 makes the section combo raise its change events for the first entry.
        CboSection.SelectedIndex = 0
        CboSection.SelectedIndex = 1
        CboSection.SelectedIndex = 0

        ' When the first section's value is 2AA, the next entry is selected instead.
        If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
            CboSection.SelectedIndex += 1
        End If
    End Sub

    Private Sub cmbTaxDepositMonthValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTaxDepositMonthValue.SelectedIndexChanged
        ' blankvalue runs first and loaddetail after it, so loaddetail can clear the "0" that
        ' blankvalue put in the challan number box.
        blankvalue()
        txtTaxDepositTotalTax.Text = ""
        loaddetail()

        ' Uses the same quarter offsets as loaddetail, giving April = 1 to March = 12. For
        ' example, quarter 3 with index 2 gives 9, which is December.
        If gCurrentQuarter = 1 Then
            challanobject.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 1
        ElseIf gCurrentQuarter = 2 Then
            challanobject.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 4
        ElseIf gCurrentQuarter = 3 Then
            challanobject.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 7
        ElseIf gCurrentQuarter = 4 Then
            challanobject.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 10
        End If
        fillSerialNumber()
        Section2012ADDDelet()
    End Sub
End Class
