' Fills and resets the controls of the tax deposit challan form: bank and section lists, the
' challan fields when an existing challan is edited, and the list of deductee transactions not yet
' tied to a challan for the chosen month. Option Compare Text makes string comparisons here
' case-insensitive, so the month captions in CheckDatecalc match whatever their case. Any change
' of section runs Loaddetail, which rebuilds the transaction list from the quarter and month
' position. FillChallanEdit keeps FlagPause raised while it writes the fields and lowers it before
' setting the total last.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports System.Exception
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports QUAMEFEN.modCommon
Imports System.Convert
Imports DataAccessLayer
Imports System.Data.SqlClient
Partial Public Class FrmTaxDepositTrial2026
    Inherits Telerik.WinControls.UI.RadForm

    'Change 14


    Private Sub SetTextBoxes()
        ' Runs the lost-focus handling for each amount and code box as if the user had just left
        ' it. The 24G and DDO sequence markers then follow the book entry tick.
        OnTextLostFocus(txtDtIncomeTax)
        OnTextLostFocus(txtDtSurcharge)
        OnTextLostFocus(txtDtEducationCess)
        OnTextLostFocus(txtDtInterest)
        OnTextLostFocus(txtDtOthers)
        OnTextLostFocus(txtDtTotalAmount)
        OnTextLostFocus(txtInterestR)
        OnTextLostFocus(txtDtBankCode)
        OnTextLostFocus(txtDtChallanNo)
        OnTextLostFocus(txtOthersR)
        OnTextLostFocus(txt24G)
        OnTextLostFocus(txtDDOSeq)
        OnTextLostFocus(txtDTfees)
        If CHKBookEntry.Checked = True Then
            Man24G.Visible = True
            ManDDoSeq.Visible = True
        Else
            Man24G.Visible = False
            ManDDoSeq.Visible = False
        End If

    End Sub
    Public Sub TextChangeFormWise()
        'FormCode 1=24Q,2=26Q,3=27Q,4=27EQ
        If gCurrentFormCode = "24Q" Then
        ElseIf gCurrentFormCode = "26Q" Then
        ElseIf gCurrentFormCode = "27Q" Then
        ElseIf gCurrentFormCode = "27EQ" Then
        End If

    End Sub
    Public Sub Rightclickdisable()
        ' Clearing ConMenu and giving the same empty menu to every entry box replaces the boxes'
        ' own right-click menu, so right-click offers no items.
        ConMenu.MenuItems.Clear()
        txtDtIncomeTax.ContextMenu = ConMenu
        txtDtSurcharge.ContextMenu = ConMenu
        txtDtEducationCess.ContextMenu = ConMenu
        txtDtInterest.ContextMenu = ConMenu
        txtDTfees.ContextMenu = ConMenu
        txtDtOthers.ContextMenu = ConMenu
        txtDtTotalAmount.ContextMenu = ConMenu
        txtInterestR.ContextMenu = ConMenu
        txtOthersR.ContextMenu = ConMenu
        txtDtChallanNo.ContextMenu = ConMenu
        txtDtDateDeposit.ContextMenu = ConMenu
        txtDtBankCode.ContextMenu = ConMenu
        txt24G.ContextMenu = ConMenu
        txtDDOSeq.ContextMenu = ConMenu
    End Sub



    Private Sub FillSection()
        Dim QueryString As String
        ' The year's sections (from 2026 the codes a deduction takes), as the challan keeps one of them.
        ObjSec.FillSection(CType(CboSection, Object), formcode, gCurrentFinyear)
        QueryString = ObjSec.getTextFormCode("194I")
        ' Moving the selection 0, 1, 0 makes SelectedIndexChanged fire even when index 0 was
        ' already selected, so Loaddetail runs for the first section. This needs at least two
        ' sections in the list.
        CboSection.SelectedIndex = 0
        CboSection.SelectedIndex = 1
        CboSection.SelectedIndex = 0
    End Sub
    Public Sub BlankControlvalue()
        ' Amount boxes go back to "0" and identifier boxes (challan number, 24G receipt, DDO
        ' sequence) to empty.
        txtDtTotalAmount.Text = "0"
        txtDtIncomeTax.Text = "0"
        txtDtSurcharge.Text = "0"
        txtDtEducationCess.Text = "0"
        txtDtInterest.Text = "0"
        txtDTfees.Text = "0"
        txtDtOthers.Text = "0"
        txtDtChallanNo.Text = ""
        txtInterestR.Text = "0"
        txtOthersR.Text = "0"
        txt24G.Text = ""
        txtDDOSeq.Text = ""

    End Sub
    Public Sub CheckDateformat()
        Try
            ' An empty date is left alone. Other text is parsed by CDate under the current culture
            ' and rewritten as dd/MM/yyyy. Text that cannot be parsed throws, and the handler
            ' clears the box.
            If txtDtDateDeposit.Text = "" Then
            Else
                txtDtDateDeposit.Text = Format(CDate(txtDtDateDeposit.Text), "dd/MM/yyyy")
            End If
        Catch Ex As Exception
            txtDtDateDeposit.Text = ""
        End Try
    End Sub

    Public Function SetRoundvalue(ByVal nvalue As Double, ByVal ndigits As Integer) As Double
        ' Rounds half up by scaling, adding 0.5 and taking Int, which floors. For example, 7.25
        ' with one digit gives Int(72.5 + 0.5) = 73, then 7.3. For negatives the floor pushes
        ' halves toward zero: -7.25 gives -72, then -7.2.
        Return (Int(nvalue * (10 ^ ndigits) + 0.5) / 10 ^ ndigits)
    End Function

    Public Function CheckDatecalc() As String

        ' Returns the last date (dd/mm/yyyy) of the selected month

        Dim strDate As String
        strDate = ""
        ' Captions are matched in lower case with the year, but Option Compare Text also accepts
        ' other casing. April to December use finyear, and January to March use finyear + 1. A
        ' caption that matches nothing returns an empty string.
        Select Case cmbTaxDepositMonthValue.Text
            Case "april " & finyear
                strDate = "30/04/" & finyear
            Case "may " & finyear
                strDate = "31/05/" & finyear
            Case "june " & finyear
                strDate = "30/06/" & finyear
            Case "july " & finyear
                strDate = "31/07/" & finyear
            Case "aug " & finyear
                strDate = "31/08/" & finyear
            Case "sep " & finyear
                strDate = "30/09/" & finyear
            Case "oct " & finyear
                strDate = "31/10/" & finyear
            Case "nov " & finyear
                strDate = "30/11/" & finyear
            Case "dec " & finyear
                strDate = "31/12/" & finyear
            Case "jan " & (finyear + 1)
                strDate = "31/01/" & (finyear + 1)
            Case "feb " & (finyear + 1)
                ' February takes 29 days when the following year divides by 4. For example,
                ' finyear 2023 gives 2024 Mod 4 = 0 and returns "29/02/2024".
                If Convert.ToInt32(finyear + 1) Mod 4 = 0 Then
                    strDate = "29/02/" & (finyear + 1)
                Else
                    strDate = "28/02/" & (finyear + 1)
                End If
            Case "march " & (finyear + 1)
                strDate = "31/03/" & (finyear + 1)
        End Select
        Return strDate
    End Function

    Private Sub Geterror()
        Dim ctrl As Object
        ' Walks the child panels whose name contains PnlChallanDetal2 and passes each inner
        ' control with a non-empty Tag to the date validating handler, with no event arguments.
        ' Under VB string comparison a Tag of Nothing equals "", so untagged controls are skipped.
        For Each ctrl In Panel2.Controls
            If (ctrl.Name.Contains("PnlChallanDetal2")) Then
                For Each panctrl As Object In ctrl.Controls
                    If (panctrl.Tag <> "") Then
                        txtDtDateDeposit_Validating(panctrl, Nothing)
                    End If
                Next
            End If
        Next
    End Sub


    Public Sub Loaddetail()
        ' While the section combo is still being bound, SelectedValue can be the row object
        ' itself. Its text is then the type name, and the load is skipped until a real section
        ' code is selected.
        If Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView" Then
            Exit Sub
        End If
        Dim strSql As String
        Dim detailReader As OleDb.OleDbDataReader
        Dim selectedMonth As Integer
        ' Get data from DeducteeMaster and corresponding data from DeducteeTransactions2013
        If gCurrentQuarter = 1 Then
            ' The month list holds the three months of the current quarter, so the offset turns
            ' the position into a calendar month. For example, quarter 2 with the second entry
            ' (index 1) gives 1 + 7 = 8, August.
            selectedMonth = cmbTaxDepositMonthValue.SelectedIndex + 4
        ElseIf gCurrentQuarter = 2 Then
            selectedMonth = cmbTaxDepositMonthValue.SelectedIndex + 7
        ElseIf gCurrentQuarter = 3 Then
            selectedMonth = cmbTaxDepositMonthValue.SelectedIndex + 10
        ElseIf gCurrentQuarter = 4 Then
            selectedMonth = cmbTaxDepositMonthValue.SelectedIndex + 1
        End If
        ' Picks transactions of the current organisation that have no challan yet, were paid in
        ' the computed month of finyear, and carry tax above zero. Quotes in the organisation id
        ' are doubled to keep the SQL literal intact.
        strSql = "Select DM.firstname as EmployeeName ,DT.TDSAmtUser AS  TDSAmt ,DT.SurchargeAmtUser  as SurchargeAmt, DT.ECAmtUser  as ECessAmt,DT.SHECAmtUser  as SHECAmt,DT.*,DM.PAN from  DeducteeMaster DM inner join DeducteeTransactions2013 DT on DM.Deducteeid= Dt.DeducteeId  where DT.Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & selectedMonth & " and finyear=" & finyear & " and DT.TotalTaxDeductedorCollected>0"

        detailReader = ClsDLDataManager.getDataReader(strSql)

        ' The list is cleared only while clearflag is set. The method always sets it back to True
        ' at the end, so the next call starts from an empty list.
        If clearflag = True Then
            lstTaxDepositDetail.Items.Clear()
        End If
        Dim i As Integer = 0
        Dim liRow As ListViewItem
        While detailReader.Read
            clearflag = False
            ' A new item already holds its own empty text column, so the name lands in the second
            ' column. The order of the added sub-items must match the list's columns.
            liRow = New ListViewItem
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("EmployeeName")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("TotalTaxDeductedorCollected")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("PAN")))
            ' The deduction date is converted with CDate, so each returned row needs a date in
            ' that column.
            liRow.SubItems.Add(CDate(detailReader.Item("DateTaxDeducted")).ToShortDateString())
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("TDSAmt")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("SurchargeAmt")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("ECessAmt")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("SHECAmt")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("TransactionID")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("orgid")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("DeducteeID")))
            liRow.SubItems.Add(Convert.ToString(detailReader.Item("PaymentAmount")))
            lstTaxDepositDetail.Items.Add(liRow)
        End While
        detailReader.Close()
        clearflag = True
        ' A challan number of "0" is shown as an empty box.
        If txtDtChallanNo.Text = "0" Then
            txtDtChallanNo.Text = ""
        End If
    End Sub
    Public Sub FillChallanEdit()
        ' FlagPause stays raised while the challan's values are written into the controls. It is
        ' lowered only before the total, which is the last field set.
        FlagPause = True
        ObjChallan = New ClsDLChallan(gCurrentChallan, False, gCurrentFinyear)
        CHKBookEntry.Checked = ObjChallan.BookEntry
        ' Maps the stored calendar month to its position within the quarter. For example, month 8
        ' gives index 1, which Loaddetail turns back into 1 + 7 = 8 for quarter 2. A month outside
        ' 1 to 12 leaves the selection as it was. The month is then locked for editing.
        If ObjChallan.ChallanMonth = 1 Or ObjChallan.ChallanMonth = 4 Or ObjChallan.ChallanMonth = 7 Or ObjChallan.ChallanMonth = 10 Then
            cmbTaxDepositMonthValue.SelectedIndex = 0
        ElseIf ObjChallan.ChallanMonth = 2 Or ObjChallan.ChallanMonth = 5 Or ObjChallan.ChallanMonth = 8 Or ObjChallan.ChallanMonth = 11 Then
            cmbTaxDepositMonthValue.SelectedIndex = 1
        ElseIf ObjChallan.ChallanMonth = 3 Or ObjChallan.ChallanMonth = 6 Or ObjChallan.ChallanMonth = 9 Or ObjChallan.ChallanMonth = 12 Then
            cmbTaxDepositMonthValue.SelectedIndex = 2
        End If
        cmbTaxDepositMonthValue.Enabled = False
        CboSection.SelectedValue = ObjChallan.SectionCode
        txtDtIncomeTax.Text = Convert.ToString(ObjChallan.IncomeTax)
        txtDtSurcharge.Text = Convert.ToString(ObjChallan.Surcharge)
        ' The education cess box shows the sum of the education cess and SHEC amounts.
        txtDtEducationCess.Text = Convert.ToString((ObjChallan.EducationCess + ObjChallan.SHEC))
        txtDtInterest.Text = Convert.ToString(ObjChallan.Interest)
        txtDtOthers.Text = Convert.ToString(ObjChallan.Others)
        txtDTfees.Text = Convert.ToString(ObjChallan.Penalty)
        txtDtChallanNo.Text = Convert.ToString(ObjChallan.ChallanNo)
        txtDtDateDeposit.Text = CDate(Convert.ToString(ObjChallan.DateDeposit))
        txtDtBankCode.Text = Convert.ToString(ObjChallan.BSRCode)
        ' The bank combo's value member is the BSR code, as set in addbankname, so this selects
        ' the bank row for the stored code.
        Me.cmbDtBankName.SelectedValue = txtDtBankCode.Text
        txtInterestR.Text = Convert.ToString(ObjChallan.InterestR)
        txtOthersR.Text = Convert.ToString(ObjChallan.OthersR)
        ' Before 2022 only two minor head positions are used: 400 gives index 1, and anything else
        ' gives index 0. The GoTo then skips the later mapping.
        If gCurrentFinyear < 2022 Then
            If ObjChallan.MinorHead = 400 Then
                cboMinorHead.SelectedIndex = 1
            Else
                cboMinorHead.SelectedIndex = 0
            End If
            GoTo a
        End If
        ' From 2022, 200, 400 and 100 map to indexes 0, 1 and 2, and any other head goes to index
        ' 4. Index 3 is not chosen here.
        If ObjChallan.MinorHead = 200 Then
            cboMinorHead.SelectedIndex = 0
        ElseIf ObjChallan.MinorHead = 400 Then
            cboMinorHead.SelectedIndex = 1
        ElseIf ObjChallan.MinorHead = 100 Then
            cboMinorHead.SelectedIndex = 2
        Else
            cboMinorHead.SelectedIndex = 4
        End If
