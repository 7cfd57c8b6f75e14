' Backs the tax-deposit challan form by copying each edited field into the shared ObjChallan
' object and keeping the on-screen total current through AddTotal. The text handlers skip the copy
' while FlagPause is True but still recalculate the total. The book-entry checkbox decides which
' of the bank, challan-number, 24G and DDO inputs are usable. The month combo resets and reloads
' the form, then stores a quarter-relative month number. Print builds a dataset and formula fields
' for a Crystal report. Verify runs a captcha step and fills an FrmVerifyNsdl form from the same
' inputs. Option Compare Text makes the string comparisons below case-insensitive, including the
' placeholder checks and Select Case on control names.
Option Compare Text
Imports GenricClass.Section
Imports GenricClass.ClsGenricChallan
Imports System.Data.SqlClient
Imports System.IO
Imports ExcelLib.excel
Imports Telerik.WinControls.Styles
Imports Telerik.WinControls
Partial Public Class FrmTaxDepositTrial2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Two providers: index 0 is used for the deposit date and index 1 for the challan number in
    ''' the Validating handler.
    ''' </summary>
    Dim Errprov(1) As ErrorProvider
    ''' <summary>
    ''' These three values are read from global settings once, when the form is constructed, so
    ''' later changes to the globals do not reach an open form.
    ''' </summary>
    Dim a_orgcode As String = My.Settings.gCurrentOrgID
    Dim finyear As Integer = gCurrentFinyear
    Dim formcode = gCurrentFormCode
    Dim ConMenu As New ContextMenu
    Dim EmployeerType As String = String.Empty
    Dim ObjSec As New GenricClass.Section
    ''' <summary>
    ''' Receives every value typed on the form through the TextChanged handlers, and takes the
    ''' organisation and financial year current at construction.
    ''' </summary>
    Dim ObjChallan As New DataAccessLayer.ClsDLChallan(My.Settings.gCurrentOrgID, finyear, 1, False)
    ''' <summary>
    ''' A single report document reused by every print; each print sets its data source and formula
    ''' fields again.
    ''' </summary>
    Dim cr As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim sOrgName As String = String.Empty
    ''' <summary>
    ''' Cleared before each SaveAndNext call so that the close path in ToolStripButton2_Click acts
    ''' only on a save completed during that call.
    ''' </summary>
    Dim SaveDone As Boolean = False
    ''' <summary>
    ''' While True, the TextChanged handlers leave ObjChallan unchanged but still call AddTotal, so
    ''' code that fills the controls can avoid writing values back.
    ''' </summary>
    Private FlagPause As Boolean = False
    Dim duedtOfPymt As String = "", duedtOfDedu As String = "", duedtOfDepo As String = "", actdtOfDepo As String = "", duedtOfFilReturn As String = "", actdtOfFilReturn As String = ""
    ''' <summary>
    ''' Set in the challan number KeyDown handler and read in its KeyPress handler, which runs
    ''' afterwards for the same key.
    ''' </summary>
    Dim Cntrl As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' WS_EX_COMPOSITED makes Windows paint the form and its child controls double-buffered,
        ' which cuts flicker on this control-heavy form.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
        ' Cancelling DropDownOpening stops the command bar's customise menu from ever opening.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

#Region "Add Employee"

#End Region

