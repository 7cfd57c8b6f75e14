' Backs the tax deposit challan form with printing, amount arithmetic and control state. Printing
' copies the list view rows into a one-table DataSet, binds it to the report object cr, fills the
' header formula fields from the form's boxes, and shows the result in a modal viewer. Amount
' boxes are parsed with Val, and while FlagPause is off their edits are copied onto challanobject;
' addTotal rebuilds the total from seven component boxes. The book-entry checkbox switches
' challan, bank and 24G controls according to gCurrentFinyear. The save and transaction buttons
' close the form only when SaveDone comes back True after saving.
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI

Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.ToggleStateChanged
        ' Stored as the integer 1 or 0 rather than as a Boolean.
        challanobject.FlagRevised = IIf(CheckBox1.Checked, 1, 0)
    End Sub

    ''' <summary>
    ''' Sends the form's current contents to the report: list rows become DataSet rows and header
    ''' values become formula fields. The report is then shown modally.
    ''' </summary>
    Private Sub tlsBtnTaxDtPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnTaxDtPrint.Click

        Try
            Dim table As DataTable = New DataTable()
            ' Only the Select column is typed (Boolean); the other four have no type given, so
            ' they default to String.
            Dim Column1 As DataColumn = New DataColumn("Select", GetType(Boolean))
            Dim Column2 As DataColumn = New DataColumn("EmployeeName")
            Dim Column3 As DataColumn = New DataColumn("PaymentAmount")
            Dim Column4 As DataColumn = New DataColumn("Pan")
            Dim Column5 As DataColumn = New DataColumn("DateOfPayment")
            Dim Ds As DataSet = New DataSet()

            table.Columns.Add(Column1)
            table.Columns.Add(Column2)
            table.Columns.Add(Column3)
            table.Columns.Add(Column4)
            table.Columns.Add(Column5)

            Dim frmrptorg As frmrptorganisation

            ' The table starts empty, so the row just added always has index i. Sub-items 1 to 4
            ' are copied and sub-item 0 is not. An item with fewer than five sub-items throws,
            ' which lands in the Catch below.
            For i As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                table.Rows.Add()
                table.Rows(i).Item("Select") = lstTaxDepositDetail.Items(i).Checked
                table.Rows(i).Item("EmployeeName") = lstTaxDepositDetail.Items(i).SubItems.Item(1).Text.ToString
                table.Rows(i).Item("PaymentAmount") = lstTaxDepositDetail.Items(i).SubItems.Item(2).Text.ToString
                table.Rows(i).Item("Pan") = lstTaxDepositDetail.Items(i).SubItems.Item(3).Text.ToString
                table.Rows(i).Item("DateOfPayment") = lstTaxDepositDetail.Items(i).SubItems.Item(4).Text.ToString
            Next

            ' Add ONE TABLE IN ONE dataset
            Ds.Tables.Add(table)
            ' Make a New CSD File
            Ds.WriteXmlSchema(Application.StartupPath & "/xml/frmTaxDepositTrial.xml")

            frmrptorg = New frmrptorganisation()
            ' The DataSet is bound and refreshed before the formula fields are set, and cr is
            ' reused on every print.
            cr.SetDataSource(Ds)
            cr.Refresh()

            ' Each value is wrapped in single quotes so the report reads it as a string literal.
            ' Organisation name, bank name and bank address double any embedded quote, so O'Neil
            ' becomes 'O''Neil' and the literal is not cut short.
            cr.DataDefinition.FormulaFields.Item("OrgName").Text = "'" & txtDtOrganisationName.Text.Replace("'", "''") & "'"
            cr.DataDefinition.FormulaFields.Item("MonthN").Text = "'" & cmbTaxDepositMonthValue.Text & "'"
            cr.DataDefinition.FormulaFields.Item("Section").Text = "'" & CboSection.Text & "'"
            cr.DataDefinition.FormulaFields.Item("totaltaxdeposited").Text = "'" & txtTaxDepositTotalTax.Text & "'"
            cr.DataDefinition.FormulaFields.Item("Surcharge").Text = "'" & txtDtSurcharge.Text & "'"
            cr.DataDefinition.FormulaFields.Item("IncomeTax").Text = "'" & txtDtIncomeTax.Text & "'"
            cr.DataDefinition.FormulaFields.Item("TaxActuallyDeposited").Text = "'" & txtTaxDepositTotalTax1.Text & "'"
            cr.DataDefinition.FormulaFields.Item("EduCess").Text = "'" & txtDtEducationCess.Text & "'"
            cr.DataDefinition.FormulaFields.Item("Intrest").Text = "'" & txtDtInterest.Text & "'"
            cr.DataDefinition.FormulaFields.Item("Others").Text = "'" & txtDtOthers.Text & "'"
            cr.DataDefinition.FormulaFields.Item("Penalty").Text = "'" & txtPenalty.Text & "'"
            cr.DataDefinition.FormulaFields.Item("TotalAmount").Text = "'" & txtDtTotalAmount.Text & "'"
            cr.DataDefinition.FormulaFields.Item("DateofDeposit").Text = "'" & txtDtDateDeposit.Text & "'"
            cr.DataDefinition.FormulaFields.Item("ChequeNo").Text = "'" & txtDtChequeNo.Text & "'"
            cr.DataDefinition.FormulaFields.Item("ChallanNo").Text = "'" & txtDtChallanNo.Text & "'"
            cr.DataDefinition.FormulaFields.Item("ChequeDate").Text = "'" & txtDtChequeDate.Text & "'"
            cr.DataDefinition.FormulaFields.Item("bsrCode").Text = "'" & txtDtBankCode.Text & "'"
            cr.DataDefinition.FormulaFields.Item("AccountNo").Text = "'" & CboAccountNO.Text & "'"
            cr.DataDefinition.FormulaFields.Item("BankName").Text = "'" & cmbDtBankName.Text.Replace("'", "''") & "'"
            cr.DataDefinition.FormulaFields.Item("BankAddress").Text = "'" & txtDtBankAddress.Text.Replace("'", "''") & "'"


            ' The viewer gets the already configured cr, with the group tree hidden.
            frmrptorg.crv1.ReportSource = cr
            frmrptorg.WindowState = FormWindowState.Maximized
            frmrptorg.crv1.DisplayGroupTree = False
            frmrptorg.crv1.ShowGroupTreeButton = False
            ' ShowDialog blocks until the viewer closes, so Dispose runs only after the user is
            ' finished with the report.
            frmrptorg.ShowDialog(Me)
            frmrptorg.Dispose()

        Catch ex As Exception
            ' Any failure while building, binding or showing the report ends up here.
            RadCommandBar1.Visible = True
            getErrorMsg()

        End Try

    End Sub
    ''' <summary>
    ''' Copies the pixels of the form's client area into a new bitmap of the same size, using BitBlt
    ''' between the form's device context and the bitmap's. The bitmap is returned even when saving
    ''' it to disk throws ExternalException.
    ''' </summary>
    Function CaptureForm1() As Bitmap

        Dim g As Graphics = Me.CreateGraphics
        Dim MyImage As Bitmap = New Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height, g)
        Dim gr As Graphics = Graphics.FromImage(MyImage)
        ' While a Graphics has its HDC checked out it cannot be used, so both handles are released
        ' before the Graphics objects are disposed.
        Dim dc1 As IntPtr = g.GetHdc
        Dim dc2 As IntPtr = gr.GetHdc
        BitBlt(dc2, 0, 0, ClientRectangle.Width, ClientRectangle.Height, dc1, 0, 0, 13369376)
        g.ReleaseHdc(dc1)
        gr.ReleaseHdc(dc2)
        gr.Dispose()
        g.Dispose()
        Try
            MyImage.Save("c:\abc.bmp")
        Catch ex As System.Runtime.InteropServices.ExternalException
        End Try
        Return MyImage

    End Function


    ''' <summary>
    ''' Draws img unscaled at the top-left corner of the margin bounds. Because HasMorePages is
    ''' False, the job is always a single page.
    ''' </summary>
    Public Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pd.PrintPage
        Dim x As Integer
        Dim y As Integer
        x = e.MarginBounds.X
        y = e.MarginBounds.Y
        e.Graphics.DrawImage(img, x, y)
        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Once the bank dialog closes and BSRID is set, the bank list is reloaded and the new bank
    ''' selected. The account and address combos are then moved to the same index, which only lines
    ''' up while all three list banks in the same order.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddBank.Click
        FrmEnterBankDetails.ShowDialog(Me)
        If Not IsNothing(BSRID) Then
            addbankname()
            cmbDtBankName.SelectedValue = BSRID
            CboAccountNO.SelectedIndex = cmbDtBankName.SelectedIndex
            ComboBoxBnkAdd.SelectedIndex = cmbDtBankName.SelectedIndex
        End If
    End Sub

    Private Sub txtPenalty_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPenalty.KeyDown
        ' Blocks paste through Ctrl+V and Shift+Insert, so only typed keys reach the box.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If

        ' Enter moves the caret on to the cheque number box.
        If e.KeyCode = Keys.Enter Then
            txtDtChequeNo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the total on every key release. A negative penalty is reset to 0 and the total
    ''' rebuilt, so income tax 1000 with penalty -50 first shows 950 and then 1000.
    ''' </summary>
    Private Sub txtPenalty_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPenalty.KeyUp
        Dim val1 As Long = 0
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtPenalty.Text) + Val(txtFeeDep.Text)
        val1 = Val(txtDtTotalAmount.Text) - Val(txtTaxDepositTotalTax1.Text)
        If Val(txtPenalty.Text) < 0 Then
            ' Setting the text here also raises txtPenalty_TextChanged, which updates
            ' challanobject and runs addTotal.
            txtPenalty.Text = 0
        End If
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtPenalty.Text) + Val(txtFeeDep.Text)
    End Sub
    Private Sub txtPenalty_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPenalty.LostFocus
        ' Normalises the text through Val: "12abc" becomes 12 and an empty box becomes 0.
        txtPenalty.Text = Val(txtPenalty.Text)
    End Sub
    Private Sub txtPenalty_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPenalty.TextChanged
        ' While FlagPause is set, edits are not written to challanobject, but the displayed total
        ' is still recomputed.
        If Not FlagPause Then challanobject.Penalty = Val(txtPenalty.Text)
        addTotal()
    End Sub

    ''' <summary>
    ''' Keeps challanobject.BookEntry in step with the checkbox, then switches dependent controls.
    ''' </summary>
    Private Sub CHKBookEntry_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CHKBookEntry.ToggleStateChanged
        challanobject.BookEntry = CHKBookEntry.Checked
        If CHKBookEntry.Checked = True Then
            TlChallanVerify.Enabled = False
            ' From financial year 2010 on, book entry disables the challan number and bank and
            ' clears cheque, challan and BSR values, while enabling the 24G group. Earlier years
            ' keep the challan number editable with up to 9 characters.
            If gCurrentFinyear >= 2010 Then
                txtDtChallanNo.Enabled = False
                cmbDtBankName.Enabled = False
                txtDtChequeNo.Text = ""
                txtDtChallanNo.Text = ""
                txtDtBankCode.Text = ""
                Grp24G.Enabled = True
            Else
                txtDtChallanNo.Enabled = True
                cmbDtBankName.Enabled = True
                txtDtChallanNo.MaxLength = 9
                cmbDtBankName.Visible = True
                BtnAddBank.Visible = True
                lblDtBankName.Visible = True
                Grp24G.Enabled = False
            End If

        Else  ''when unchecked do.
            ' Unchecking restores the challan path: challan number limited to 5 characters, 24G
            ' and DDO sequence cleared, 24G group disabled.
            TlChallanVerify.Enabled = True
            txtDtChallanNo.Enabled = True
            cmbDtBankName.Enabled = True
            txtDtChallanNo.MaxLength = 5
            txt24G.Text = ""
            txtDDOSeq.Text = ""
            cmbDtBankName.Visible = True
            BtnAddBank.Visible = True
            lblDtBankName.Visible = True
            Grp24G.Enabled = False
            Dim BSR As New GenricClass.BSRCode
            ' BookEntry has already been stored, so a badly formatted BSR code only shows the
            ' message and moves focus; the checkbox stays unchecked.
            If Not BSR.BSRCodeformatcheck(txtDtBankCode.Text) Then
                ShowMessage("Invalid BSR code format,enter 7 digit Bsrcode eg:-0001077")
                txtDtBankCode.Focus()
                Exit Sub
            Else
            End If

        End If
    End Sub
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' Button2, No, is the default, so pressing Enter on the prompt keeps the form open.
        If ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
            Me.Dispose()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        frmTaxChallanInfo.orgname = a_orgcode
        ' The + binds tighter than &, so the two-digit suffix is incremented before it is joined:
        ' last digits 23 give "-24", and 08 gives "-9" because CInt drops the leading zero.
        frmTaxChallanInfo.fin = gCurrentFinyear & "-" & CInt(CStr(gCurrentFinyear).Substring(2, 2)) + 1
        frmTaxChallanInfo.sectioncode = CboSection.Text.Trim
        ' The form closes before the info dialog opens with Me as owner.
        Me.Close()
        ' StartPosition is set before the dialog is shown.
        frmTaxChallanInfo.StartPosition = FormStartPosition.CenterParent
        frmTaxChallanInfo.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Checks or unchecks every list item to match the checkbox. Items that were already in that
    ''' state are set again anyway.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkSelectAll.ToggleStateChanged
        If ChkSelectAll.Checked = True Then
            For i As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                lstTaxDepositDetail.Items(i).Checked = True
            Next
        ElseIf ChkSelectAll.Checked = False Then
            For i As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                lstTaxDepositDetail.Items(i).Checked = False
            Next
        End If
    End Sub
    Private Sub BtnTransaction_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTransaction.Click
        ' Runs the OK button's save first. SaveDone then decides whether anything further happens.
        tlsBtnTaxDtOk.PerformClick()
        FrmChallanParameter.fillGrid()
        If SaveDone Then
            ' On Yes, frmOtherSectionCalculation is opened as an MDI child of FrmTabMaster. It is
            ' primed with this challan's serial and section, and both of its blanking routines run
            ' before it is shown.
            If ShowMessage("Do you wish to add transactions in currently saved Challan", MessageBoxButtons.YesNo, sProdName) = DialogResult.Yes Then
                frmOtherSectionCalculation.ChallanSerial = txtChlnSrNumber.Text
                frmOtherSectionCalculation.FromTransaction = True
                frmOtherSectionCalculation.TrnSectionCode = CboSection.SelectedValue
                ChallanSection = CboSection.SelectedValue
                frmOtherSectionCalculation.MdiParent = FrmTabMaster
                frmOtherSectionCalculation.BlankControl()
                frmOtherSectionCalculation.BlankControl1()
                gCurrentTransaction = ""
                frmOtherSectionCalculation.Show()
            End If
            ' Once the save has succeeded, the form closes whether or not the user chose to add
            ' transactions.
            Me.Close()
        End If
    End Sub

    Private Sub txtTaxDepositTotalTax_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTaxDepositTotalTax.TextChanged
        ' Sets the actual deposit to the total tax plus the total amount. For example, tax 500 and
        ' amount 1030 give 1530.
        txtTaxDepositTotalTax1.Text = Val(txtTaxDepositTotalTax.Text) + Val(txtDtTotalAmount.Text)
    End Sub

    Private Sub txtDtTotalAmount_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDtTotalAmount.TextChanged
        ' Any change to the total amount replaces the actual deposit with that amount alone, so
        ' the 1530 above becomes 1030 the next time the total is rebuilt.
        txtTaxDepositTotalTax1.Text = Val(txtDtTotalAmount.Text)
    End Sub

    ''' <summary>
    ''' Sums the seven components with Val, so an empty or non-numeric box counts as 0; 1000 + 0 + 30
    ''' + 0 + 0 + 0 + 0 gives 1030.
    ''' </summary>
    Private Sub addTotal()
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtPenalty.Text) + Val(txtFeeDep.Text)
    End Sub
    Private Sub HLP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HLP1.Click
        ' The help buttons all reuse the shared Dialog1, replacing its text before showing it
        ' modally.
        Dialog1.TextBox1.Text = "If Transfer Voucher Number is provided this is mandatory and need to be selected. If Bank Challan Number is provided , no need to select the option. However, for a Nil Statement -  value can be either selected/not selected."
        Dialog1.ShowDialog(Me)
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dialog1.TextBox1.Text = "CHALLAN NUMBER" & vbNewLine & "Challan Number issued by Bank . Applicable to both Govt and Non Govt, Non-Nil statements.  No value to be provided in case of nill challan. No value to be provided if tax deposited by book entry." & vbNewLine & vbNewLine & "TRANSFER VOUCHER NUMBER" & vbNewLine & "Applicable only in case of a Government Organization I.e. only if value in field Deductor Type  is Central or State Government (A or S).  No value should be present in this column in case of a NIL Statement  or in case of deductor type other than Central or State Government (A or S)"
        Dialog1.ShowDialog(Me)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dialog1.TextBox1.Text = "BSR Code of the receiving branch in case of challans. Mandatory if some value in field Bank Challan Number is provided. This field may not contain any value in case of Transfer Voucher or in case of a NIL return (I.e. a case in which no tax deposit has been carried out)"
        Dialog1.ShowDialog(Me)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dialog1.TextBox1.Text = "Date of payment of tax to Govt. It cannot be Future Date. Value should be equal to last date of respective quarter in case of Nil Challan."
        Dialog1.ShowDialog(Me)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton2.Click
        ' Cleared first so that a True left over from an earlier save cannot close the form when
        ' SaveAndNext does not succeed.
        SaveDone = False
        SaveAndNext()
        If SaveDone Then
            ' Raises frmOtherSectionCalculation's SaveandClose flag before this form closes.
            frmOtherSectionCalculation.SaveandClose = True
            Me.Close()
        End If
    End Sub

    Private Sub rdsCash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdsCash.CheckedChanged
        If rdsCash.Checked Then
            ' Cash forces the cheque number to "0" and locks it.
            txtDtChequeNo.Text = "0"
            txtDtChequeNo.Enabled = False
        End If
    End Sub

    Private Sub rdbCheque_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCheque.CheckedChanged
        If rdbCheque.Checked Then
            ' Choosing cheque only re-enables the box, so a "0" written by the cash option stays
            ' until the user replaces it.
            txtDtChequeNo.Enabled = True
        End If
    End Sub


    Private Sub txt24G_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt24G.KeyDown
        ' Paste is blocked here too, so the digit filter in KeyPress cannot be bypassed.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txt24G_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt24G.KeyPress
        ' integeronly returns 0 for a rejected character, and replacing KeyChar with Chr(0) drops
        ' the keystroke.
        Dim KeyAsc As Integer = integeronly(Asc(e.KeyChar))
        If KeyAsc = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    Private Sub txt24G_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt24G.LostFocus
        If Len(txt24G.Text) = 0 Then
        End If
    End Sub
    Private Sub txtInterestR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
Handles txtInterestR.KeyPress
        ' The sender is cast to RadTextBox, so this handler only suits RadTextBox controls;
        ' DecimalValid decides which keys survive.
        Dim sn As RadTextBox = CType(sender, RadTextBox)
        DecimalValid(sn, e)
    End Sub
    Private Sub txtInterestR_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtInterestR.LostFocus
        ' Val normalises the text on leaving the box, so an empty box shows 0.
        txtInterestR.Text = Val(txtInterestR.Text)
    End Sub
    Private Sub txtInterestR_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtInterestR.TextChanged
        ' Reaches challanobject only while FlagPause is off. Unlike the penalty, this value is not
        ' part of addTotal.
        If Not FlagPause Then challanobject.InterestR = Val(txtInterestR.Text)
    End Sub
    Private Sub txtOthersR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOthersR.KeyPress
        Dim sn As RadTextBox = CType(sender, RadTextBox)
        DecimalValid(sn, e)
    End Sub
    Private Sub txtOthersR_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtOthersR.LostFocus
        txtOthersR.Text = Val(txtOthersR.Text)
    End Sub
    Private Sub txtOthersR_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtOthersR.TextChanged
        ' Same FlagPause rule as the interest value; the total is not recomputed here either.
        If Not FlagPause Then challanobject.OthersR = Val(txtOthersR.Text)
    End Sub
    Private Sub txtDDOSeq_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDDOSeq.KeyDown
        ' Paste is blocked so the digit-only filter below covers all input.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDDOSeq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOSeq.KeyPress

        ' The same digit-only filter as txt24G: a zero result from integeronly cancels the
        ' keystroke.
        Dim KeyAsc As Integer = integeronly(Asc(e.KeyChar))
        If KeyAsc = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub


End Class