a:
        ' For a book entry from 2010 on, an empty 24G receipt falls back to the BSR code and an
        ' empty DDO sequence to the challan number. The challan number and bank are then cleared
        ' and locked. Otherwise the challan number and BSR code are restored and the 24G fields
        ' emptied. Here the markers follow whether the tick box is enabled, not whether it is
        ' ticked.
        If CHKBookEntry.Enabled = True Then
            If gCurrentFinyear >= 2010 And CHKBookEntry.Checked = True Then
                If Convert.ToString(ObjChallan.Recpt24G) = "" Then
                    txt24G.Text = Convert.ToString(ObjChallan.BSRCode)
                Else
                    txt24G.Text = Convert.ToString(ObjChallan.Recpt24G)
                End If
                If Convert.ToString(ObjChallan.DDoSeq) = "" Then
                    txtDDOSeq.Text = Convert.ToString(ObjChallan.ChallanNo)
                Else
                    txtDDOSeq.Text = Convert.ToString(ObjChallan.DDoSeq)
                End If
                txtDtChallanNo.Enabled = False
                cmbDtBankName.Enabled = False
                txtDtChallanNo.Text = ""
                txtDtBankCode.Text = ""
            Else
                txtDtChallanNo.Text = Convert.ToString(ObjChallan.ChallanNo)
                txtDtBankCode.Text = Convert.ToString(ObjChallan.BSRCode)
                txt24G.Text = ""
                txtDDOSeq.Text = ""
                txtDtChallanNo.Enabled = True
                cmbDtBankName.Enabled = True
            End If

            Man24G.Visible = True
            ManDDoSeq.Visible = True
        Else
            txt24G.Text = ""
            txtDDOSeq.Text = ""
            Man24G.Visible = False
            ManDDoSeq.Visible = False
        End If
        FlagPause = False
        txtDtTotalAmount.Text = CStr(ObjChallan.TotalAmount)
    End Sub


    Public Sub addbankname()
        ' The result table gets an extra row of spaces with a fresh GUID as RowID. Rows.Add
        ' appends it after the rows sorted by BSR code. The same table feeds three combos, so with
        ' the form's shared binding context a selection in one moves the others.
        ComboBoxBnkAdd.DataSource = Nothing
        Dim SQLL = "select BankAddress,BankName,BankBranch,BSRCode,AccountNo,RowID  from orgbankdetails where orgid = '" & Replace(a_orgcode, "'", "''") & "' and bsrcode <> ''  order by bsrcode "
        Dim DT As New DataTable
        DT.Clear()
        DT = DataAccessLayer.ClsDLDataManager.getTable(SQLL)
        Dim dr As DataRow
        dr = DT.NewRow()
        dr.BeginEdit()

        ' Positions 0 to 4 follow the SELECT order: address, name, branch, BSR code, account
        ' number.
        dr.Item(0) = " "

        dr.Item(1) = " "

        dr.Item(2) = " "

        dr.Item(3) = " "
        dr.Item(4) = " "
        dr.Item("RowID") = System.Guid.NewGuid().ToString
        dr.EndEdit()
        DT.Rows.Add(dr)

        ComboBoxBnkAdd.DataSource = DT
        ComboBoxBnkAdd.DisplayMember = "BankAddress"
        ComboBoxBnkAdd.ValueMember = "BankName"
        cmbDtBankName.DataSource = DT
        cmbDtBankName.DisplayMember = "BankName"
        cmbDtBankName.ValueMember = "BSRCode"
        CboAccountNO.DataSource = DT
        CboAccountNO.DisplayMember = "AccountNo"
        CboAccountNO.ValueMember = "RowID"

        ' More than one item means at least one real bank besides the blank row. The 0, 1, 0 moves
        ' make the change events fire. With two or more real banks, if the first row shows no bank
        ' name, all three combos move to the second row.
        If cmbDtBankName.Items.Count > 1 Then
            cmbDtBankName.SelectedIndex = 0
            cmbDtBankName.SelectedIndex = 1
            cmbDtBankName.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 1
            ComboBoxBnkAdd.SelectedIndex = 0
            If DT.Rows.Count > 2 Then
                If Len(cmbDtBankName.Text) < 1 Then
                    cmbDtBankName.SelectedIndex = 1
                    ComboBoxBnkAdd.SelectedIndex = 1
                    CboAccountNO.SelectedIndex = 1
                End If
            End If
        End If

    End Sub
    Private Sub FrmTaxDepositTrial2026_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ChangeLabelStyle(Me)
        ' The challan details panel takes half of Panel2's width. The report file is loaded from
        ' the reports folder under the start-up path, and printing is disabled when the file is
        ' missing.
        PnlChallDetails.Width = Panel2.Width \ 2
        If System.IO.File.Exists(Application.StartupPath + "/reports/TaxDepositTrial.rpt") = False Then
            ShowMessage("Report File does Not Exist", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.tlsBtnTaxDtPrint.Enabled = False
        Else
            cr.Load(Application.StartupPath + "/reports/TaxDepositTrial.rpt")
            Me.tlsBtnTaxDtPrint.Enabled = True
        End If

    End Sub
    Private Sub CboSection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboSection.SelectedIndexChanged
        If Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView" Then
        End If
        ' Every section change reloads the transaction list. Loaddetail itself ignores a change
        ' that happens while the combo is still being bound.
        Loaddetail()
    End Sub


End Class
