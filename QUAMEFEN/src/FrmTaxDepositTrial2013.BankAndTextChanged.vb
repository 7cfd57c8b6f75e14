' Keeps a tax deposit challan form's bank combos and entry fields in step with ObjChallan, and
' validates, prints and saves the challan. With Option Compare Text, every string comparison with
' = or Select Case in this file ignores letter case. Each field's TextChanged handler copies the
' field into ObjChallan unless FlagPause is True, and the amount handlers then call AddTotal.
' addbankname binds one bank table to three combos, so a row index means the same bank in each of
' them. The print button turns the detail list and the field values into report data and formulas,
' and the save buttons go through SaveAndNext and SaveDone.
Option Compare Text

Imports GenericClasses
Imports DataAccessLayer
Imports QUAMEFEN.modCommon
Imports QUAMEFEN.ModTaxManBusinessLayer
Imports Telerik.WinControls.UI


Partial Public Class FrmTaxDepositTrial2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Loads the bank rows for a_orgcode that have a BSR code, sorted by BSR code, and adds a blank
    ''' placeholder row at the end. The same DataTable then feeds the address, name and account
    ''' combos, so index n is the same bank in all three. BtnAddBank_Click relies on this when it
    ''' copies one combo's index to the others.
    ''' </summary>
    Public Sub addbankname()
        Dim sSQL As String

        ComboBoxBnkAdd.DataSource = Nothing
        ' Single quotes in the org code are doubled so the value stays inside the SQL string
        ' literal.
        sSQL = "select BankAddress,BankName,BankBranch,BSRCode,AccountNo,RowID  from orgbankdetails where orgid = '" & Replace(a_orgcode, "'", "''") & "' and bsrcode <> ''  order by bsrcode "

        Dim dtBankAdd As New DataTable
        dtBankAdd.Clear()
        dtBankAdd = ClsDLDataManager.getTable(sSQL, True, False)
        Dim dRow As DataRow
        ' The placeholder row has a space in the five text columns and a fresh GUID as RowID. This
        ' gives CboAccountNO a distinct value member for that row. It is added after the sorted
        ' rows, so with n banks it sits at index n.
        dRow = dtBankAdd.NewRow
        dRow.BeginEdit()
        dRow(0) = " "
        dRow(1) = " "
        dRow(2) = " "
        dRow(3) = " "
        dRow(4) = " "
        dRow("RowID") = System.Guid.NewGuid().ToString
        dRow.EndEdit()
        dtBankAdd.Rows.Add(dRow)
        ComboBoxBnkAdd.DataSource = dtBankAdd
        ComboBoxBnkAdd.DisplayMember = "BankAddress"
        ComboBoxBnkAdd.ValueMember = "BankName"

        cmbDtBankName.DataSource = dtBankAdd
        cmbDtBankName.DisplayMember = "BankName"
        cmbDtBankName.ValueMember = "BSRCode"

        CboAccountNO.DataSource = dtBankAdd
        CboAccountNO.DisplayMember = "AccountNo"
        CboAccountNO.ValueMember = "RowID"

        ' More than one item means there is at least one real bank besides the placeholder. Moving
        ' 0, then 1, then back to 0 makes the selection really change, so change handlers run even
        ' when index 0 was already selected.
        If cmbDtBankName.Items.Count > 1 Then

            'make the combos show an actual value when the form loads, so that the user
            'does not store a challan without the bank name
            cmbDtBankName.SelectedIndex = 0
            cmbDtBankName.SelectedIndex = 1
            cmbDtBankName.SelectedIndex = 0

            ComboBoxBnkAdd.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 1
            ComboBoxBnkAdd.SelectedIndex = 0

            ' With two or more banks plus the placeholder, an empty name text after the toggling
            ' moves all three combos to index 1, the second bank.
            If dtBankAdd.Rows.Count > 2 Then
                If Len(cmbDtBankName.Text) < 1 Then
                    cmbDtBankName.SelectedIndex = 1
                    ComboBoxBnkAdd.SelectedIndex = 1
                    CboAccountNO.SelectedIndex = 1
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Halves the challan panel to half of Panel2's width. It then loads the deposit report
    ''' template into cr. If the file is absent, printing is disabled instead, because
    ''' tlsBtnTaxDtPrint_Click needs cr loaded.
    ''' </summary>
    Private Sub FrmTaxDepositTrial2013_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        PnlChallDetails.Width = Panel2.Width \ 2
        If System.IO.File.Exists(Application.StartupPath & "/reports/TaxDepositTrial.rpt") = False Then
            modCommon.ShowMessage("Report File does Not Exist", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            tlsBtnTaxDtPrint.Enabled = False
        Else

            cr.Load(Application.StartupPath & "/reports/TaxDepositTrial.rpt")
            tlsBtnTaxDtPrint.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both branches are empty, so Loaddetail runs on every section change, whatever the selected
    ''' value is.
    ''' </summary>
    Private Sub CboSection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboSection.SelectedIndexChanged
        If (Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView") Then
        Else

        End If
        Call Loaddetail()
    End Sub

    ''' <summary>
    ''' Shared by the date and challan number boxes and dispatched on the sender's name. For a book
    ''' entry challan, the challan number box skips its SetControlerror call.
    ''' </summary>
    Private Sub txtDtDateDeposit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDtDateDeposit.Validating, txtDtChallanNo.Validating
        Dim ctxt As Object
        ctxt = sender
        Select Case ctxt.Name
            Case "txtDtDateDeposit"
                modCommon.SetControlerror(ctxt, Errprov(0), False)
            Case "txtDtChallanNo"
                If CHKBookEntry.Checked = True Then
                Else
                    modCommon.SetControlerror(ctxt, Errprov(1), False)
                End If
        End Select
        ' Runs only when minor head index 2 is selected. It checks that the deposit date falls in
        ' the quarter given by gCurrentQuarter (4 is Jan–Mar, 1 is Apr–Jun, 2 is Jul–Sep, 3 is
        ' Oct–Dec). The year is the text after the first space in the month combo.
        If cboMinorHead.SelectedIndex = 2 Then
            Try
                Dim dttemp As Date
                dttemp = txtDtDateDeposit.Text
                Dim intquarter As Integer = gCurrentQuarter
                Dim StrMonth As String = ""
                If gCurrentQuarter = 4 Then
                    StrMonth = "1,2,3"
                ElseIf gCurrentQuarter = 1 Then
                    StrMonth = "4,5,6"
                ElseIf gCurrentQuarter = 2 Then
                    StrMonth = "7,8,9"
                ElseIf gCurrentQuarter = 3 Then
                    StrMonth = "10,11,12"
                End If
                Dim intSM As String = StrMonth.Split(",")(0)
                Dim intEM As String = StrMonth.Split(",")(2)
                Dim year As Int16 = Convert.ToInt16(Convert.ToString(cmbTaxDepositMonthValue.Text).Substring(Convert.ToString(cmbTaxDepositMonthValue.Text).IndexOf(" ")).Trim())
                ' intEM is a string, but adding 1 makes it numeric. For quarter 3 and year Y,
                ' intEM is 12 and 12 + 1 > 12, so intEM becomes 0 and the year becomes Y + 1. The
                ' end date is then Jan 1 of Y+1 minus one day, which is Dec 31 of Y, and the range
                ' starts Oct 1 of Y. For quarter 4, the range is Jan 1 to Apr 1 minus one day,
                ' which is Mar 31.
                If intEM + 1 > 12 Then
                    intEM = 0
                    year = year + 1
                End If
                Dim dtsmar As New DateTime(Convert.ToInt16(Convert.ToString(cmbTaxDepositMonthValue.Text).Substring(Convert.ToString(cmbTaxDepositMonthValue.Text).IndexOf(" ")).Trim()), intSM, 1)
                Dim dtemar As New DateTime(year, intEM + 1, 1)
                dtemar = dtemar.AddDays(-1)
                If dttemp >= dtsmar And dttemp <= dtemar Then

                Else
                    ' Only a message is shown, and e.Cancel is left unset, so focus can still
                    ' leave the box. A date text that does not parse, a month text with no space,
                    ' or a quarter outside 1–4 throws, and the Catch below ignores it silently.
                    ShowMessage("Date should be within the respective quarter", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Builds one report row per item of lstTaxDepositDetail111, taking the name, amount, PAN and
    ''' payment date from subitems 1 to 4. The Select flag comes from the checked state of
    ''' lstTaxDepositDetail at the same index, so that list needs at least as many items.
    ''' </summary>
    Private Sub tlsBtnTaxDtPrint_Click(sender As System.Object, e As System.EventArgs) Handles tlsBtnTaxDtPrint.Click
        Try
            Dim dt As New DataTable()
            Dim col As New DataColumn("Select", GetType(Boolean))
            Dim col1 As New DataColumn("EmployeeName")
            Dim col2 As New DataColumn("PaymentAmount")
            Dim col3 As New DataColumn("Pan")
            Dim col4 As New DataColumn("DateOfPayment")
            Dim ds As New DataSet()
            dt.Columns.Add(col)
            dt.Columns.Add(col1)
            dt.Columns.Add(col2)
            dt.Columns.Add(col3)
            dt.Columns.Add(col4)
            For i As Integer = 0 To lstTaxDepositDetail111.Items.Count() - 1
                dt.Rows.Add()
                dt.Rows(i)("Select") = lstTaxDepositDetail.Items(i).Checked
                dt.Rows(i)("EmployeeName") = lstTaxDepositDetail111.Items(i).SubItems(1).Text.ToString
                dt.Rows(i)("PaymentAmount") = lstTaxDepositDetail111.Items(i).SubItems(2).Text.ToString
                dt.Rows(i)("Pan") = lstTaxDepositDetail111.Items(i).SubItems(3).Text.ToString
                dt.Rows(i)("DateOfPayment") = lstTaxDepositDetail111.Items(i).SubItems(4).Text.ToString

            Next
            ds.Tables.Add(dt)

            ' The schema of the dataset is written to the xml folder on each print before cr gets
            ' the dataset as its source.
            ds.WriteXmlSchema(Application.StartupPath + "/xml/frmTaxDepositTrial.xml")
            Dim objfrmReports As New frmrptorganisation()
            cr.SetDataSource(ds)
            cr.Refresh()

            ' Each formula is set to a single-quoted string literal. Only the organisation name,
            ' bank name and bank address have their embedded quotes doubled.
            cr.DataDefinition.FormulaFields("OrgName").Text = "'" & sOrgName.Replace("'", "''") & "'"
            cr.DataDefinition.FormulaFields("MonthN").Text = "'" & cmbTaxDepositMonthValue.Text & "'"
            cr.DataDefinition.FormulaFields("Surcharge").Text = "'" & txtDtSurcharge.Text & "'"
            cr.DataDefinition.FormulaFields("IncomeTax").Text = "'" & txtDtIncomeTax.Text & "'"
            cr.DataDefinition.FormulaFields("EduCess").Text = "'" & txtDtEducationCess.Text & "'"
            cr.DataDefinition.FormulaFields("Intrest").Text = "'" & txtDtInterest.Text & "'"
            cr.DataDefinition.FormulaFields("Others").Text = "'" & txtDtOthers.Text & "'"
            cr.DataDefinition.FormulaFields("TotalAmount").Text = "'" & txtDtTotalAmount.Text & "'"
            cr.DataDefinition.FormulaFields("DateofDeposit").Text = "'" & txtDtDateDeposit.Text & "'"
            cr.DataDefinition.FormulaFields("ChallanNo").Text = "'" & txtDtChallanNo.Text & "'"

            cr.DataDefinition.FormulaFields("bsrCode").Text = "'" & txtDtBankCode.Text & "'"

            cr.DataDefinition.FormulaFields("AccountNo").Text = "'" & CboAccountNO.Text & "'"
            cr.DataDefinition.FormulaFields("BankName").Text = "'" & cmbDtBankName.Text.Replace("'", "''") & "'"
            cr.DataDefinition.FormulaFields("BankAddress").Text = "'" & ComboBoxBnkAdd.Text.Replace("'", "''") & "'"
            objfrmReports.crv1.ReportSource = cr
            objfrmReports.WindowState = FormWindowState.Maximized
            objfrmReports.crv1.DisplayGroupTree = False
            objfrmReports.crv1.ShowGroupTreeButton = False
            objfrmReports.ShowDialog(Me)
            objfrmReports.Dispose()

        Catch ex As Exception
            ' On any failure while printing, the command bar is made visible and getErrorMsg
            ' reports the error.
            RadCommandBar1.Visible = True
            getErrorMsg()
        End Try
    End Sub

    Private Sub tlsBtnTaxDtOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnTaxDtOk.Click
        ' SaveDone is cleared before the save, and cleared again if SaveAndNext throws, so a
        ' failed attempt never leaves it True.
        SaveDone = False
        Try
            SaveAndNext()
        Catch ex As Exception
            SaveDone = False
            getErrorMsg()
        End Try
    End Sub


    ''' <summary>
    ''' Copies the book entry flag into ObjChallan. When checked, it disables bank verification,
    ''' bank adding and the BSR code (which is cleared), and shows the 24G and DDO markers. From
    ''' financial year 2010, the challan number and bank name are also disabled and cleared, and the
    ''' 24G and DDO boxes are opened. Earlier years keep the challan number, which is limited to 9
    ''' characters. Unchecking restores the 5-character challan number and clears and disables the
    ''' 24G and DDO boxes.
    ''' </summary>
    Private Sub CHKBookEntry_CheckedChanged(sender As Object, e As EventArgs) Handles CHKBookEntry.ToggleStateChanged
        ObjChallan.BookEntry = CHKBookEntry.Checked
        If CHKBookEntry.Checked = True Then
            TlChallanVerify.Enabled = False
            BtnAddBank.Enabled = False
            txtDtBankCode.Enabled = False
            txtDtBankCode.Text = ""
            Man24G.Visible = True
            ManDDoSeq.Visible = True
            If gCurrentFinyear >= 2010 Then
                txtDtChallanNo.Enabled = False
                cmbDtBankName.Enabled = False
                txtDtChallanNo.Text = ""
                txtDtBankCode.Text = ""
                txt24G.Enabled = True
                txtDDOSeq.Enabled = True
            Else
                txtDtChallanNo.Enabled = True
                cmbDtBankName.Enabled = True
                txtDtChallanNo.MaxLength = 9
                cmbDtBankName.Visible = True
            End If
        Else
            BtnAddBank.Enabled = True
            txtDtBankCode.Enabled = True
            Man24G.Visible = False
            ManDDoSeq.Visible = False
            TlChallanVerify.Enabled = True
            txtDtChallanNo.Enabled = True
            cmbDtBankName.Enabled = True
            txtDtChallanNo.MaxLength = 5
            txt24G.Text = ""
            txtDDOSeq.Text = ""
            txt24G.Enabled = False
            txtDDOSeq.Enabled = False
            cmbDtBankName.Visible = True
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        ' The form closes only when SaveAndNext leaves SaveDone True. It first sets SaveandClose
        ' on the 2026 calculation form from financial year 2026 onwards, and on the 2013 form
        ' before that.
        SaveDone = False
        Call SaveAndNext()
        If SaveDone = True Then

            If gCurrentFinyear >= 2026 Then
                frmOtherSectionCalculation2026.SaveandClose = True
            Else
                frmOtherSectionCalculation2013.SaveandClose = True
            End If
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Val reads only the leading number, so "12a" gives 12 and an empty box gives 0. AddTotal runs
    ''' even while FlagPause is True, so the total stays current during programmatic loads.
    ''' </summary>
    Private Sub txtDtIncomeTax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.TextChanged
        If FlagPause = False Then ObjChallan.IncomeTax = Val(txtDtIncomeTax.Text)
        Call AddTotal()
    End Sub

    ''' <summary>
    ''' Book entry challans ignore the BSR box. The text "System.Data.DataRowView" becomes a single
    ''' space. The "BSR Code" prompt, in any letter case, is stored as an empty string.
    ''' </summary>
    Private Sub txtDtBankCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtBankCode.TextChanged
        If CHKBookEntry.Checked = True Then
        Else
            If txtDtBankCode.Text = "System.Data.DataRowView" Then
                txtDtBankCode.Text = " "
            End If
            ObjChallan.BSRCode = IIf(txtDtBankCode.Text = "BSR Code", "", txtDtBankCode.Text)
        End If
    End Sub

    Private Sub txtDtSurcharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.TextChanged
        If FlagPause = False Then ObjChallan.Surcharge = Val(txtDtSurcharge.Text)
        Call AddTotal()
    End Sub

    Private Sub txtDtEducationCess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.TextChanged
        If FlagPause = False Then ObjChallan.EducationCess = Val(txtDtEducationCess.Text)
        ' Any change to education cess also resets SHEC to 0.
        If FlagPause = False Then ObjChallan.SHEC = 0
        Call AddTotal()
    End Sub

    Private Sub txtDtInterest_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.TextChanged
        If FlagPause = False Then ObjChallan.Interest = Val(txtDtInterest.Text)
        Call AddTotal()
        ' Mirroring interest into txtInterestR fires that box's own TextChanged, which sets
        ' InterestR. The same happens for Others and OthersR below.
        txtInterestR.Text = txtDtInterest.Text
    End Sub

    Private Sub txtDTfees_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDTfees.TextChanged
        If FlagPause = False Then ObjChallan.Penalty = Val(txtDTfees.Text)
        Call AddTotal()
    End Sub

    Private Sub txtDtOthers_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.TextChanged
        If FlagPause = False Then ObjChallan.Others = Val(txtDtOthers.Text)
        Call AddTotal()
        txtOthersR.Text = txtDtOthers.Text
    End Sub

    Private Sub txtInterestR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInterestR.TextChanged
        If FlagPause = False Then ObjChallan.InterestR = Val(txtInterestR.Text)
    End Sub

    Private Sub txtOthersR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOthersR.TextChanged
        If FlagPause = False Then ObjChallan.OthersR = Val(txtOthersR.Text)
    End Sub

    ''' <summary>
    ''' Not gated by FlagPause. Text that cannot convert to a date is ignored, so ObjChallan keeps
    ''' its previous DateDeposit while the user types a partial date.
    ''' </summary>
    Private Sub txtDtDateDeposit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtDateDeposit.TextChanged
        Try
            ObjChallan.DateDeposit = txtDtDateDeposit.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDtChallanNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChallanNo.TextChanged
        ' The "Challan No." prompt is stored as an empty string. The 24G and DDO prompts below are
        ' treated the same way.
        If FlagPause = False Then ObjChallan.ChallanNo = IIf(txtDtChallanNo.Text = "Challan No.", "", txtDtChallanNo.Text)
    End Sub

    Private Sub txt24G_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt24G.TextChanged
        If FlagPause = False Then ObjChallan.Recpt24G = IIf(txt24G.Text = "Recipient No. 24G", "", txt24G.Text)
    End Sub

    Private Sub txtDDOSeq_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOSeq.TextChanged
        If FlagPause = False Then ObjChallan.DDoSeq = IIf(txtDDOSeq.Text = "DDO No.", "", txtDDOSeq.Text)

    End Sub

    Private Sub txtDtDateDeposit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtDateDeposit.KeyDown
        ' Blocks pasting with Ctrl+V and Shift+Insert. And binds tighter than Or, so each key pair
        ' is tested on its own. Enter moves focus to the minor head combo.
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            Me.cboMinorHead.Focus()
        End If

    End Sub

    Private Sub txtDtDateDeposit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtDateDeposit.KeyPress
        Dim cKeyAscii As Integer
        ' When integeron returns 0 for the typed character's code, the character is replaced by
        ' Chr(0) so it is not entered.
        cKeyAscii = integeron(Asc(e.KeyChar))
        If cKeyAscii = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtDtTotalAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtTotalAmount.TextChanged
        ' The same total is stored both as tax actually deposited and as total amount.
        If FlagPause = False Then ObjChallan.TaxActuallyDeposited = Val(txtDtTotalAmount.Text)
        If FlagPause = False Then ObjChallan.TotalAmount = Val(txtDtTotalAmount.Text)
    End Sub

    Private Sub txtDtChallanNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChallanNo.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtDtDateDeposit.Focus()
        ' Cntrl records whether Ctrl was down, so the next KeyPress lets Ctrl combinations through
        ' unfiltered.
        If e.Control Then
            Cntrl = True
        Else
            Cntrl = False
        End If
    End Sub

    Private Sub txtDtChallanNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChallanNo.KeyPress
        If Cntrl = True Then
        Else
            ' Apart from Ctrl combinations, only Enter (13), Backspace (8) and digits are
            ' accepted.
            If Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Clears the fields and reloads the details before setting ChallanMonth. The month is the
    ''' combo index plus an offset of 1, 4, 7 or 10 for quarters 1 to 4. For example, quarter 3 with
    ''' index 2 gives month 9.
    ''' </summary>
    Private Sub cmbTaxDepositMonthValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTaxDepositMonthValue.SelectedIndexChanged
        BlankControlvalue()
        Call Loaddetail()
        If gCurrentQuarter = 1 Then
            ObjChallan.ChallanMonth = ((cmbTaxDepositMonthValue.SelectedIndex + 1))
        ElseIf gCurrentQuarter = 2 Then
            ObjChallan.ChallanMonth = ((cmbTaxDepositMonthValue.SelectedIndex + 4))
        ElseIf gCurrentQuarter = 3 Then
            ObjChallan.ChallanMonth = ((cmbTaxDepositMonthValue.SelectedIndex + 7))
        ElseIf gCurrentQuarter = 4 Then
            ObjChallan.ChallanMonth = ((cmbTaxDepositMonthValue.SelectedIndex + 10))
        End If
    End Sub


    ''' <summary>
    ''' After the bank dialog closes, a non-Nothing BSRID reloads the banks and selects that BSR
    ''' code in the name combo. The account and address combos then take the same index, which
    ''' relies on all three sharing addbankname's table.
    ''' </summary>
    Private Sub BtnAddBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddBank.Click
        FrmEnterBankDetails.ShowDialog(Me)
        If Not IsNothing(BSRID) Then
            Call addbankname()

            cmbDtBankName.SelectedValue = BSRID
            CboAccountNO.SelectedIndex = cmbDtBankName.SelectedIndex
            ComboBoxBnkAdd.SelectedIndex = cmbDtBankName.SelectedIndex

        End If
    End Sub

End Class