#Region "TaxDeposit Events"

    Private Sub txtDtDateDeposit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDtDateDeposit.Validating, txtDtChallanNo.Validating
        ' Option Compare Text makes these name matches case-insensitive.
        Select Case sender.Name
            Case "txtDtDateDeposit"
                SetControlerror(sender, Errprov(0), False)
            Case "txtDtChallanNo"
                ' A book entry has no challan number to check, so the number's provider is only
                ' set for normal entries.
                If CHKBookEntry.Checked = False Then
                    SetControlerror(sender, Errprov(1), False)
                End If
        End Select
        ' Only the third minor-head choice gets the quarter check. Any exception, such as a date
        ' that does not parse, is swallowed without a message.
        If cboMinorHead.SelectedIndex = 2 Then
            Try
                Dim dtDate As Date = txtDtDateDeposit.Text
                Dim iQuarterNo As Integer = gCurrentQuarter, sMonth As String = ""
                If gCurrentQuarter = 4 Then
                    sMonth = "1,2,3"
                ElseIf gCurrentQuarter = 1 Then
                    sMonth = "4,5,6"
                ElseIf gCurrentQuarter = 2 Then
                    sMonth = "7,8,9"
                ElseIf gCurrentQuarter = 3 Then
                    sMonth = "10,11,12"
                End If
                ' The year is the text after the first space of the selected month item; for an
                ' item like "January 2026" it is 2026. Start and end months come from the quarter
                ' list above.
                Dim sStartMonth As String = sMonth.Split(","c)(0), sEndMonth As String = sMonth.Split(","c)(2), sYear As Short = Convert.ToInt16(Convert.ToString(cmbTaxDepositMonthValue.Text).Substring(Convert.ToString(cmbTaxDepositMonthValue.Text).IndexOf(" ")).Trim())
                ' Quarter 3 ends in month 12, so 12 + 1 overflows. The end month becomes 0 and the
                ' year moves on, so the next line builds 1 January of the next year. Subtracting a
                ' day then gives 31 December of the item's year.
                If sEndMonth + 1 > 12 Then
                    sEndMonth = 0
                    sYear = sYear + 1
                End If
                Dim dtFromDate As New Date(Convert.ToInt16(Convert.ToString(cmbTaxDepositMonthValue.Text).Substring(Convert.ToString(cmbTaxDepositMonthValue.Text).IndexOf(" ")).Trim()), sStartMonth, 1)
                ' For quarter 4 in 2026 this is 1 April 2026, so after the next line the range is
                ' 1 January to 31 March 2026.
                Dim tTodate As Date = New Date(sYear, sEndMonth + 1, 1)
                tTodate = tTodate.AddDays(-1)
                ' Both ends are inclusive. A date outside the range only shows a message; Cancel
                ' is not set, so focus can still leave the field.
                If dtDate >= dtFromDate And dtDate <= tTodate Then
                Else
                    ShowMessage("Date should be within the respective quarter", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

#Region "Save/Update TaxDeposit Details"

    Private Sub tlsBtnTaxDtPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnTaxDtPrint.Click
        Try
            Dim dt As New System.Data.DataTable
            Dim c As New DataColumn("Select", GetType(Boolean))

            Dim name As New DataColumn("EmployeeName")
            Dim amount As New DataColumn("PaymentAmount")
            Dim pan As New DataColumn("Pan")
            Dim dtofpayment As New DataColumn("DateOfPayment")
            Dim ds As DataSet = New DataSet
            dt.Columns.Add(c)
            dt.Columns.Add(name)
            dt.Columns.Add(amount)
            dt.Columns.Add(pan)
            dt.Columns.Add(dtofpayment)
            ' Each list row becomes one table row. Sub-items 1 to 4 map to name, amount, PAN and
            ' payment date, and the check state becomes the Select column.
            For tempi As Integer = 0 To lstTaxDepositDetail111.Items.Count - 1
                dt.Rows.Add()
                dt.Rows(tempi)("Select") = lstTaxDepositDetail.Items(tempi).Checked
                dt.Rows(tempi)("EmployeeName") = lstTaxDepositDetail111.Items(tempi).SubItems(1).Text.ToString()
                dt.Rows(tempi)("PaymentAmount") = lstTaxDepositDetail111.Items(tempi).SubItems(2).Text.ToString()
                dt.Rows(tempi)("Pan") = lstTaxDepositDetail111.Items(tempi).SubItems(3).Text.ToString()
                dt.Rows(tempi)("DateOfPayment") = lstTaxDepositDetail111.Items(tempi).SubItems(4).Text.ToString()
            Next
            ds.Tables.Add(dt)
            ' The schema of the dataset is written under the startup folder's xml subfolder on
            ' every print.
            ds.WriteXmlSchema(Application.StartupPath & "/xml" & "/frmTaxDepositTrial" & ".xml")
            Dim OBJ As New frmrptorganisation
            cr.SetDataSource(ds)
            cr.Refresh()
            ' Formula field values are single-quoted string literals. The organisation, bank name
            ' and bank address have embedded quotes doubled so the literal stays closed.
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
            OBJ.crv1.ReportSource = cr
            OBJ.WindowState = FormWindowState.Maximized
            OBJ.crv1.DisplayGroupTree = False
            OBJ.crv1.ShowGroupTreeButton = False
            ' The report viewer opens modally and is disposed once it is closed.
            OBJ.ShowDialog(Me)
            OBJ.Dispose()
        Catch ex As Exception
            ' On any failure the command bar is shown again before the shared error message is
            ' displayed.
            RadCommandBar1.Visible = True
            getErrorMsg()
        End Try
    End Sub

    Private Sub tlsBtnTaxDtOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnTaxDtOk.Click
        SaveDone = False
        Try
            SaveAndNext()
        Catch ex As Exception
            SaveDone = False
            getErrorMsg()
        End Try

    End Sub


    Private Sub CHKBookEntry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHKBookEntry.ToggleStateChanged
        ' The challan object's book-entry flag always follows the checkbox, before any control
        ' state changes.
        ObjChallan.BookEntry = CHKBookEntry.Checked
        If CHKBookEntry.Checked Then
            Me.TlChallanVerify.Enabled = False
            Me.BtnAddBank.Enabled = False
            Me.txtDtBankCode.Enabled = False

            Me.txtDtBankCode.Text = ""
            Me.Man24G.Visible = True
            Me.ManDDoSeq.Visible = True
            ' From financial year 2010, a book entry takes the 24G and DDO numbers in place of a
            ' challan number and bank. Earlier years keep the challan number, limited to 9
            ' characters.
            If gCurrentFinyear >= 2010 Then
                Me.txtDtChallanNo.Enabled = False
                Me.cmbDtBankName.Enabled = False
                Me.txtDtChallanNo.Text = ""
                Me.txtDtBankCode.Text = ""
                Me.txt24G.Enabled = True
                Me.txtDDOSeq.Enabled = True
            Else
                Me.txtDtChallanNo.Enabled = True
                Me.cmbDtBankName.Enabled = True
                Me.txtDtChallanNo.MaxLength = 9
                Me.cmbDtBankName.Visible = True
            End If

        Else
            Me.BtnAddBank.Enabled = True
            Me.txtDtBankCode.Enabled = True
            Me.Man24G.Visible = False
            Me.ManDDoSeq.Visible = False
            Me.TlChallanVerify.Enabled = True
            Me.txtDtChallanNo.Enabled = True
            Me.cmbDtBankName.Enabled = True
            Me.txtDtChallanNo.MaxLength = 5
            Me.txt24G.Text = ""
            Me.txtDDOSeq.Text = ""
            Me.txt24G.Enabled = False
            Me.txtDDOSeq.Enabled = False
            Me.cmbDtBankName.Visible = True
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        SaveDone = False
        SaveAndNext()
        If SaveDone = True Then
            ' The save-and-close flag is set on the calculation form that matches the year: the
            ' 2026 form from 2026 on, otherwise the 2013 form. The flag is set before this form
            ' closes.
            If gCurrentFinyear >= 2026 Then
                frmOtherSectionCalculation2026.SaveandClose = True
            Else
                frmOtherSectionCalculation2013.SaveandClose = True

            End If

            Me.Close()
        End If
    End Sub
#End Region

#Region "txt Event"
    Private Sub txtDtIncomeTax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.TextChanged
        If FlagPause = False Then
            ' Val takes the leading numeric part and gives 0 for text that is not a number;
            ' "12abc" stores 12 and "" stores 0.
            ObjChallan.IncomeTax = Val(txtDtIncomeTax.Text)
        End If
        AddTotal()
    End Sub

    Private Sub txtDtBankCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtBankCode.TextChanged
        ' In book-entry mode the BSR code is left out of the challan object. The field is disabled
        ' and cleared then, and the clear itself is not copied.
        If CHKBookEntry.Checked Then Exit Sub
        ' This literal text is replaced by a single space before it is stored, and the "BSR Code"
        ' placeholder is stored as an empty string. Unlike the amount handlers, this one does not
        ' check FlagPause.
        If Me.txtDtBankCode.Text = "System.Data.DataRowView" Then
            Me.txtDtBankCode.Text = " "
        End If
        ObjChallan.BSRCode = IIf(txtDtBankCode.Text = "BSR Code", "", txtDtBankCode.Text)
    End Sub

    Private Sub txtDtSurcharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.TextChanged
        If FlagPause = False Then
            ObjChallan.Surcharge = Val(txtDtSurcharge.Text)
        End If
        AddTotal()
    End Sub

    Private Sub txtDtEducationCess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.TextChanged
        If FlagPause = False Then
            ObjChallan.EducationCess = Val(txtDtEducationCess.Text)
        End If
        If FlagPause = False Then
            ' Each edit of the education cess also resets SHEC to 0, unless FlagPause is set.
            ObjChallan.SHEC = 0
        End If
        AddTotal()
    End Sub

    Private Sub txtDtInterest_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.TextChanged
        If FlagPause = False Then
            ObjChallan.Interest = Val(txtDtInterest.Text)
        End If
        AddTotal()
        ' Interest is mirrored into txtInterestR, whose own TextChanged handler then copies it to
        ' InterestR.
        txtInterestR.Text = txtDtInterest.Text
    End Sub

    Private Sub txtDTfees_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDTfees.TextChanged
        If FlagPause = False Then
            ObjChallan.Penalty = Val(txtDTfees.Text)
        End If
        AddTotal()
    End Sub

    Private Sub txtDtOthers_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.TextChanged
        If FlagPause = False Then
            ObjChallan.Others = Val(txtDtOthers.Text)
        End If
        AddTotal()
        ' Others is mirrored into txtOthersR in the same way, which updates OthersR.
        txtOthersR.Text = txtDtOthers.Text
    End Sub

    Private Sub txtInterestR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterestR.TextChanged
        If FlagPause = False Then


            ObjChallan.InterestR = Val(txtInterestR.Text)
        End If


    End Sub

    Private Sub txtOthersR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOthersR.TextChanged
        If FlagPause = False Then
            ObjChallan.OthersR = Val(txtOthersR.Text)
        End If

    End Sub

    Private Sub txtDtDateDeposit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtDateDeposit.TextChanged
        ' The assignment can throw while the text is not yet a usable date; the exception is
        ' ignored so typing carries on.
        Try

            ObjChallan.DateDeposit = txtDtDateDeposit.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDtChallanNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChallanNo.TextChanged
        If FlagPause = False Then
            ' The "Challan No." placeholder is stored as an empty string, not as a number.
            ObjChallan.ChallanNo = IIf(txtDtChallanNo.Text = "Challan No.", "", txtDtChallanNo.Text)
        End If
    End Sub

    Private Sub txt24G_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt24G.TextChanged
        If FlagPause = False Then
            ObjChallan.Recpt24G = IIf(txt24G.Text = "Recipient No. 24G", "", txt24G.Text)
        End If
    End Sub

    Private Sub txtDDOSeq_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOSeq.TextChanged
        If FlagPause = False Then
            ObjChallan.DDoSeq = IIf(txtDDOSeq.Text = "DDO No.", "", txtDDOSeq.Text)
        End If
    End Sub
    Private Sub txtDtDateDeposit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtDateDeposit.KeyDown
        ' Both paste shortcuts, Ctrl+V and Shift+Insert, are blocked, so a date can only be typed.
        ' Enter moves on to the minor head combo.
        If (e.Control And (e.KeyCode = Keys.V)) Or (e.Shift And (e.KeyCode = Keys.Insert)) Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            cboMinorHead.Focus()
        End If
    End Sub

    Private Sub txtDtDateDeposit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtDateDeposit.KeyPress
        Dim N As Integer
        N = integeron(Asc(e.KeyChar))
        ' A zero result from integeron turns the key into Chr(0), so the character never reaches
        ' the box.
        If N = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtDtTotalAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtTotalAmount.TextChanged
        If FlagPause = False Then
            ' The same total is stored both as the amount actually deposited and as the challan
            ' total.
            ObjChallan.TaxActuallyDeposited = Val(txtDtTotalAmount.Text)
        End If
        If FlagPause = False Then
            ObjChallan.TotalAmount = Val(txtDtTotalAmount.Text)
        End If
    End Sub

    Private Sub txtDtChallanNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChallanNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDtDateDeposit.Focus()
        End If
        ' Recording Ctrl here lets the KeyPress handler let through Ctrl shortcuts, whose
        ' characters are not digits.
        If e.Control Then
            Cntrl = True
        Else
            Cntrl = False
        End If
    End Sub

    Private Sub txtDtChallanNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChallanNo.KeyPress
        If Cntrl = False Then
            ' Without Ctrl, only Enter (13), Backspace (8) and digits are accepted.
            If Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub
#End Region

#Region "TaxDeduction Events"


#End Region

#Region "Browse Challan Details"

#End Region

    Private Sub cmbTaxDepositMonthValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTaxDepositMonthValue.SelectedIndexChanged
        ' The form is cleared and reloaded before the month is set, so the loaded detail does not
        ' overwrite the new month.
        BlankControlvalue()
        Loaddetail()
        ' ChallanMonth counts the quarter's months from 1 to 12 in quarter order, unlike the
        ' calendar months used in validation. In quarter 3 the third item (index 2) gives 9.
        If gCurrentQuarter = 1 Then
            ObjChallan.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 1
        ElseIf gCurrentQuarter = 2 Then
            ObjChallan.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 4
        ElseIf gCurrentQuarter = 3 Then
            ObjChallan.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 7
        ElseIf gCurrentQuarter = 4 Then
            ObjChallan.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 10
        End If

    End Sub

    Private Sub BtnAddBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAddBank.Click
        FrmEnterBankDetails.ShowDialog(Me)
        ' After the bank dialog closes, a BSRID value causes the bank list to be reloaded and
        ' selected. The account and address combos are moved to the same index, which relies on
        ' all three lists being in the same order.
        If Not IsNothing(BSRID) Then
            addbankname()
            Me.cmbDtBankName.SelectedValue = BSRID
            Me.CboAccountNO.SelectedIndex = Me.cmbDtBankName.SelectedIndex
            Me.ComboBoxBnkAdd.SelectedIndex = Me.cmbDtBankName.SelectedIndex
        End If
    End Sub

    Private Sub TlChallanVerify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TlChallanVerify.Click
        ' Verification needs a connection and a normal entry. A book entry has no challan number
        ' or BSR code to check.
        If IsConnectionAvailable() = False Then
            Exit Sub
        End If
        If CHKBookEntry.Checked Then
            Exit Sub
        End If
        Dim ChallanNo As Integer
        ' Val keeps only the leading number, so "00123" is sent as "123".
        ChallanNo = Val(txtDtChallanNo.Text)
        If Trim(txtDtDateDeposit.Text).Length = 0 OrElse Not IsDate(txtDtDateDeposit.Text) Then
            ShowMessage("Please enter the Date of deposit", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Dim captchacode As String = ""

        ' The ChTemp folder is always left empty before the captcha is fetched: an existing folder
        ' is deleted with its contents and created again.
        If IO.Directory.Exists(Application.StartupPath & "\ChTemp") Then
            Directory.Delete(Application.StartupPath & "\ChTemp", True)
            Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
        Else
            Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
        End If

        Dim objverify As New FrmVerifyNsdl
        Dim objSplash As New frmGetCaptcha(Me.Name, "", "", 0)

        objSplash.PnlCaptcha.Visible = True
        objSplash.captchacodepath = objverify.GetCaptcha
        ' GetCaptcha returns "4.0" for an outdated runtime or browser, and nothing when it times
        ' out. Both cases dispose the two forms and stop.
        If Convert.ToString(objSplash.captchacodepath) = "4.0" Then
            ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            objSplash.Dispose()
            objverify.Dispose()
            Exit Sub
        End If
        If String.IsNullOrEmpty(objSplash.captchacodepath) Then
            ShowMessage("The operation has timed out, Please try again after sometime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            objSplash.Dispose()
            objverify.Dispose()
            Exit Sub
        End If

        objSplash.ShowDialog(Me)

        ' The captcha text is read from a shared member of frmGetCaptcha. If it is empty, for
        ' example because the dialog was closed, verification stops.
        captchacode = frmGetCaptcha.captchacode
        If String.IsNullOrEmpty(captchacode) Then
            objSplash.Dispose()
            objverify.Dispose()
            Exit Sub
        End If

        objverify.ChallanNo = Convert.ToString(ChallanNo)
        ' The day is the first two characters and the year the last four, so the text must start
        ' with a two-digit day and end with a four-digit year. For "05/08/2025" this gives "05",
        ' the month from CDate padded to "08", and "2025".
        objverify.ChallanDateDd = Convert.ToString(Microsoft.VisualBasic.Left(txtDtDateDeposit.Text, 2))
        objverify.ChallanDateMm = IIf(Convert.ToString(Month(CDate(txtDtDateDeposit.Text))).Length < 2, "0" & Convert.ToString(Month(CDate(txtDtDateDeposit.Text))), Convert.ToString(Month(CDate(txtDtDateDeposit.Text))))
        objverify.ChallanDateYy = Convert.ToString(Microsoft.VisualBasic.Right(txtDtDateDeposit.Text, 4))
        objverify.TanNo = Trim(gCurrentTaNNo)
        objverify.BsrCode = Trim(txtDtBankCode.Text)
        ' Val drops trailing zero decimals, so "1500.00" is sent as "1500".
        objverify.ChallanAmount = Convert.ToString(Val(txtDtTotalAmount.Text))
        objverify.CaptchaCode = Convert.ToString(captchacode)
        ' Before 2022, only the first minor-head choice maps to 200 and every other choice to 400.
        ' From 2022, the third choice maps to 100.
        If gCurrentFinyear < 2022 Then
            If cboMinorHead.SelectedIndex = 0 Then
                objverify.MinorHead = 200
            Else
                objverify.MinorHead = 400
            End If
        Else
            If cboMinorHead.SelectedIndex = 0 Then
                objverify.MinorHead = 200
            ElseIf cboMinorHead.SelectedIndex = 1 Then
                objverify.MinorHead = 400
            ElseIf cboMinorHead.SelectedIndex = 2 Then
                objverify.MinorHead = 100
            Else
                objverify.MinorHead = 400
            End If
        End If
        ' The verification form runs modally with the filled fields, and both forms are disposed
        ' after it closes.
        objverify.ShowDialog(Me)
        objSplash.Dispose()
        objverify.Dispose()

    End Sub
End Class
