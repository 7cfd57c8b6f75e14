' Handles the challan form's printing, bank selection, amount entry, book-entry switching,
' navigation and help buttons. Typed amounts flow two ways: when FlagPause is False they are
' copied into challanobject, and they are also summed into txtDtTotalAmount, whose change updates
' txtTaxDepositTotalTax1 in turn. Navigation buttons first run a save and continue only when the
' shared SaveDone flag is True. Printing copies the deductee list and the form's values into the
' Crystal report in cr, and a separate bitmap capture feeds the pd print page. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Xml
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.PropertyGridItemBehaviors
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class FrmCreateChallan
    Inherits Telerik.WinControls.UI.RadForm

    'Flag to decide Pause on property Changed Event.
    ''' <summary>
    ''' Prints the challan through the report in cr: the deductee list becomes a one-table DataSet
    ''' and each form value is passed as a report formula field.
    ''' </summary>
    Private Sub tlsBtnTaxDtPrint_Click(sender As System.Object, e As System.EventArgs) Handles tlsBtnTaxDtPrint.Click
        Try
            ' The column names must match the fields the report in cr was designed against,
            ' because SetDataSource binds by table and column name.
            Dim CldTempCrDr As New DataTable
            Dim ClmnKey As New DataColumn("Select", GetType(Boolean))
            Dim ClmnOldFileNo As New DataColumn("EmployeeName")
            Dim ClmnFieldValue As New DataColumn("PaymentAmount")
            Dim ClmnEffectFromDate As New DataColumn("Pan")
            Dim ClmnEffectToDate As New DataColumn("DateOfPayment")
            Dim ds As New DataSet()
            CldTempCrDr.Columns.Add(ClmnKey)
            CldTempCrDr.Columns.Add(ClmnOldFileNo)
            CldTempCrDr.Columns.Add(ClmnFieldValue)
            CldTempCrDr.Columns.Add(ClmnEffectFromDate)
            CldTempCrDr.Columns.Add(ClmnEffectToDate)
            Dim j As Integer
            ' Row j mirrors list item j: the checkbox gives Select and sub-items 1 to 4 give the
            ' text columns. Sub-item 0 is not copied, and an empty list yields an empty table that
            ' still prints the header formulas.
            For j = 0 To lstTaxDepositDetail.Items.Count - 1
                CldTempCrDr.Rows.Add()
                CldTempCrDr.Rows(j).Item("Select") = lstTaxDepositDetail.Items(j).Checked
                CldTempCrDr.Rows(j).Item("EmployeeName") = lstTaxDepositDetail.Items(j).SubItems(1).Text.ToString
                CldTempCrDr.Rows(j).Item("PaymentAmount") = lstTaxDepositDetail.Items(j).SubItems(2).Text.ToString
                CldTempCrDr.Rows(j).Item("Pan") = lstTaxDepositDetail.Items(j).SubItems(3).Text.ToString
                CldTempCrDr.Rows(j).Item("DateOfPayment") = lstTaxDepositDetail.Items(j).SubItems(4).Text.ToString
            Next
            ds.Tables.Add(CldTempCrDr)
            ' The schema of the DataSet is written to the xml folder under the startup path on
            ' every print, overwriting the previous file.
            ds.WriteXmlSchema(Application.StartupPath & "/xml/FrmCreateChallan.xml")
            Dim frmprint As New frmrptorganisation
            ' The data source is set and refreshed before the formula fields are assigned, so the
            ' formulas apply to the rebound report.
            cr.SetDataSource(ds)
            cr.Refresh()
            ' Each formula is given as a quoted string literal. Single quotes are doubled in the
            ' organisation name, bank name and address so that an apostrophe stays inside the
            ' literal: O'Neil becomes 'O''Neil'.
            cr.DataDefinition.FormulaFields("OrgName").Text = "'" & txtDtOrganisationName.Text.Replace("'", "''") & "'"
            cr.DataDefinition.FormulaFields("MonthN").Text = "'" & cmbTaxDepositMonthValue.Text & "'"
            cr.DataDefinition.FormulaFields("Section").Text = "'" & CboSection.Text & "'"
            cr.DataDefinition.FormulaFields("totaltaxdeposited").Text = "'" & txtTaxDepositTotalTax.Text & "'"
            cr.DataDefinition.FormulaFields("Surcharge").Text = "'" & txtDtSurcharge.Text & "'"
            cr.DataDefinition.FormulaFields("IncomeTax").Text = "'" & txtDtIncomeTax.Text & "'"
            cr.DataDefinition.FormulaFields("TaxActuallyDeposited").Text = "'" & txtTaxDepositTotalTax1.Text & "'"
            cr.DataDefinition.FormulaFields("EduCess").Text = "'" & txtDtEducationCess.Text & "'"
            cr.DataDefinition.FormulaFields("Intrest").Text = "'" & txtDtInterest.Text & "'"
            cr.DataDefinition.FormulaFields("Others").Text = "'" & txtDtOthers.Text & "'"
            cr.DataDefinition.FormulaFields("Penalty").Text = "'" & txtPenalty.Text & "'"
            cr.DataDefinition.FormulaFields("TotalAmount").Text = "'" & txtDtTotalAmount.Text & "'"
            cr.DataDefinition.FormulaFields("DateofDeposit").Text = "'" & txtDtDateDeposit.Text & "'"
            cr.DataDefinition.FormulaFields("ChequeNo").Text = "'" & txtDtChequeNo.Text & "'"
            cr.DataDefinition.FormulaFields("ChallanNo").Text = "'" & txtDtChallanNo.Text & "'"
            cr.DataDefinition.FormulaFields("ChequeDate").Text = "'" & txtDtChequeDate.Text & "'"
            cr.DataDefinition.FormulaFields("bsrCode").Text = "'" & txtDtBankCode.Text & "'"
            cr.DataDefinition.FormulaFields("AccountNo").Text = "'" & CboAccountNO.Text & "'"
            cr.DataDefinition.FormulaFields("BankName").Text = "'" & cmbDtBankName.Text.Replace("'", "''") & "'"
            cr.DataDefinition.FormulaFields("BankAddress").Text = "'" & txtDtBankAddress.Text.Replace("'", "''") & "'"
            ' The viewer is given the shared report object itself, and its group tree panel and
            ' toggle button are hidden.
            frmprint.crv1.ReportSource = cr
            frmprint.WindowState = FormWindowState.Maximized
            frmprint.crv1.DisplayGroupTree = False
            frmprint.crv1.ShowGroupTreeButton = False
            ' The preview is modal, so Dispose runs only after the user closes it.
            frmprint.ShowDialog(Me)
            frmprint.Dispose()
        Catch ex As Exception
            ' Any failure in building or showing the report ends here: the command bar is made
            ' visible again and getErrorMsg reports the error.
            Me.RadCommandBar1.Visible = True
            getErrorMsg()
        End Try
    End Sub

    ''Converts the form to image.

    Public Function CaptureForm1() As Bitmap
        Dim myGraphics As Graphics = Me.CreateGraphics()
        ' The bitmap takes the client area's size and the screen graphics' resolution, so the copy
        ' is pixel for pixel.
        Dim memoryImage As New Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height, myGraphics)
        Dim memoryGraphics As Graphics = Graphics.FromImage(memoryImage)
        ' Both device contexts must be released before their Graphics objects are disposed. While
        ' an HDC is held, GDI+ calls on that Graphics are not allowed.
        Dim dc1 As IntPtr = myGraphics.GetHdc()
        Dim dc2 As IntPtr = memoryGraphics.GetHdc()
        ' The raster operation &HCC0020 is the Win32 SRCCOPY code, which copies the source pixels
        ' unchanged from the window's client area into the bitmap.
        BitBlt(dc2, 0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height, dc1, 0, 0, &HCC0020)
        myGraphics.ReleaseHdc(dc1)
        memoryGraphics.ReleaseHdc(dc2)
        memoryGraphics.Dispose()
        myGraphics.Dispose()
        Try
            ' A copy is also written to a fixed file. ExternalException from GDI+ on save is
            ' swallowed, so the bitmap is returned whether or not the file was written.
            memoryImage.Save("c:\abc.bmp")
        Catch ex As ExternalException
        End Try
        Return memoryImage
    End Function

    ''' <summary>
    ''' Draws the form-level img unscaled at the top-left corner of the printable margins.
    ''' HasMorePages = False limits each print job to one page.
    ''' </summary>
    Public Sub pd_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles pd.PrintPage
        Dim x As Integer = e.MarginBounds.X
        Dim y As Integer = e.MarginBounds.Y
        e.Graphics.DrawImage(img, x, y)
        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Opens the bank entry dialog modally. If BSRID is set afterwards, the bank list is reloaded
    ''' and the new bank selected. The account and address combos are then moved to the same index,
    ''' which assumes all three lists are filled in the same order.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles BtnAddBank.Click
        FrmEnterBankDetails.ShowDialog(Me)
        If Not IsNothing(BSRID) Then
            addbankname()
            cmbDtBankName.SelectedValue = BSRID
            CboAccountNO.SelectedIndex = cmbDtBankName.SelectedIndex
            ComboBoxBnkAdd.SelectedIndex = cmbDtBankName.SelectedIndex
        End If
    End Sub

    Private Sub txtPenalty_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPenalty.KeyDown
        ' Blocks keyboard paste (Ctrl+V or Shift+Insert), so only typed keys reach the field.
        ' Enter moves focus to the cheque number.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then e.Handled = True
        If e.KeyCode = Keys.Enter Then txtDtChequeNo.Focus()
    End Sub

    Private Sub txtPenalty_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPenalty.KeyUp
        Dim total As Long = 0
        ' Val reads only the leading numeric part, so "12abc" counts as 12 and an empty box as 0.
        ' With income tax 100, surcharge 10, cess 3 and the rest empty, the total becomes "113".
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)

        total = Val(txtDtTotalAmount.Text) - Val(txtTaxDepositTotalTax1.Text)
        If Val(txtPenalty.Text) < 0 Then
            ' A negative penalty such as "-5" is reset to "0". Assigning Text raises TextChanged,
            ' which updates challanobject and reruns addTotal.
            txtPenalty.Text = 0
        End If
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)

    End Sub

    Private Sub txtPenalty_LostFocus(sender As Object, e As System.EventArgs) Handles txtPenalty.LostFocus
        ' Normalises the typed text through Val on leaving the field: "007" becomes "7", "12.50"
        ' becomes "12.5" and "abc" becomes "0".
        txtPenalty.Text = Val(txtPenalty.Text)

    End Sub

    Private Sub txtPenalty_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPenalty.TextChanged
        ' FlagPause is True while saved data is being loaded into the controls, so filling the box
        ' does not write back into challanobject. The total is recomputed either way.
        If FlagPause = False Then
            challanobject.Penalty = Val(txtPenalty.Text)
        End If
        addTotal()
    End Sub

    Private Sub CHKBookEntry_CheckedChanged(sender As Object, e As System.EventArgs) Handles CHKBookEntry.ToggleStateChanged
        ' The book-entry flag is stored on the challan object first, then the controls are enabled
        ' or disabled to match.
        challanobject.BookEntry = CHKBookEntry.Checked
        If CHKBookEntry.Checked = True Then
            TlChallanVerify.Enabled = False
            'On Book entry as checked, challan no, cheque no and bank code should be empty and 24G info should be enabled:''
            ''current finYr 2010-11:
            If gCurrentFinyear >= 2010 Then '2010 stands for the 2010-11 financial year
                ''Challan and Bank txt and cbo nmae should not be enabled:
                txtDtChallanNo.Enabled = False
                cmbDtBankName.Enabled = False
                ' Both branches clear the cheque number, so it ends up empty whatever it held,
                ' including the "0" set by selecting cash.
                If txtDtChequeNo.Text.Trim = "0" Then
                    txtDtChequeNo.Text = ""
                Else
                    txtDtChequeNo.Text = ""
                End If


                txtDtChallanNo.Text = ""
                txtDtBankCode.Text = ""

                ' In the book-entry case at or above the gCurrentFinyear threshold, challan number
                ' and bank code are blanked and only the 24G group is enabled for input.
                Grp24G.Enabled = True
            Else
                txtDtChallanNo.Enabled = True
                cmbDtBankName.Enabled = True
                ' Below the threshold, a book-entry challan keeps the challan number and bank
                ' fields enabled, allows up to 9 characters and disables the 24G group.
                txtDtChallanNo.MaxLength = 9
                cmbDtBankName.Visible = True
                BtnAddBank.Visible = True
                lblDtBankName.Visible = True
                Grp24G.Enabled = False
            End If

        Else

            ' Unchecking book entry re-enables verification and the challan and bank inputs. It
            ' also clears the 24G and DDO sequence values so no book-entry data stays on a normal
            ' challan.
            TlChallanVerify.Enabled = True


            'current fin yr =2010-11
            txtDtChallanNo.Enabled = True
            cmbDtBankName.Enabled = True
            If gCurrentFinyear >= 2010 Then
                ' Both branches set the challan number limit to 5 characters.
                txtDtChallanNo.MaxLength = 5
            Else
                txtDtChallanNo.MaxLength = 5
            End If
            txt24G.Text = ""
            txtDDOSeq.Text = ""
            cmbDtBankName.Visible = True
            BtnAddBank.Visible = True
            lblDtBankName.Visible = True

            Grp24G.Enabled = False

        End If
    End Sub

    Private Sub BtnClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        ' Button2 is the default, so pressing Enter on the prompt does not close the form.
        If ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes Then


            Me.Close()
            Me.Dispose()


        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        frmTaxChallanInfo.orgname = a_orgcode
        ' The financial-year text is the year, a dash, and its last two digits plus one. CInt
        ' drops a leading zero, so digits 07 give the suffix 8 rather than 08, and digits 99 give
        ' 100.
        frmTaxChallanInfo.fin = gCurrentFinyear & "-" & CInt(CStr(gCurrentFinyear).Substring(2, 2)) + 1
        frmTaxChallanInfo.sectioncode = CboSection.Text.Trim
        ' This form closes before the info form is shown modally. StartPosition is set before
        ' that dialog is shown.
        Me.Close()
        frmTaxChallanInfo.StartPosition = FormStartPosition.CenterParent
        frmTaxChallanInfo.ShowDialog(Me)
    End Sub


    Private Sub ChkSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkSelectAll.ToggleStateChanged
        'This event handles all items in list of deductee:
        If ChkSelectAll.Checked Then
            Dim i As Integer
            For i = 0 To lstTaxDepositDetail.Items.Count - 1
                lstTaxDepositDetail.Items(i).Checked = True
            Next
        ElseIf ChkSelectAll.Checked = False Then
            'This event handles uncheck all items in list of deductee
            Dim i As Integer
            For i = 0 To lstTaxDepositDetail.Items.Count - 1
                lstTaxDepositDetail.Items(i).Checked = False
            Next
        End If
    End Sub

    Private Sub BtnTransaction_Click(sender As System.Object, e As System.EventArgs) Handles BtnTransaction.Click
        ' PerformClick runs the save handler synchronously, and SaveDone reports its outcome. If
        ' the save failed, nothing else happens and the form stays open.
        tlsBtnTaxDtOk.PerformClick()
        If SaveDone = True Then

            If ShowMessage("Do you wish to add transactions in currently saved Challan", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                ' The transaction form's fields are set before BlankControl, BlankControl1 and
                ' Show, so it opens as a child of FrmTabMaster for this challan serial and
                ' section.
                frmOtherSectionCalculationRevised.ChallanSerial = txtChlnSrNumber.Text
                frmOtherSectionCalculationRevised.FromTransaction = True
                frmOtherSectionCalculationRevised.TrnSectionCode = CboSection.SelectedValue
                ChallanSection = CboSection.SelectedValue
                frmOtherSectionCalculationRevised.MdiParent = FrmTabMaster
                frmOtherSectionCalculationRevised.BlankControl()
                frmOtherSectionCalculationRevised.BlankControl1()
                gCurrentTransaction = ""
                frmOtherSectionCalculationRevised.Show()

            Else
            End If
            ' Once the save succeeded, the form closes whether or not the user chose to add
            ' transactions.
            Me.Close()
        End If
    End Sub

    Private Sub txtTaxDepositTotalTax_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTaxDepositTotalTax.TextChanged
        ' txtTaxDepositTotalTax1 holds the total tax plus the current total amount, e.g. 100 + 50
        ' = "150".
        txtTaxDepositTotalTax1.Text = Val(txtTaxDepositTotalTax.Text) + Val(txtDtTotalAmount.Text)

    End Sub


    Private Sub txtDtTotalAmount_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtTotalAmount.TextChanged
        ' A change in the total amount replaces txtTaxDepositTotalTax1 with that amount alone.
        ' Whichever field changed last decides the value: after the "150" above, a new total of 60
        ' leaves "60".
        txtTaxDepositTotalTax1.Text = Val(txtDtTotalAmount.Text)
    End Sub

    'addTotal adds the text box values whenever the user is typing or when saved data is loaded''
    Private Sub addTotal()
        ' The six fields summed are income tax, surcharge, cess, interest, others and fee. The
        ' penalty is not among them.
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text)
    End Sub

    Private Sub HLP1_Click(sender As System.Object, e As System.EventArgs) Handles HLP1.Click
        ' Every help button shares Dialog1 and only swaps its text before showing it modally.
        Dialog1.TextBox1.Text = "If Transfer Voucher Number is provided this is mandatory and need to be selected. If Bank Challan Number is provided , no need to select the option. However, for a Nil Statement -  value can be either selected/not selected."
        Dialog1.ShowDialog(Me)
    End Sub


    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dialog1.TextBox1.Text = "CHALLAN NUMBER" & vbCrLf & "Challan Number issued by Bank . Applicable to both Govt and Non Govt, Non-Nil statements.  No value to be provided in case of nill challan. No value to be provided if tax deposited by book entry." & vbCrLf & vbCrLf & "TRANSFER VOUCHER NUMBER" & vbCrLf & "Applicable only in case of a Government Organization I.e. only if value in field Deductor Type  is Central or State Government (A or S).  No value should be present in this column in case of a NIL Statement  or in case of deductor type other than Central or State Government (A or S)"
        Dialog1.ShowDialog(Me)

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dialog1.TextBox1.Text = "BSR Code of the receiving branch in case of challans. Mandatory if some value in field Bank Challan Number is provided. This field may not contain any value in case of Transfer Voucher or in case of a NIL return (I.e. a case in which no tax deposit has been carried out)"
        Dialog1.ShowDialog(Me)

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dialog1.TextBox1.Text = "Date of payment of tax to Govt. It cannot be Future Date. Value should be equal to last date of respective quarter in case of Nil Challan."
        Dialog1.ShowDialog(Me)
    End Sub

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click

        ' After a successful save, the deductee info form's challan grid is refilled with
        ' GetFilterRecord and its deductee count refreshed before this form closes.
        SaveAndNext()
        If SaveDone = True Then
            frmOtherSectionCalculationRevised.SaveandClose = True
            frmDeducteeinfo.FillChallanGrid(GetFilterRecord())
            frmDeducteeinfo.sShowCountDeductee()
            Me.Visible = True
            Me.Close()
        End If

    End Sub


    Private Sub rdsCash_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdsCash.CheckedChanged

        If rdsCash.Checked = True Then
            ' Cash payment sets the cheque number to the placeholder "0" and locks the field.
            txtDtChequeNo.Text = "0"
            txtDtChequeNo.Enabled = False
        End If

    End Sub

    Private Sub rdbCheque_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbCheque.CheckedChanged

        If rdbCheque.Checked = True Then
            ' Switching to cheque only unlocks the field and leaves any "0" from cash in place.
            txtDtChequeNo.Enabled = True
        End If

    End Sub

    Private Sub txt24G_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt24G.KeyDown

        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then e.Handled = True

    End Sub
    Private Sub txt24G_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt24G.KeyPress
        Dim code As Integer
        ' integeronly returns 0 for a key it rejects. The typed character is then replaced, so
        ' only accepted keys reach the 24G field.
        code = integeronly(Asc(e.KeyChar))
        If code = 0 Then e.KeyChar = ""
    End Sub
    Private Sub txt24G_LostFocus(sender As Object, e As System.EventArgs) Handles txt24G.LostFocus
        If Len(txt24G.Text) = 0 Then
        End If
    End Sub
    Private Sub txtInterestR_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtInterestR.KeyPress
        ' DecimalValid receives the sender and event args and filters keystrokes for the decimal
        ' interest field.
        DecimalValid(sender, e)

    End Sub
    Private Sub txtInterestR_LostFocus(sender As Object, e As System.EventArgs) Handles txtInterestR.LostFocus

        ' Normalises the text through Val on leaving the field, in the same way as the penalty
        ' box.
        txtInterestR.Text = Val(txtInterestR.Text)
    End Sub

    Private Sub txtInterestR_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtInterestR.TextChanged
        If FlagPause = False Then
            ' Under FlagPause loading, the value is not copied into challanobject, just as for the
            ' penalty.
            challanobject.InterestR = Val(txtInterestR.Text)
        End If

    End Sub
    Private Sub txtOthersR_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtOthersR.KeyPress
        DecimalValid(sender, e)
    End Sub
    Private Sub txtOthersR_LostFocus(sender As Object, e As System.EventArgs) Handles txtOthersR.LostFocus
        txtOthersR.Text = Val(txtOthersR.Text)
    End Sub
    Private Sub txtOthersR_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOthersR.TextChanged
        If FlagPause = False Then
            ' The others amount is copied into challanobject only when FlagPause is False, in the
            ' same way as the interest field.
            challanobject.OthersR = Val(txtOthersR.Text)

        End If

    End Sub
    Private Sub txtDDOSeq_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDDOSeq.KeyDown
        ' Blocks keyboard paste so that the digit filter in KeyPress cannot be bypassed.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then e.Handled = True
    End Sub
    Private Sub txtDDOSeq_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOSeq.KeyPress
        Dim code As Integer
        ' Uses the same integeronly filter as the 24G field, so the DDO sequence accepts only the
        ' keys that function allows.
        code = integeronly(Asc(e.KeyChar))
        If code = 0 Then e.KeyChar = ""
    End Sub
End Class
