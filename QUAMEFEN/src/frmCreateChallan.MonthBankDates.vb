' Loads a form's pending tax deductions for one month of the current quarter, fills its bank and
' month pickers, and works out challan dates, month numbers and tax splits. The month combo ties
' these together: monthadd fills it with "<Month> <year>" text, and changing it clears the amount
' boxes, runs loaddetail for that month and sets challanobject.ChallanMonth. The bank name,
' address and account combos all share one DataTable, so the same index means the same bank row in
' each. Option Compare Text makes the VB string comparisons and Select Case tests below ignore
' case; String.Contains is not affected by it.
Option Compare Text
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports QuameFen.GenricClass
Imports Telerik.WinControls.Data
Partial Public Class FrmCreateChallan
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Lists the chosen section's transactions for this organisation, month and finyear that have
    ''' no challan and a positive total. Month is a calendar month, e.g. quarter 2 with index 1
    ''' gives 1 + 7 = 8. The first check skips the work while SelectedValue is still a bound row
    ''' object rather than a section code.
    ''' </summary>
    Sub loaddetail() 'it is for view TDS for selection
        If Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView" Then Exit Sub


        Dim mquery As String
        Dim dread As OleDbDataReader
        Dim p3 As Integer
        If gCurrentQuarter = 1 Then
            p3 = cmbTaxDepositMonthValue.SelectedIndex + 4
        ElseIf gCurrentQuarter = 2 Then
            p3 = cmbTaxDepositMonthValue.SelectedIndex + 7
        ElseIf gCurrentQuarter = 3 Then
            p3 = cmbTaxDepositMonthValue.SelectedIndex + 10
        ElseIf gCurrentQuarter = 4 Then
            p3 = cmbTaxDepositMonthValue.SelectedIndex + 1
        End If
        mquery = "Select DM.firstname as EmployeeName " & _
            ",DT.TDSAmtUser + DT.TDSAmtUserLessPres AS  TDSAmt " & _
            ",DT.SurchargeAmtUser + DT.SurAmtUserLessPres as SurchargeAmt" & _
            ", DT.ECAmtUser + DT.EcessAmtUserLessPres as ECessAmt,DT.SHECAmtUser + DT.SHECAmtUserLessPres as SHECAmt,DT.*,DM.PAN" _
            & " from  DeducteeMasterRevised DM inner join DeducteeTransactionsRevised DT on DM.Deducteeid= Dt.DeducteeId " _
            & " where DT.SectionCode='" & Replace(Convert.ToString(CboSection.SelectedValue), "'", "''") & "' and DT.Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") _
            & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & p3 _
            & " and Dt.finyear=" & finyear _
            & " and DT.TotalTaxDeductedorCollected>0"
        dread = ClsDLDataManager.getDataReader(mquery)
        ' clearflag is set True again on exit, so the next call empties the list unless other code
        ' resets the flag first.
        If clearflag = True Then
            lstTaxDepositDetail.Items.Clear()
        End If
        Dim totalamt As Integer = 0

        Dim objList As System.Windows.Forms.ListViewItem
        While dread.Read
            ' The item's own text stays empty, so the added subitems start at index 1: name 1,
            ' total tax 2, PAN 3, date 4, TDS 5, surcharge 6, cess 7, SHEC 8, transaction 9, org
            ' 10, deductee 11, payment 12. calculate_employee reads indexes 2 and 11.
            objList = New System.Windows.Forms.ListViewItem
            objList.SubItems.Add(Convert.ToString(dread("EmployeeName")))
            objList.SubItems.Add(Convert.ToString(dread("TotalTaxDeductedorCollected")))
            objList.SubItems.Add(Convert.ToString(dread("PAN")))
            objList.SubItems.Add(CDate(dread("DateTaxDeducted")).ToShortDateString())
            objList.SubItems.Add(Convert.ToString(dread("TDSAmt")))
            objList.SubItems.Add(Convert.ToString(dread("SurchargeAmt")))
            objList.SubItems.Add(Convert.ToString(dread("ECessAmt")))
            objList.SubItems.Add(Convert.ToString(dread("SHECAmt")))
            objList.SubItems.Add(Convert.ToString(dread("TransactionID")))
            objList.SubItems.Add(Convert.ToString(dread("orgid")))
            objList.SubItems.Add(Convert.ToString(dread("DeducteeID")))
            objList.SubItems.Add(Convert.ToString(dread("PaymentAmount")))
            lstTaxDepositDetail.Items.Add(objList)
            clearflag = False
        End While
        dread.Close()


        lblSection.Text = CboSection.Text
        clearflag = True

        If txtDtChallanNo.Text = "0" Then txtDtChallanNo.Text = "" '"'(2002-11-09)
    End Sub
    ''' <summary>
    ''' Clears ConMenu and gives the same empty menu to each listed box in place of its own context
    ''' menu.
    ''' </summary>
    Sub rightclickdisable()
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

    ''' <summary>
    ''' The three bank combos share one table, so copying the index selects the same bank's address.
    ''' BankCode gets the BSR code through ValueMember. In book-entry mode the early exit also
    ''' leaves challanobject.BankName unchanged.
    ''' </summary>
    Private Sub cmbdtbankname_selectedindexchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDtBankName.SelectedIndexChanged
        If CHKBookEntry.Checked = True Then
            Exit Sub
        Else

            If ComboBoxBnkAdd.Items.Count > 0 Then
                ComboBoxBnkAdd.SelectedIndex = cmbDtBankName.SelectedIndex
                txtDtBankCode.Text = Convert.ToString(cmbDtBankName.SelectedValue)
            End If
        End If

        challanobject.BankName = cmbDtBankName.Text
    End Sub


    ''' <summary>
    ''' Binds the three bank combos to this organisation's banks that have a BSR code, ordered by
    ''' BSR code. A row of spaces with a fresh Guid RowID is then added last.
    ''' </summary>
    Public Sub addbankname()
        ComboBoxBnkAdd.DataSource = Nothing
        Dim ssql As String
        ssql = "select BankAddress,BankName,BankBranch,BSRCode,AccountNo,RowID  from orgbankdetails where orgid = '" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and bsrcode <> ''  order by bsrcode "
        Dim dt As New DataTable
        dt.Clear()
        dt = ClsDLDataManager.getTable(ssql, True, False)

        'Add Blank Row To Datatable 
        Dim dr As DataRow = dt.NewRow
        dr.BeginEdit()
        dr(0) = " "
        dr(1) = " "
        dr(2) = " "
        dr(3) = " "
        dr(4) = " "
        dr(5) = System.Guid.NewGuid
        dr.EndEdit()
        ' If the extra row is rejected, the message is only printed and binding goes on without
        ' it.
        Try
            dt.Rows.Add(dr)
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        ComboBoxBnkAdd.DataSource = dt
        ComboBoxBnkAdd.DisplayMember = "BankAddress"
        ComboBoxBnkAdd.ValueMember = "BankName"

        cmbDtBankName.DataSource = dt
        cmbDtBankName.DisplayMember = "BankName"
        cmbDtBankName.ValueMember = "BSRCode"

        CboAccountNO.DataSource = dt
        CboAccountNO.DisplayMember = "AccountNo"
        CboAccountNO.ValueMember = "RowID"

        ' Moving 0 to 1 to 0 makes the change events run even when index 0 was already selected,
        ' so the bank code and address fill in. The Count > 1 test makes index 1 valid.
        If cmbDtBankName.Items.Count > 1 Then
            cmbDtBankName.SelectedIndex = 0
            cmbDtBankName.SelectedIndex = 1
            cmbDtBankName.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 1
            ComboBoxBnkAdd.SelectedIndex = 0
            ' With at least two banks plus the extra row, an empty name on the first row moves all
            ' three combos to the second row. The extra row's name is a single space, so it never
            ' has length zero.
            If dt.Rows.Count > 2 Then
                If Len(cmbDtBankName.Text) < 1 Then
                    cmbDtBankName.SelectedIndex = 1

                    ComboBoxBnkAdd.SelectedIndex = 1
                    CboAccountNO.SelectedIndex = 1
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Quarter 1 is April to June, and so on. Quarter 4 uses finyear + 1 because January to March
    ''' fall in the next calendar year. Any other quarter value leaves the list as it was.
    ''' </summary>
    Public Sub monthadd()
        With cmbTaxDepositMonthValue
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
    ''' Gives a financial-year month number from the combo text, April = 1 through March = 12.
    ''' Contains is case-sensitive, so the capitalised names from monthadd must be kept.
    ''' </summary>
    Private Sub SetChallanMonth()
        If cmbTaxDepositMonthValue.Text.Contains("April") Then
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
    ''' Puts "0" in every amount box and in the cheque and challan numbers. blankcontrol empties the
    ''' cheque and challan numbers instead.
    ''' </summary>
    Sub blankvalue()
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
        txtInterestR.Text = "0"    '(2002-11-09)
        txtOthersR.Text = "0"      '(2002-11-09)
    End Sub

    ''' <summary>
    ''' Rewrites a parsable deposit date as day / month / year with spaces around the slashes. Text
    ''' that CDate cannot read is cleared.
    ''' </summary>
    Sub dateformat()
        Try
            If txtDtDateDeposit.Text = "" Then Exit Sub
            txtDtDateDeposit.Text = Format(CDate(txtDtDateDeposit.Text), "dd / MM / yyyy")
        Catch
            txtDtDateDeposit.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when the cheque date cannot be parsed, and then the box is emptied.
    ''' Reformatting happens only when the cheque number is a non-zero number (Val gives 0 for text)
    ''' and a date is entered.
    ''' </summary>
    Function chequedateformat() As Boolean
        Try
            chequedateformat = True

            If Val(txtDtChequeNo.Text) <> 0 Then
                If txtDtChequeNo.Text <> "" Then
                    If txtDtChequeDate.Text <> "" Then
                        txtDtChequeDate.Text = Format(CDate(txtDtChequeDate.Text), "dd / MM / yyyy")
                        chequedateformat = True
                        Exit Function
                    End If
                End If
            End If

        Catch
            txtDtChequeDate.Text = ""
            chequedateformat = False
        End Try
    End Function
    ''' <summary>
    ''' Rounds half up by adding 0.5 and taking Int, which is the floor. Example: round1(1.25, 1)
    ''' gives Int(12.5 + 0.5) / 10 = 1.3. For negatives, -2.5 becomes -2.
    ''' </summary>
    Function round1(nvalue As Double, ndigits As Integer) As Double
        round1 = Int(nvalue * 10 ^ ndigits + 0.5) / 10 ^ ndigits
    End Function

    ''' <summary>
    ''' True only when the details group is visible, a total is entered and the deducted total does
    ''' not exceed it. A hidden group leaves the result at the Boolean default of False.
    ''' </summary>
    Function checkbalance() As Boolean  '(2002-11-09)
        '************ TDS Deposited
        If grpTaxDepositDetailChallan.Visible = True Then
            If txtDtTotalAmount.Text = "" Then
                checkbalance = False
            ElseIf (Val(txtTaxDepositTotalTax.Text) <= Val(txtDtTotalAmount.Text)) Then
                checkbalance = True
            Else
                ShowMessage("total amount of 'income tax, surcharge, education cess, shec' should match with total tax deducted", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                checkbalance = False
                Exit Function
            End If
        Else
        End If
        ''************TDS Deposited

    End Function

    ''' <summary>
    ''' For a checked row, splits its total tax (subitem 2) into parts returned through the ByRef
    ''' arguments. An unchecked row leaves those arguments untouched. The surcharge lookup uses the
    ''' deductee ID (subitem 11) and finyear + 1.
    ''' </summary>
    Sub calculate_employee(ByVal rowcount As Integer, ByRef tds As Double, ByRef surcharge As Double, ByRef ecess As Double, ByRef shec As Double)
        Dim tdstotal As Double = 0
        Dim Surchargetotal As Double = 0
        Dim Ecesstotal As Double = 0
        Dim SHECtotal As Double = 0

        If lstTaxDepositDetail.Items(rowcount).Checked Then

            Dim dread As OleDbDataReader
            dread = ClsDLDataManager.getDataReader("select surcharge from section192 where empid='" & Replace(lstTaxDepositDetail.Items(rowcount).SubItems(11).Text, "'", "''") & "' and finyear=" & (finyear + 1) & " ")
            If dread.Read() AndAlso Val(Convert.ToString(dread(0))) > 0 Then
                ' With surcharge the total is tds × 1.1 × 1.03 = 1.133 × tds. Example: 1133 gives
                ' tds 1000, surcharge 100 and cess 22. SHEC takes the remainder, 11, so the parts
                ' always add up to the rounded total.
                tds = round1(Val(lstTaxDepositDetail.Items(rowcount).SubItems(2).Text) / 1.133, 0)
                tdstotal = tdstotal + tds
                surcharge = round1(tds * 0.1, 0)
                Surchargetotal = Surchargetotal + surcharge
                ecess = round1((tds + surcharge) * 0.02, 0)
                Ecesstotal = Ecesstotal + ecess
                shec = round1(Val(lstTaxDepositDetail.Items(rowcount).SubItems(2).Text), 0) - (tds + surcharge + ecess)
                SHECtotal = SHECtotal + shec
            Else
                ' Without surcharge the total is 1.03 × tds. Example: 1030 gives tds 1000, cess 20
                ' and SHEC 10 as the remainder.
                tds = round1(Val(lstTaxDepositDetail.Items(rowcount).SubItems(2).Text) / 1.03, 0)
                tdstotal = tdstotal + tds
                surcharge = 0
                ecess = round1(tds * 0.02, 0)
                Ecesstotal = Ecesstotal + ecess
                shec = round1(Val(lstTaxDepositDetail.Items(rowcount).SubItems(2).Text), 0) - (tds + surcharge + ecess)
                SHECtotal = SHECtotal + shec
            End If
            dread.Close()

        End If

    End Sub
    ''' <summary>
    ''' Returns the last day of the selected month as dd/MM/yyyy, or "" when the text matches no
    ''' case. The lower-case cases still match monthadd's capitalised items under Option Compare
    ''' Text. Because + binds tighter than &amp;, "jan " &amp; finyear + 1 uses the next year.
    ''' </summary>
    Function datecalc() As String
        datecalc = ""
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
                ' February has 29 days when finyear + 1 divides by 4; no century rule is applied.
                If (Convert.ToInt32(finyear) + 1) Mod 4 = 0 Then
                    datecalc = "29/02/" & finyear + 1
                Else
                    datecalc = "28/02/" & finyear + 1
                End If
            Case "march " & finyear + 1
                datecalc = "31/03/" & finyear + 1
        End Select

    End Function

    ''' <summary>
    ''' Maps the first three letters of the month text to quarter 1 to 4, ignoring case under Option
    ''' Compare Text. For example, "Aug" gives 2. Text with no match returns 0.
    ''' </summary>
    Function findquarter1() As Integer
        findquarter1 = 0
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


    ''' <summary>
    ''' Empties the cheque and challan numbers and sets the amount boxes, the deposit and deducted
    ''' totals and the fee to 0. The Integer 0 is turned into the text "0".
    ''' </summary>
    Private Sub blankcontrol()
        txtDtChequeNo.Text = ""
        txtDtChallanNo.Text = ""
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
        txtFeeDep.Text = 0
    End Sub

    ''' <summary>
    ''' The Select Case name tests ignore case under Option Compare Text, so "txtdtdatedeposit"
    ''' matches the control. The cheque number box has no case, so validating it does nothing. The
    ''' challan number is checked only when EmployeerType is not "C".
    ''' </summary>
    Private Sub txtdtdatedeposit_validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDtDateDeposit.Validating, txtDtChequeNo.Validating, txtDtChequeDate.Validating, txtDtChallanNo.Validating
        Dim name As String
        Dim mtext As Telerik.WinControls.UI.RadTextBox = CType(sender, Telerik.WinControls.UI.RadTextBox)
        name = mtext.Name
        Select Case name
            Case "txtdtdatedeposit"
                modCommon.SetControlerror(CType(sender, Telerik.WinControls.UI.RadTextBox), errprov(1), False)
            Case "txtdtchequedate"
                modCommon.SetControlerror(CType(sender, Telerik.WinControls.UI.RadTextBox), errprov(2), True)
            Case "txtDtChallanNo"
                If EmployeerType <> "C" Then
                    modCommon.SetControlerror(CType(sender, Telerik.WinControls.UI.RadTextBox), errprov(3), True)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs the same error checks without a validating event. The cheque date is checked only when
    ''' the cheque number is longer than five characters.
    ''' </summary>
    Private Sub geterror()

        modCommon.SetControlerror(txtDtDateDeposit, errprov(1), False)
        If Len(txtDtChequeNo.Text) > 5 Then
            modCommon.SetControlerror(txtDtChequeDate, errprov(2), True)
        End If
        If EmployeerType <> "C" Then
            modCommon.SetControlerror(txtDtChallanNo, errprov(3), False)
        End If
    End Sub
    ''' <summary>
    ''' Fills the section combo for formcode, then moves 0 to 1 to 0 so that the change handlers
    ''' run. This needs at least two entries.
    ''' </summary>
    Private Sub fillSection()
        Dim retVal As String
        sec.FillSectionWithText(CboSection, formcode)
        retVal = sec.getTextFormCode("194I")
        CboSection.SelectedIndex = 0
        CboSection.SelectedIndex = 1
        CboSection.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Order matters: the amount boxes are reset before loaddetail reloads the month's rows.
    ''' ChallanMonth is set in financial-year numbering, e.g. quarter 3 with index 2 (December)
    ''' gives 9, which matches SetChallanMonth.
    ''' </summary>
    Private Sub cmbTaxDepositMonthValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTaxDepositMonthValue.SelectedIndexChanged
        blankvalue()
        txtTaxDepositTotalTax.Text = ""
        loaddetail()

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
