' Records one tax-deposit challan for the current quarter and form code, or edits an existing one
' when ChallanEdit is set. Load sets the field labels for the form code, binds the bank combos and
' fills the month list for the quarter. It then selects a month, and that selection's handler
' blanks the amounts, sets ChallanMonth and lists the month's deductee transactions that have no
' challan yet. Each edit box's TextChanged handler copies its value into the shared
' ObjChallanRevised and recomputes the total, except while FlagPause is set during
' FillChallanEdit. SaveAndNext checks the entry, numbers it, saves it with the checked
' transactions, records its serial and refreshes the deductee form's challan grid, while the print
' and interest buttons pass the same fields to a report and to calculator forms.
Option Compare Text

Imports DataAccessLayer
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports System.Data.OleDb
Imports FldRight
Imports System.ComponentModel

Public Class FrmTaxDepositTrial2013Revised
    ''' <summary>
    ''' Two error providers: slot 0 belongs to the deposit date box and slot 1 to the challan number
    ''' box. Load attaches both, the Validating handler sets them, and ErrorFlag reads them in
    ''' SaveAndNext to block a save.
    ''' </summary>
    Dim Errprov(1) As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Organization ID captured once when the form is built; both bank queries filter
    ''' orgbankdetails on it.
    ''' </summary>
    Dim a_orgcode As String = My.Settings.gCurrentOrgID
    Dim orgtypevalue As String 'Prog selects Non DDO or Others 13 Jan 2010
    ''' <summary>
    ''' Financial year captured at construction; the month labels, the date-range checks and the
    ''' deductee query use it, while other branches read gCurrentFinyear directly.
    ''' </summary>
    Dim finyear As Integer = gCurrentFinyear
    Public formcode As String = gCurrentFormCode
    Dim ConMenu As New ContextMenu
    ''' <summary>
    ''' When True, the next Loaddetail empties the transaction list before filling it; Loaddetail
    ''' sets it False while adding rows and back to True at the end.
    ''' </summary>
    Dim clearflag As Boolean
    ''' <summary>
    ''' Organization type code read in Load; "A" and "S" enable the book-entry fields, and "C" skips
    ''' the BSR length check in SaveAndNext.
    ''' </summary>
    Dim EmployeerType As String = String.Empty
    Dim ObjSec As New GenricClass.Section
    ''' <summary>
    ''' Challan record that every edit box writes into through its TextChanged handler; SaveAndNext
    ''' saves it and gives it a fresh ChallanID, and FillChallanEdit replaces it with one loaded for
    ''' an existing challan.
    ''' </summary>
    Dim ObjChallanRevised As New ClsDLChallan(My.Settings.gCurrentOrgID, finyear, 1, True)
    ''' <summary>
    ''' Loaded in Load only when the report file exists; the print button sets its data source and
    ''' formula fields each time.
    ''' </summary>
    Dim cr As New ReportDocument
    Dim sOrgName As String = String.Empty
    ''' <summary>
    ''' Outcome of the last SaveAndNext call; ToolStripButton2 closes the form only when it is True.
    ''' </summary>
    Dim SaveDone As Boolean = False
    ''' <summary>
    ''' While True, the TextChanged handlers stop copying box values into ObjChallanRevised, so
    ''' FillChallanEdit can fill the boxes, and the month change can blank them, without overwriting
    ''' the loaded amounts.
    ''' </summary>
    Dim FlagPause As Boolean = False
    ''' <summary>
    ''' Due dates exchanged with the interest calculator forms as strings; empty means not set,
    ''' otherwise each is parsed with CDate and passed on as dd/MM/yyyy.
    ''' </summary>
    Public duedtOfPymt As String = ""
    Public duedtOfDedu As String = ""
    Public duedtOfDepo As String = ""
    Public actdtOfDepo As String = ""
    Public duedtOfFilReturn As String = ""
    Public actdtOfFilReturn As String = ""

    Public Sub New()
        InitializeComponent()
        ' Reading Me.Handle creates the window here; adding WS_EX_COMPOSITED makes Windows paint
        ' the form and its children double-buffered, which reduces flicker on this crowded form.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
        ' The handler cancels the event, so the command bar's customize menu never opens.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub FrmTaxDepositTrial2013Revised_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Gives the deductee form back its topmost state as this form closes.
        frmDeducteeinfo.TopMost = True
    End Sub

    Private Sub FrmTaxDepositTrial2013Revised_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The Esc character has code 27, the same value as Keys.Escape, so the character code can
        ' be compared with the key enum.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If

    End Sub

    Private Sub FrmTaxDepositTrial2013Revised_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Try
            gCurrentChallan = ""
            ' Labels are set before the placeholders and lists below, because they depend only on
            ' the form code.
            TextChangeFormWise()
            ' Puts the grey placeholder text into every empty amount and number box before any
            ' data fills them.
            SetTextBoxes()
            ' The report path is relative to the startup folder; a missing file only disables
            ' printing, and the form still loads.
            If Not System.IO.File.Exists(Application.StartupPath & "/reports/TaxDepositTrial.rpt") Then
                ShowMessage("Report File does Not Exist", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                tlsBtnTaxDtPrint.Enabled = False
            Else
                cr.Load(Application.StartupPath & "/reports/TaxDepositTrial.rpt")
                tlsBtnTaxDtPrint.Enabled = True
            End If
            ToolTip1.SetToolTip(cmbTaxDepositMonthValue, "Please Select Month")

            ToolTip1.SetToolTip(txtDtIncomeTax, "Please Enter the TDS Amount")
            ToolTip1.SetToolTip(txtDtInterest, "Please Enter the Interest")
            ToolTip1.SetToolTip(txtDtOthers, "Please Enter the Others Amount")
            ToolTip1.SetToolTip(txtDtChallanNo, "Please Enter the Challan Number")
            ToolTip1.SetToolTip(txtDtDateDeposit, "Please Enter the Date Deposited")
            ToolTip1.SetToolTip(cmbDtBankName, "Please select the bank name")
            ToolTip1.SetToolTip(cboMinorHead, "Please select the Minor Head of challan")

            ' Organization name kept for the report header in the print handler.
            sOrgName = ClsDLDataManager.GetScalarValue("select Orgname From OrganizationMaster where Orgid='" & My.Settings.gCurrentOrgID & "'")
            ObjChallanRevised.FormCode = gCurrentFormCode
            ObjChallanRevised.Ch_Qtr = gCurrentQuarter
            ' Makes the first Loaddetail, triggered by the selections below, start from an empty
            ' list.
            clearflag = True
            EmployeerType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' Defaults the deposit date to today in the same spaced layout that CheckDateformat
            ' produces and that TlChallanVerify later slices by position.
            txtDtDateDeposit.Text = Format(Date.Today.Date, "dd / MM / yyyy")
            ' Order matters: the banks are bound first, and GetMonthAdd must fill the month list
            ' before index 0 can be selected below.
            FillBankname()
            GetMonthAdd()
            FillSection()
            ' Selecting index 0 fires the month handler, which blanks the amounts, reloads the
            ' transaction list and sets ChallanMonth.
            If cmbTaxDepositMonthValue.SelectedIndex = -1 Then cmbTaxDepositMonthValue.SelectedIndex = 0
            ' Under Option Compare Text these string tests ignore case, so "a" or "s" also count
            ' as the book-entry organization types.
            If (EmployeerType = "A" Or EmployeerType = "S") Then
                CboSection.SelectedIndex = 0
                CHKBookEntry.Enabled = True
                txt24G.Enabled = True
                txtDDOSeq.Enabled = True
            Else
                ' Organizations other than "A" and "S" enter challan numbers of at most 5 digits.
                txtDtChallanNo.MaxLength = 5
                CHKBookEntry.Enabled = False
                txt24G.Enabled = False
                txtDDOSeq.Enabled = False
            End If
            ' Whatever the check box holds at this point decides which of the challan and
            ' book-entry fields start out enabled.
            If CHKBookEntry.Checked = True Then

                ' From financial year 2010 a book-entry deposit uses the 24G receipt and DDO
                ' sequence fields instead of challan number and BSR; earlier years keep the
                ' challan box, allowing 9 digits.
                If gCurrentFinyear >= 2010 Then
                    txtDtChallanNo.Enabled = False
                    cmbDtBankName.Enabled = False
                    txtDtChallanNo.Text = ""
                    txtDtBankCode.Text = ""
                Else
                    txtDtChallanNo.Enabled = True
                    cmbDtBankName.Enabled = True
                    txtDtChallanNo.MaxLength = 9
                End If
                CHKBookEntry.Enabled = True
                txt24G.Enabled = True
                txtDDOSeq.Enabled = True
            Else
                txt24G.Enabled = False
                txtDDOSeq.Enabled = False
            End If

            If cboMinorHead.SelectedIndex = -1 Then cboMinorHead.SelectedIndex = 0
            ' The slot numbers here must match the indices that the Validating handler uses for
            ' the same boxes.
            AddErrorProvider1(txtDtDateDeposit, Errprov, 0)
            AddErrorProvider1(txtDtChallanNo, Errprov, 1)
            ' Edit mode is filled last, so the loaded challan's values replace the defaults set
            ' above.
            If ChallanEdit Then FillChallanEdit()
        Catch ex As Exception

            ' A failure is only logged; the form stays open with whatever had been set before the
            ' exception.
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub tlsBtnTaxDtClose_Click(sender As System.Object, e As System.EventArgs) Handles tlsBtnTaxDtClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Entering a box clears its placeholder so the user types into an empty field.
    ''' </summary>
    Private Sub txtDtIncomeTax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.GotFocus
        OnTextGotFocus(Me.txtDtIncomeTax)

    End Sub
    Private Sub txtDtIncomeTax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtIncomeTax.KeyDown
        ' Enter walks the amount boxes in this order: income tax, surcharge, cess, interest, fee,
        ' others, interest R, others R, then the book-entry check box.
        If e.KeyCode = Keys.Enter Then Me.txtDtSurcharge.Focus()
    End Sub
    Private Sub txtDtIncomeTax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtIncomeTax.KeyPress


        ' DecimalValid filters each keystroke in the amount boxes; the cast means this handler may
        ' only be wired to RadTextBox controls.
        DecimalValid(DirectCast(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub
    Private Sub txtDtIncomeTax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.LostFocus

        ' Leaving the box empty puts the placeholder back.
        OnTextLostFocus(Me.txtDtIncomeTax)

    End Sub
    Private Sub txtDtSurcharge_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.GotFocus
        OnTextGotFocus(Me.txtDtSurcharge)
    End Sub
    Private Sub txtDtSurcharge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtSurcharge.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtDtEducationCess.Focus()
    End Sub
    Private Sub txtDtSurcharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSurcharge.KeyPress


        DecimalValid(DirectCast(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub

    Private Sub txtDtSurcharge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.LostFocus
        OnTextLostFocus(Me.txtDtSurcharge)
    End Sub

    Private Sub txtDtEducationCess_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.GotFocus


        OnTextGotFocus(Me.txtDtEducationCess)
    End Sub
    Private Sub txtDtEducationCess_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtEducationCess.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtDtInterest.Focus()
    End Sub
    Private Sub txtDtEducationCess_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtEducationCess.KeyPress



        DecimalValid(DirectCast(sender, Telerik.WinControls.UI.RadTextBox), e)

    End Sub
    Private Sub txtDtEducationCess_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.LostFocus

        OnTextLostFocus(Me.txtDtEducationCess)


    End Sub
    Private Sub txtDtInterest_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.GotFocus

        OnTextGotFocus(Me.txtDtInterest)

    End Sub
    Private Sub txtDtInterest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtInterest.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtDTfees.Focus()
    End Sub
    Private Sub txtDtInterest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtInterest.KeyPress

        DecimalValid(DirectCast(sender, Telerik.WinControls.UI.RadTextBox), e)

    End Sub
    Private Sub txtDtInterest_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.LostFocus

        OnTextLostFocus(Me.txtDtInterest)

    End Sub
    Private Sub txtDtOthers_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.GotFocus

        OnTextGotFocus(Me.txtDtOthers)

    End Sub

    Private Sub txtDtOthers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtOthers.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtInterestR.Focus()
    End Sub
    Private Sub txtDtOthers_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtOthers.KeyPress


        DecimalValid(DirectCast(sender, Telerik.WinControls.UI.RadTextBox), e)

    End Sub
    Private Sub txtDtOthers_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.LostFocus

        OnTextLostFocus(Me.txtDtOthers)

    End Sub
    Private Sub txtInterestR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterestR.GotFocus
        OnTextGotFocus(Me.txtInterestR)

    End Sub
    Private Sub txtInterestR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInterestR.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtOthersR.Focus()
    End Sub
    Private Sub txtInterestR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInterestR.KeyPress


        DecimalValid(DirectCast(sender, Telerik.WinControls.UI.RadTextBox), e)


    End Sub
    Private Sub txtInterestR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterestR.LostFocus
        OnTextLostFocus(Me.txtInterestR)

    End Sub
    Private Sub txt24G_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt24G.GotFocus


        OnTextGotFocus(Me.txt24G)


    End Sub
    Private Sub txt24G_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt24G.KeyDown
        ' And binds tighter than Or, so this blocks both Ctrl+V and Shift+Insert; pasting would
        ' bypass the per-key digit filter in KeyPress.
        If e.Control = True And e.KeyCode = Keys.V Or e.Shift = True And e.KeyCode = Keys.Insert Then
            e.Handled = True

        End If

    End Sub
    Private Sub txt24G_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt24G.KeyPress

        Dim c As Integer

        ' A return value of 0 from integeronly means the key is rejected; replacing KeyChar with
        ' Chr(0) swallows it.
        c = integeronly(Asc(e.KeyChar))

        If c = 0 Then
            e.KeyChar = Chr(0)

        End If
    End Sub
    Private Sub txt24G_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt24G.LostFocus

        OnTextLostFocus(Me.txt24G)


    End Sub
    Private Sub txtDtBankCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtBankCode.GotFocus

        OnTextGotFocus(Me.txtDtBankCode)


    End Sub
    Private Sub txtDtBankCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtBankCode.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtDtChallanNo.Focus()
    End Sub
    Private Sub txtDtBankCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtBankCode.LostFocus

        OnTextLostFocus(Me.txtDtBankCode)


    End Sub
    ''' <summary>
    ''' The date box has no placeholder, so entering it changes nothing.
    ''' </summary>
    Private Sub txtDtDateDeposit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtDateDeposit.GotFocus

    End Sub
    Private Sub txtDtDateDeposit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtDateDeposit.LostFocus

        Try 'modified 18 jan 2014 
            ' CheckDateformat already clears an unparsable date itself; this catch also puts the
            ' cursor back into the box if anything else throws.
            CheckDateformat()
        Catch ex As Exception
            txtDtDateDeposit.Text = ""
            txtDtDateDeposit.Focus()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub txtDtChallanNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChallanNo.GotFocus
        OnTextGotFocus(Me.txtDtChallanNo)


    End Sub
    Private Sub txtDtChallanNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChallanNo.LostFocus

        OnTextLostFocus(Me.txtDtChallanNo)


    End Sub
    Private Sub txtOthersR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOthersR.GotFocus

        OnTextGotFocus(Me.txtOthersR)

    End Sub
    Private Sub txtOthersR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOthersR.KeyDown
        ' Enter from the last amount box moves to the book-entry check box, ending the amount
        ' chain.
        If e.KeyCode = Keys.Enter Then Me.CHKBookEntry.Focus()
    End Sub
    Private Sub txtOthersR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOthersR.KeyPress


        DecimalValid(DirectCast(sender, Telerik.WinControls.UI.RadTextBox), e)

    End Sub
    Private Sub txtOthersR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOthersR.LostFocus

        OnTextLostFocus(Me.txtOthersR)

    End Sub
    Private Sub txtDDOSeq_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOSeq.GotFocus


        OnTextGotFocus(Me.txtDDOSeq)


    End Sub
    Private Sub txtDDOSeq_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOSeq.KeyDown
        ' Blocks pasting here for the same reason as in the 24G box, so only digits that pass
        ' integeronly get in.
        If e.Control = True And e.KeyCode = Keys.V Or e.Shift = True And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDDOSeq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOSeq.KeyPress

        Dim c As Integer

        c = integeronly(Asc(e.KeyChar))

        If c = 0 Then
            e.KeyChar = Chr(0)

        End If
    End Sub
    Private Sub txtDDOSeq_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOSeq.LostFocus

        OnTextLostFocus(Me.txtDDOSeq)

    End Sub
    Private Sub txtDTfees_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDTfees.GotFocus

        OnTextGotFocus(Me.txtDTfees)

    End Sub
    Private Sub txtDTfees_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDTfees.KeyDown
        ' The fee box sits between interest and others in the Enter chain.
        If e.KeyCode = Keys.Enter Then Me.txtDtOthers.Focus()
    End Sub
    Private Sub txtDTfees_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDTfees.KeyPress

        DecimalValid(DirectCast(sender, Telerik.WinControls.UI.RadTextBox), e)

    End Sub
    Private Sub txtDTfees_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDTfees.LostFocus

        OnTextLostFocus(Me.txtDTfees)

    End Sub
    Private Sub cboMinorHead_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMinorHead.MouseEnter
        ' The tooltip is refreshed with the selected minor head text so a long item can be read in
        ' full.
        Me.ToolTip1.SetToolTip(cboMinorHead, Me.cboMinorHead.Text)

    End Sub
    Private Sub cboMinorHead_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMinorHead.MouseHover
        Me.ToolTip1.SetToolTip(cboMinorHead, Me.cboMinorHead.Text)
    End Sub
    Private Sub cboMinorHead_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles cboMinorHead.PreviewKeyDown
        Me.ToolTip1.SetToolTip(cboMinorHead, Me.cboMinorHead.Text)
    End Sub


    Private Sub cmbDtBankName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDtBankName.KeyDown
        ' Enter moves from the bank name to the BSR code box, which begins the bank, challan
        ' number, date and minor head chain.
        If e.KeyCode = Keys.Enter Then Me.txtDtBankCode.Focus()
    End Sub
    Private Sub cmbdtbankname_selectedindexchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDtBankName.SelectedIndexChanged


        ' Under book entry the bank combo must not feed a BSR code, because the 24G receipt takes
        ' that role.
        If CHKBookEntry.Checked = True Then Exit Sub
        'Check the condition added because a wrong BSR was being saved
        If Me.cmbDtBankName.Items.Count > 0 Then
            ' SelectedValue is the BSRCode column; Convert.ToString yields "" for Nothing, and
            ' writing the box fires txtDtBankCode_TextChanged, which copies the code into the
            ' challan.
            Me.txtDtBankCode.Text = Convert.ToString(Me.cmbDtBankName.SelectedValue)
        End If
    End Sub

    Public Sub FillBankname()
        Dim SQL As String = String.Empty
        Dim dtbank As New DataTable
        ' Only banks with a non-empty BSR code are listed, sorted by that code.
        SQL = "select BankAddress,BankName,BankBranch,BSRCode,AccountNo,RowID  from orgbankdetails where orgid = '" & a_orgcode & "' and bsrcode <> ''  order by bsrcode " 'changed order by bsrcode from order by bankname

        dtbank.Clear()
        dtbank = getTable(SQL, True, False)
        Dim dr As DataRow
        ' The blank row is added after the query rows, so it sits last; columns 0 to 4 get a space
        ' and RowID stays unset.
        dr = dtbank.NewRow
        dr.BeginEdit()
        dr.Item(0) = " "
        dr.Item(1) = " "
        dr.Item(2) = " "
        dr.Item(3) = " "
        dr.Item(4) = " "

        dr.EndEdit()
        dtbank.Rows.Add(dr)


        ' All three combos bind the same table, so one index points at the same bank row in each;
        ' BtnAddBank_Click relies on this when it copies the index across.
        Me.ComboBoxBnkAdd.DataSource = dtbank
        Me.ComboBoxBnkAdd.DisplayMember = "BankAddress"
        Me.ComboBoxBnkAdd.ValueMember = "BankName"

        Me.cmbDtBankName.DataSource = dtbank
        Me.cmbDtBankName.DisplayMember = "BankName"
        Me.cmbDtBankName.ValueMember = "BSRCode"

        Me.CboAccountNO.DataSource = dtbank
        Me.CboAccountNO.DisplayMember = "AccountNo"
        Me.CboAccountNO.ValueMember = "RowID"
        ' More than one item means at least one real bank besides the blank row. Moving 0 to 1 and
        ' back to 0 makes the change handler run for row 0 even when row 0 was already selected,
        ' so the BSR box gets the first bank's code.
        If cmbDtBankName.Items.Count > 1 Then
            cmbDtBankName.SelectedIndex = 0
            cmbDtBankName.SelectedIndex = 1
            cmbDtBankName.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 1
            ComboBoxBnkAdd.SelectedIndex = 0
            ' With at least two banks, if row 0 shows no bank name, row 1 is chosen in all three
            ' combos instead.
            If dtbank.Rows.Count > 2 Then
                If Len(cmbDtBankName.Text) < 1 Then
                    cmbDtBankName.SelectedIndex = 1
                    ComboBoxBnkAdd.SelectedIndex = 1
                    CboAccountNO.SelectedIndex = 1
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only indices 0, 1 and 2 have branches. Any other index, or a quarter outside "1" to "4",
    ''' leaves ChallanMonth as the month-list handler set it.
    ''' </summary>
    Private Sub GetChallanMonth(ByVal gCurrentQuarter As String)
        ' The quarter arrives as a string here, unlike the numeric comparisons used elsewhere.
        If gCurrentQuarter = "2" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                ' ChallanMonth counts months within the year starting from this quarter list, not
                ' calendar months: quarter 2 with index 0 gives 4, the same value the month
                ' handler computes as index plus 4.
                ObjChallanRevised.ChallanMonth = 4

            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                ObjChallanRevised.ChallanMonth = 5

            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then

                ObjChallanRevised.ChallanMonth = 6
            End If
        ElseIf gCurrentQuarter = "3" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                ObjChallanRevised.ChallanMonth = 7

            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                ObjChallanRevised.ChallanMonth = 8

            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then

                ObjChallanRevised.ChallanMonth = 9
            End If
        ElseIf gCurrentQuarter = "4" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                ObjChallanRevised.ChallanMonth = 10

            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                ObjChallanRevised.ChallanMonth = 11

            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then

                ObjChallanRevised.ChallanMonth = 12
            End If
        ElseIf gCurrentQuarter = "1" Then

            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                ObjChallanRevised.ChallanMonth = 1

            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                ObjChallanRevised.ChallanMonth = 2

            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then

                ObjChallanRevised.ChallanMonth = 3
            End If

        End If

    End Sub
    Private Sub SaveAndNext()
        Try
            ' Runs the Validating logic over the challan panel's tagged boxes first, so the error
            ' providers reflect the current text before ErrorFlag reads them.
            Geterror()

            If ErrorFlag(Errprov) = True Then
                SaveDone = False
                Exit Sub
            End If

            ' Normalizes the date text, or clears it when unparsable; a cleared date then fails
            ' Convert.ToDateTime further down.
            CheckDateformat()
            Dim str As String = String.Empty

            ' The organization type is read again from the database here rather than taken from
            ' EmployeerType.
            str = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            Select Case str
                Case "A", "S" 'Above a Org A= Autonomous Org S= Small Deductor
                    ' For book entry the BSR and challan number fields of the record take the 24G
                    ' receipt and DDO sequence values.
                    If CHKBookEntry.Checked = True Then
                        ObjChallanRevised.BSRCode = Me.txt24G.Text
                        ObjChallanRevised.ChallanNo = Me.txtDDOSeq.Text
                        ' A 24G receipt must be exactly 7 characters when given; a blank one
                        ' passes this test and is rejected later by the book-entry blank check.
                        If Len(txt24G.Text) <> 0 Then
                            If Len(txt24G.Text) <> 7 Then
                                ShowMessage("Please enter 7 digit Reciept 24G number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                txt24G.Focus()
                                Exit Sub
                            End If

                        End If
                        ObjChallanRevised.Recpt24G = txt24G.Text
                        ObjChallanRevised.DDoSeq = txtDDOSeq.Text
                    Else
                        ' Bank-paid challan: BSR and challan number come from their own boxes, and
                        ' the book-entry fields are emptied.
                        ObjChallanRevised.BSRCode = Me.txtDtBankCode.Text
                        ObjChallanRevised.ChallanNo = Me.txtDtChallanNo.Text
                        ObjChallanRevised.Recpt24G = ""
                        ObjChallanRevised.DDoSeq = ""
                        If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0 Then
                            ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            txtDtChallanNo.Focus()
                            SaveDone = False
                            Exit Sub
                        End If
                    End If
                Case Else
                    ' Other organization types never carry book-entry data, so both fields are
                    ' emptied.
                    ObjChallanRevised.Recpt24G = ""
                    ObjChallanRevised.DDoSeq = ""
                    If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0 Then
                        ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        txtDtChallanNo.Focus()
                        SaveDone = False
                        Exit Sub
                    End If
            End Select

        Catch ex As Exception
            ' Any exception in the block above, not only a date failure, clears the date and shows
            ' the date-format message.
            txtDtDateDeposit.Text = ""
            ShowMessage("please enter dates in correct format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            SaveDone = False
            Exit Sub
        End Try

        Try
            ' An "A" or "S" organization using book entry has no BSR code to check.
            If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked = True Then

            Else
                ' The BSR code must have 7 characters unless the organization type is "C" or the
                ' challan number is zero or blank; for example, challan "0" skips this check.
                If Len(txtDtBankCode.Text) < 7 And EmployeerType <> "C" And Val(txtDtChallanNo.Text) <> 0 Then
                    ShowMessage("Please enter 7 digit BSR Code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtBankCode.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            End If

            Dim dtDate As Date
            ' A zero total must be dated on or after 1 April of finyear; a non-zero total may go
            ' back one more year. With finyear 2024, a total of 0 needs 1 Apr 2024 or later, and a
            ' total of 500 needs 1 Apr 2023 or later.
            If Val(txtDtTotalAmount.Text) = 0 Then
                dtDate = Convert.ToDateTime((txtDtDateDeposit.Text))
                If dtDate < (Convert.ToDateTime("1 apr " & finyear)) Then
                    ShowMessage("please enter the date of deposit in the same financial year ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            Else
                dtDate = Convert.ToDateTime((txtDtDateDeposit.Text))
                If dtDate < (Convert.ToDateTime("1 apr " & finyear - 1)) Then
                    ShowMessage("Please enter the date of deposit on or after 1st Apr " & finyear - 1 & " to Current financial year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            End If
            ' Book entry needs both the 24G receipt and the DDO sequence to be non-blank.
            If CHKBookEntry.Checked = True Then
                If (txt24G.Text.Trim.Length = 0) Then
                    ShowMessage(lbl24G.Text & " cannot be blank", MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    txt24G.Select()
                    SaveDone = False
                    Exit Sub
                End If
                If (txtDDOSeq.Text.Trim.Length = 0) Then
                    ShowMessage(lblDDOSeq.Text & " cannot be blank", MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    txtDDOSeq.Select()
                    SaveDone = False
                    Exit Sub
                End If


            End If

            ' The comparison result passes through Trim and back to Boolean, so this works as a
            ' plain test for the placeholder text, which is then cleared so it is never saved as a
            ' number.
            If Trim(Me.txtDtChallanNo.Text = "Challan No.") Then
                Me.txtDtChallanNo.Text = ""
            End If
            ' A blank challan number is stored as "0", except for "A" or "S" book entries, where a
            ' blank is kept.
            If Trim(Me.txtDtChallanNo.Text) = "" Then
                If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked = True Then 'if org type is autonomous and book enrty is checked then blank challan no is allowd
                Else
                    ObjChallanRevised.ChallanNo = "0"
                End If
            End If

            Dim chlidstr As String = ""

            ' Subitem 9 holds the TransactionID, following the column order Loaddetail builds;
            ' checked rows become a quoted list such as 'T1','T2',.
            For lp As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                If lstTaxDepositDetail.Items(lp).Checked = True Then
                    chlidstr = chlidstr & "'" & lstTaxDepositDetail.Items(lp).SubItems(9).Text & "',"
                End If
            Next
            If CHKBookEntry.Checked = True Then
                ObjChallanRevised.BookEntry = True
                ObjChallanRevised.TDSFileBookEntry = "Y"
            ElseIf CHKBookEntry.Checked = False Then
                ObjChallanRevised.BookEntry = False
                ObjChallanRevised.TDSFileBookEntry = "N"
            End If
            ' Drops the trailing comma, turning 'T1','T2', into 'T1','T2'; an empty list stays
            ' empty.
            If chlidstr.Length > 3 Then chlidstr = chlidstr.Substring(0, chlidstr.Length - 1)
            ' Before 2022, index 0 gives minor head 200 and any other index gives 400; from 2022,
            ' index 0, 1 and 2 give 200, 400 and 100, and any other index falls back to 400.
            If gCurrentFinyear < 2022 Then 'for year upto 2021 minor head should be 200 is put else it should be 400
                If cboMinorHead.SelectedIndex = 0 Then 'for minor head
                    ObjChallanRevised.MinorHead = 200
                Else
                    ObjChallanRevised.MinorHead = 400 'for year from 2021-11-04 minor head changed to 400
                End If
            Else ' from 2022 minor head can be 100,400 as per challan otherwise it is 200
                If cboMinorHead.SelectedIndex = 0 Then 'for minor head
                    ObjChallanRevised.MinorHead = 200
                ElseIf cboMinorHead.SelectedIndex = 1 Then
                    ObjChallanRevised.MinorHead = 400
                ElseIf cboMinorHead.SelectedIndex = 2 Then
                    ObjChallanRevised.MinorHead = 100
                Else
                    ObjChallanRevised.MinorHead = 400 'for year from 2021-11-04 minor head changed to 400
                End If
            End If

            ObjChallanRevised.Ch_Qtr = gCurrentQuarter
            ' RowNo is one more than the largest RowNo in the whole table, across all
            ' organizations; when the table is empty the IIF returns '' and the value becomes 0,
            ' so the first row gets 1.
            Dim sPrev As String = Convert.ToString(IIf(ClsDLDataManager.GetScalarValue("SELECT IIF(max(HeadEntryTaxDepositRevised.RowNo) Is Null, '', max(HeadEntryTaxDepositRevised.RowNo)) FROM HeadEntryTaxDepositRevised") = "", 0, ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDepositRevised.RowNo) FROM HeadEntryTaxDepositRevised")))
            ObjChallanRevised.RowNo = CInt(Val(sPrev)) + 1
            ObjChallanRevised.ChSrno = 0
            ' ChSrno is counted only within this organization, quarter, form code and financial
            ' year: existing serials 1 to 3 give 4, and no rows give 1.
            Dim sPrev1 As String = Convert.ToString(IIf(ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDepositRevised.ChSrno) FROM HeadEntryTaxDepositRevised where   orgid='" & My.Settings.gCurrentOrgID.ToString() & "' and ch_Qtr=" & gCurrentQuarter & " and formcode='" & gCurrentFormCode & "' and Finyear=" & gCurrentFinyear & " ") = "", 0, ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDepositRevised.ChSrno) FROM HeadEntryTaxDepositRevised where orgid='" & My.Settings.gCurrentOrgID.ToString() & "' and ch_Qtr=" & gCurrentQuarter & " and formcode='" & gCurrentFormCode & "' and Finyear=" & gCurrentFinyear & " ")))
            'get the month from challan month
            GetChallanMonth(gCurrentQuarter)

            ' GetChallanMonth has just refreshed ChallanMonth from the selected index, using the
            ' same mapping as the month handler.
            ObjChallanRevised.ChSrno = CInt(Val(sPrev1)) + 1

            ' Saves the challan with the current user's ID and the quoted list of checked
            ' transaction IDs.
            If ObjChallanRevised.saveChallanRevised(My.Settings.gCurrentUserID, chlidstr) Then
                Dim qs As String = String.Empty
                ' Links the new challan's ID to its serial number in ChallanSerialRevised; the
                ' save counts as done only when this insert also succeeds.
                qs = "insert into ChallanSerialRevised(ChallnID,SerialNumber)values('" & ObjChallanRevised.ChallanID.ToString & "'," & ObjChallanRevised.ChSrno & ")"

                If ClsDLDataManager.executequery(qs, True) Then
                    SaveDone = True
                    BlankControlvalue()
                    ' A new GUID means the next entry on this form is saved as a separate challan
                    ' and does not overwrite the one just saved.
                    ObjChallanRevised.ChallanID = System.Guid.NewGuid.ToString
                Else
                    ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    SaveDone = False
                End If
            Else
                SaveDone = False
                ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)

            End If

            ' The parent grid is refreshed whether or not the save succeeded.
            frmDeducteeinfo.FillChallanGrid(GetFilterRecord)

        Catch ex As Exception
            SaveDone = False
            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)

            Clslogger.LogInfo(ex)

        End Try


    End Sub
    ''' <summary>
    ''' Fills the three month labels of the current quarter: quarter 1 is April to June of finyear,
    ''' and quarter 4 is January to March of finyear plus 1. Any other quarter leaves the list
    ''' unchanged.
    ''' </summary>
    Public Sub GetMonthAdd()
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
    ''' Recomputes the total from six boxes; the interest R and others R boxes are not included.
    ''' </summary>
    Private Sub AddTotal() 'valiables may name should be different from datatype. its shows error
        ' Setting 0 first fires txtDtTotalAmount_TextChanged once before the real sum arrives.
        Me.txtDtTotalAmount.Text = 0 'added on 3 oct 2013
        ' Val reads only a leading number, so placeholder or empty text counts as 0: 1000 tax, 0
        ' surcharge, 40 cess, 15 interest, 200 fee and a placeholder in others give 1255.
        Me.txtDtTotalAmount.Text = Val(Me.txtDtIncomeTax.Text) + Val(Me.txtDtSurcharge.Text) + Val(Me.txtDtEducationCess.Text) + Val(Me.txtDtInterest.Text) + Val(Me.txtDtOthers.Text) + Val(Me.txtDTfees.Text)

    End Sub
    ''' <summary>
    ''' The box's Tag is its placeholder: an empty box receives the Tag text in grey 8-point italic
    ''' Verdana.
    ''' </summary>
    Private Sub OnTextLostFocus(ByRef iText As Telerik.WinControls.UI.RadTextBox)

        If Len(iText.Text.Trim) = 0 Then

            iText.Text = iText.Tag
            iText.Font = New Font("Verdana", 8.0!, CType(FontStyle.Italic, FontStyle), GraphicsUnit.Point, CType(0, Byte))
            iText.ForeColor = Color.Gray
        End If

    End Sub

    Private Sub OnTextGotFocus(ByRef iText As Telerik.WinControls.UI.RadTextBox)

        ' Because Or evaluates both sides, every box passed here needs a non-Nothing Tag; the text
        ' is cleared when it is empty or equals the Tag, ignoring case.
        If Len(iText.Text.Trim) = 0 Or iText.Text.ToUpper = iText.Tag.ToString.ToUpper Then
            iText.Text = ""
            iText.Font = New Font("Verdana", 9.0!, CType(FontStyle.Regular, FontStyle), GraphicsUnit.Point, CType(0, Byte))
            iText.ForeColor = Color.Black
        End If


    End Sub
    ''' <summary>
    ''' Starts every amount and number box on its placeholder; the date box is not among them.
    ''' </summary>
    Private Sub SetTextBoxes()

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
        ' The mandatory markers for the 24G receipt and DDO sequence show only while book entry is
        ' ticked.
        If CHKBookEntry.Checked = True Then
            Man24G.Visible = True
            ManDDoSeq.Visible = True
        Else
            Man24G.Visible = False
            ManDDoSeq.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Sets the numbered field labels for each return form: 24Q, 26Q, 27Q and 27EQ. An unknown form
    ''' code keeps the designer labels.
    ''' </summary>
    Public Sub TextChangeFormWise()
        If gCurrentFormCode = "24Q" Then
            lblDtIncomeTax.Text = "302  TDS(IncomeTax)"
            lblDtSurcharge.Text = "303  Surcharge"
            lblDtEducationCess.Text = "304  Education Cess and SHEC"
            lblDtInterest.Text = "305  Interest"
            lblfees.Text = "306  Fee"
            lblDtOthers.Text = "307  Others"
            lblDtTotalAmount.Text = "308  Total Tax Deposited"
            CHKBookEntry.Text = "309  Whether TDS deposited by book entry?"
            lblDtBankCode.Text = "310  BSR Code"
            lblDtChallanNo.Text = "311  Transfer Voucher / Challan Serial No."
            lblDtDateDeposit.Text = "312  Date on which tax deposited"
            lblMinorHeadChallan.Text = "313  Minor Head of Challan"
        ElseIf gCurrentFormCode = "26Q" Then
            lblDtIncomeTax.Text = "402  TDS(IncomeTax)"
            ' On 26Q, surcharge and cess have no item numbers of their own and are only indented.
            lblDtSurcharge.Text = Space(8) & "Surcharge"
            lblDtEducationCess.Text = Space(8) & "Education Cess and SHEC"
            lblDtInterest.Text = "403  Interest"
            lblfees.Text = "404  Fee"
            lblDtOthers.Text = "405  Others"
            lblDtTotalAmount.Text = "406  Total Tax Deposited"
            CHKBookEntry.Text = "407  Whether TDS deposited by book entry?"
            lblDtBankCode.Text = "408  BSR Code"
            lblDtChallanNo.Text = "409  Transfer Voucher / Challan Serial No."
            lblDtDateDeposit.Text = "410  Date on which tax deposited"
            lblMinorHeadChallan.Text = "411  Minor Head of Challan"
            lbl24G.Text = "Recipient numbers of Form No. 24G"
            lblDDOSeq.Text = "DDO Sequence No. in the Book Adjustment Mini Statement"
        ElseIf gCurrentFormCode = "27Q" Then
            lblDtIncomeTax.Text = "702  TDS(IncomeTax)"
            lblDtSurcharge.Text = "703  Surcharge"
            lblDtEducationCess.Text = "704  Education Cess and SHEC"
            lblDtInterest.Text = "705  Interest"
            lblfees.Text = "706  Fee"
            lblDtOthers.Text = "707  Others"
            lblDtTotalAmount.Text = "708  Total Tax Deposited"
            CHKBookEntry.Text = "709  Whether TDS deducted at the time of passing book entry?"   'modified on 18 jan 2014
            lblDtBankCode.Text = "710  BSR Code"
            lblDtChallanNo.Text = "711  Transfer Voucher / Challan Serial No."
            lblDtDateDeposit.Text = "712  Date on which tax deposited"
            lblMinorHeadChallan.Text = "713  Minor Head of Challan"
            lbl24G.Text = "Recipient numbers of Form No. 24G"
            lblDDOSeq.Text = "DDO Sequence No. in the Book Adjustment Mini Statement"
        ElseIf gCurrentFormCode = "27EQ" Then
            lblDtIncomeTax.Text = "652  TCS"
            lblDtSurcharge.Text = "653  Surcharge"
            lblDtEducationCess.Text = "654  Education Cess and SHEC"
            lblDtInterest.Text = "655  Interest"
            lblfees.Text = "656  Fee"
            lblDtOthers.Text = "657  Others"
            lblDtTotalAmount.Text = "658  Total Tax Deposited"
            CHKBookEntry.Text = "659  Whether TCS deducted at the time of passing book entry?"   'modified on 18 jan 2014
            lblDtBankCode.Text = "660  BSR Code"
            lblDtChallanNo.Text = "661  Transfer Voucher / Challan Serial No."
            lblDtDateDeposit.Text = "662  Date on which tax deposited"
            lblMinorHeadChallan.Text = "663  Minor Head of Challan"
            lbl24G.Text = "Recipient numbers of Form No. 24G"
            lblDDOSeq.Text = "DDO Sequence No. in the Book Adjustment Mini Statement"
        End If

    End Sub
    ''' <summary>
    ''' Gives each entry box the same empty context menu, so right-clicking offers no commands,
    ''' paste included.
    ''' </summary>
    Public Sub Rightclickdisable()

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


        ' Fills the section combo for this form code.
        ObjSec.FillSectionWithText(CboSection, formcode)
        Dim tradsec As String
        tradsec = ObjSec.getTextFormCode("194I")
        ' Stepping 0 to 1 and back to 0 makes the section change handler run, so the deductee list
        ' is loaded for the selected month.
        CboSection.SelectedIndex = 0
        CboSection.SelectedIndex = 1
        CboSection.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Resets the amounts to "0" rather than to placeholders; each assignment fires its TextChanged
    ''' handler, which pushes the zero into the challan (unless FlagPause is set) and recomputes the
    ''' total.
    ''' </summary>
    Public Sub BlankControlvalue()

        Me.txtDtTotalAmount.Text = "0"
        Me.txtDtIncomeTax.Text = "0"
        Me.txtDtSurcharge.Text = "0"
        Me.txtDtEducationCess.Text = "0"
        Me.txtDtInterest.Text = "0"
        Me.txtDTfees.Text = "0"
        Me.txtDtOthers.Text = "0"
        Me.txtDtChallanNo.Text = ""
        Me.txtInterestR.Text = "0"
        Me.txtOthersR.Text = "0"
        Me.txt24G.Text = ""
        Me.txtDDOSeq.Text = ""
    End Sub
    ''' <summary>
    ''' Rewrites the deposit date in the spaced dd / MM / yyyy layout, for example "2024-03-05"
    ''' becomes "05 / 03 / 2024". Empty text is left alone, and text that cannot be read as a date
    ''' is cleared.
    ''' </summary>
    Public Sub CheckDateformat()

        Try

            If Me.txtDtDateDeposit.Text = "" Then
                Exit Sub
            End If
            Me.txtDtDateDeposit.Text = Format(CType(Me.txtDtDateDeposit.Text, Date), "dd / MM / yyyy")


        Catch ex As Exception
            Me.txtDtDateDeposit.Text = ""
        End Try


    End Sub

    ''' <summary>
    ''' Rounds half upward through Int, which floors: 3.14159 with 2 digits gives Int(314.659) / 100
    ''' = 3.14, and -12.5 with 0 digits gives -12.
    ''' </summary>
    Public Function SetRoundvalue(ByVal nvalue As Double, ByVal ndigits As Integer) As Double

        Return Int(nvalue * (10 ^ ndigits) + 0.5) / (10 ^ ndigits)
    End Function


#Region " logic"
    ''' <summary>
    ''' Returns the last day of the selected month as a dd/MM/yyyy string, or "" when the combo text
    ''' matches none of the cases.
    ''' </summary>
    Public Function CheckDatecalc() As String

        Dim sMonth As String
        sMonth = ""

        Dim dMonth As String
        dMonth = cmbTaxDepositMonthValue.Text

        ' Option Compare Text makes these lowercase cases match the capitalized labels from
        ' GetMonthAdd, such as "Aug 2024" matching "aug 2024".
        Select Case dMonth

            Case "april " & finyear
                sMonth = "30/04/" & finyear
            Case "may " & finyear
                sMonth = "31/05/" & finyear
            Case "june " & finyear
                sMonth = "30/06/" & finyear
            Case "july " & finyear
                sMonth = "31/07/" & finyear
            Case "aug " & finyear
                sMonth = "31/08/" & finyear
            Case "sep " & finyear
                sMonth = "30/09/" & finyear
            Case "oct " & finyear
                sMonth = "31/10/" & finyear
            Case "nov " & finyear
                sMonth = "30/11/" & finyear
            Case "dec " & finyear
                sMonth = "31/12/" & finyear
            Case "jan " & (finyear + 1)
                sMonth = "31/01/" & (finyear + 1)
            Case "feb " & (finyear + 1)
                ' February of finyear plus 1 gets 29 days when that year is divisible by 4; with
                ' finyear 2023 this gives "29/02/2024".
                If Convert.ToInt32(finyear + 1) Mod 4 = 0 Then
                    sMonth = "29/02/" & (finyear + 1)
                Else
                    sMonth = "28/02/" & (finyear + 1)
                End If
            Case "march " & (finyear + 1)
                sMonth = "31/03/" & (finyear + 1)

        End Select
        Return sMonth

    End Function
#End Region

#Region "Grid operations"
    ''' <summary>
    ''' Runs the Validating handler for each child of the challan-detail panel that has a non-empty
    ''' Tag; that handler acts only on the date and challan number boxes.
    ''' </summary>
    Private Sub Geterror()
        For Each RGb As Object In Panel2.Controls
            If RGb.Name.Contains("PnlChallanDetal2") Then
                For Each RGtxt As Object In RGb.Controls
                    ' Passing Nothing for the event arguments works because the Validating handler
                    ' never reads e.
                    If RGtxt.Tag <> "" Then txtDtDateDeposit_Validating(RGtxt, Nothing)
                Next
            End If
        Next
    End Sub

    Public Sub Loaddetail()
        Dim Obj As OleDbDataReader
        Dim dtpaycode As Integer

        ' While the section combo is still binding, SelectedValue is the row object itself, and
        ' loading is skipped.
        If Convert.ToString(CboSection.SelectedValue) = "System.Data.DataRowView" Then Exit Sub

        ' Converts the selected month to its calendar month, so quarter 2 with index 2 gives 9.
        ' The query matches this number against month(dateamountpaid).
        If gCurrentQuarter = 1 Then
            dtpaycode = cmbTaxDepositMonthValue.SelectedIndex + 4
        ElseIf gCurrentQuarter = 2 Then
            dtpaycode = cmbTaxDepositMonthValue.SelectedIndex + 7
        ElseIf gCurrentQuarter = 3 Then
            dtpaycode = cmbTaxDepositMonthValue.SelectedIndex + 10
        ElseIf gCurrentQuarter = 4 Then
            dtpaycode = cmbTaxDepositMonthValue.SelectedIndex + 1
        End If

        Dim stE As String

        stE = "Select DM.firstname as EmployeeName ,DT.* from DeducteeMaster DM inner join DeducteeTransactions2013 DT on DM.Deducteeid= Dt.DeducteeId where DT.Challanid='' and month(dt.dateamountpaid)=" & dtpaycode

        ' Lists transactions of this organization and financial year that have no challan yet,
        ' were paid in the calendar month computed above, and carry a tax greater than zero; a
        ' quarter outside 1 to 4 leaves the month at 0, which matches no rows.
        stE = "Select DM.firstname as EmployeeName ,DT.TDSAmtUser AS  TDSAmt ,DT.SurchargeAmtUser  as SurchargeAmt, DT.ECAmtUser  as ECessAmt,DT.SHECAmtUser  as SHECAmt,DT.*,DM.PAN from  DeducteeMaster DM inner join DeducteeTransactions2013 DT on DM.Deducteeid= Dt.DeducteeId  where DT.Orgid='" & My.Settings.gCurrentOrgID & "' and DT.Challanid='' and month(dt.dateamountpaid)=" & dtpaycode & " and finyear=" & finyear & " and DT.TotalTaxDeductedorCollected>0"

        Obj = ClsDLDataManager.getDataReader(stE)
        ' The list is cleared only when clearflag is True, which it always is on entry here
        ' because the flag is reset after every load.
        If clearflag = True Then lstTaxDepositDetail.Items.Clear()
        Dim row As Integer = 0
        Do While Obj.Read = True
            Dim LV As ListViewItem
            LV = New ListViewItem
            ' Subitem layout: 0 is the empty item text, then 1 name, 2 total tax, 3 PAN, 4 date
            ' deducted, 5 to 8 the tax parts, 9 TransactionID, 10 orgid, 11 DeducteeID and 12
            ' payment amount. SaveAndNext and the print handler read these by position.
            LV.SubItems.Add(Convert.ToString(Obj.Item("EmployeeName")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("TotalTaxDeductedorCollected")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("PAN")))
            ' Shows the date alone, in the culture's short date form, e.g. "05/03/2024".
            LV.SubItems.Add(CDate(Obj.Item("DateTaxDeducted")).ToShortDateString())
            LV.SubItems.Add(Convert.ToString(Obj.Item("TDSAmt")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("SurchargeAmt")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("ECessAmt")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("SHECAmt")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("TransactionID")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("orgid")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("DeducteeID")))
            LV.SubItems.Add(Convert.ToString(Obj.Item("PaymentAmount")))
            lstTaxDepositDetail.Items.Add(LV)
            clearflag = False

        Loop
        Obj.Close()
        clearflag = True
        ' A challan number of "0" left by an earlier step is shown as blank.
        If Me.txtDtChallanNo.Text = "0" Then
            Me.txtDtChallanNo.Text = ""
        End If
    End Sub

#End Region


#Region "Edit Challan"
    Public Sub FillChallanEdit()
        ' Raising FlagPause first stops the TextChanged handlers from writing back into the
        ' challan while the boxes are filled from it.
        FlagPause = True
        ObjChallanRevised = New ClsDLChallan(gCurrentChallan, True, gCurrentFinyear)

        ' Setting the check box fires CHKBookEntry_CheckedChanged, which copies the flag into the
        ' challan and enables or disables the matching fields.
        CHKBookEntry.Checked = ObjChallanRevised.BookEntry

        ' The stored month counts from the quarter list, so its position within the quarter picks
        ' the index: 1, 4, 7 and 10 give 0. This must run before the amounts are filled, because
        ' the month handler it fires blanks them.
        If ObjChallanRevised.ChallanMonth = 1 Or ObjChallanRevised.ChallanMonth = 4 Or ObjChallanRevised.ChallanMonth = 7 Or ObjChallanRevised.ChallanMonth = 10 Then
            cmbTaxDepositMonthValue.SelectedIndex = 0
        ElseIf ObjChallanRevised.ChallanMonth = 2 Or ObjChallanRevised.ChallanMonth = 5 Or ObjChallanRevised.ChallanMonth = 8 Or ObjChallanRevised.ChallanMonth = 11 Then
            cmbTaxDepositMonthValue.SelectedIndex = 1
        ElseIf ObjChallanRevised.ChallanMonth = 3 Or ObjChallanRevised.ChallanMonth = 6 Or ObjChallanRevised.ChallanMonth = 9 Or ObjChallanRevised.ChallanMonth = 12 Then
            cmbTaxDepositMonthValue.SelectedIndex = 2
        End If
        ' The month of an existing challan cannot be changed.
        cmbTaxDepositMonthValue.Enabled = False
        txtDtIncomeTax.Text = Convert.ToString(ObjChallanRevised.IncomeTax)
        txtDtSurcharge.Text = Convert.ToString(ObjChallanRevised.Surcharge)
        ' Education cess and SHEC are shown together in one box; the cess TextChanged handler
        ' stores the box in EducationCess and zeroes SHEC.
        txtDtEducationCess.Text = Convert.ToString(ObjChallanRevised.EducationCess + ObjChallanRevised.SHEC)
        txtDtInterest.Text = Convert.ToString(ObjChallanRevised.Interest)
        txtDtOthers.Text = Convert.ToString(ObjChallanRevised.Others)
        txtDTfees.Text = Convert.ToString(ObjChallanRevised.Penalty)
        txtDtChallanNo.Text = Convert.ToString(ObjChallanRevised.ChallanNo)

        ' The date is compared through its culture-formatted string, and a stored 01/01/1900 is
        ' shown as an empty date.
        If CStr(CDate(Convert.ToString(ObjChallanRevised.DateDeposit))) = "01/01/1900" Then
            txtDtDateDeposit.Text = ""
        Else
            txtDtDateDeposit.Text = CDate(Convert.ToString(ObjChallanRevised.DateDeposit))
        End If
        txtDtBankCode.Text = Convert.ToString(ObjChallanRevised.BSRCode)
        ' Selects the bank whose BSR code matches the stored one.
        cmbDtBankName.SelectedValue = txtDtBankCode.Text

        txtInterestR.Text = Convert.ToString(ObjChallanRevised.InterestR)
        txtOthersR.Text = Convert.ToString(ObjChallanRevised.OthersR)
        ' The check box is enabled only for "A" and "S" organizations, as set in Load; for all
        ' others the book-entry fields are emptied and their markers hidden.
        If CHKBookEntry.Enabled Then
            If gCurrentFinyear >= 2010 And CHKBookEntry.Checked = True Then
                ' An empty stored 24G receipt falls back to the BSR code, and an empty DDO
                ' sequence falls back to the challan number.
                If Convert.ToString(ObjChallanRevised.Recpt24G) = "" Then
                    txt24G.Text = Convert.ToString(ObjChallanRevised.BSRCode)
                Else
                    txt24G.Text = Convert.ToString(ObjChallanRevised.Recpt24G)
                End If

                If Convert.ToString(ObjChallanRevised.DDoSeq) = "" Then
                    txtDDOSeq.Text = Convert.ToString(ObjChallanRevised.ChallanNo)
                Else
                    txtDDOSeq.Text = Convert.ToString(ObjChallanRevised.DDoSeq)

                End If
                ' With book entry, the challan and bank fields are disabled and emptied, matching
                ' what the toggle handler does.
                txtDtChallanNo.Enabled = False
                cmbDtBankName.Enabled = False
                txtDtChallanNo.Text = ""
                txtDtBankCode.Text = ""
            Else

                txtDtChallanNo.Text = Convert.ToString(ObjChallanRevised.ChallanNo)
                txtDtBankCode.Text = Convert.ToString(ObjChallanRevised.BSRCode)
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
        ' FlagPause is lowered before the total is written, so txtDtTotalAmount_TextChanged stores
        ' the loaded total back into TaxActuallyDeposited and TotalAmount.
        FlagPause = False
        txtDtTotalAmount.Text = CStr(ObjChallanRevised.TotalAmount)
    End Sub
#End Region

#Region "Addbankname"
    ''' <summary>
    ''' Rebinds the bank combos in the same way as FillBankname, after first detaching the address
    ''' combo from its old table.
    ''' </summary>
    Public Sub addbankname()
        Me.ComboBoxBnkAdd.DataSource = Nothing
        Dim SQL As String = String.Empty

        SQL = "select BankAddress,BankName,BankBranch,BSRCode,AccountNo,RowID  from orgbankdetails where orgid = '" & a_orgcode & "' and bsrcode <> ''  order by bsrcode " 'changed order by BSRCode from order by bankname
        Dim dtbank As New Data.DataTable
        dtbank.Clear()
        dtbank = getTable(SQL, True, False)
        Dim dr As DataRow
        dr = dtbank.NewRow
        dr.BeginEdit()
        dr.Item(0) = " "
        dr.Item(1) = " "
        dr.Item(2) = " "
        dr.Item(3) = " "
        dr.Item(4) = " "

        dr.EndEdit()
        dtbank.Rows.Add(dr)


        Me.ComboBoxBnkAdd.DataSource = dtbank
        Me.ComboBoxBnkAdd.DisplayMember = "BankAddress"
        Me.ComboBoxBnkAdd.ValueMember = "BankName"

        Me.cmbDtBankName.DataSource = dtbank
        Me.cmbDtBankName.DisplayMember = "BankName"
        Me.cmbDtBankName.ValueMember = "BSRCode"

        Me.CboAccountNO.DataSource = dtbank
        Me.CboAccountNO.DisplayMember = "AccountNo"
        Me.CboAccountNO.ValueMember = "RowID"
        If cmbDtBankName.Items.Count > 1 Then
            cmbDtBankName.SelectedIndex = 0
            cmbDtBankName.SelectedIndex = 1
            cmbDtBankName.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 0
            ComboBoxBnkAdd.SelectedIndex = 1
            ComboBoxBnkAdd.SelectedIndex = 0
            If dtbank.Rows.Count > 2 Then
                If Len(cmbDtBankName.Text) < 1 Then
                    cmbDtBankName.SelectedIndex = 1
                    ComboBoxBnkAdd.SelectedIndex = 1
                    CboAccountNO.SelectedIndex = 1
                End If
            End If
        End If
    End Sub
#End Region
    Private Sub FrmTaxDepositTrial2013Revised_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Places and sizes the form inside the area of frmRevisedM below its page view, with fixed
        ' pixel margins.
        Me.Top = frmRevisedM.Top + frmRevisedM.RadPageViewPage2.Height + 87
        Me.Width = frmRevisedM.Width - 15
        Me.Height = frmRevisedM.Height - frmRevisedM.RadPageViewPage2.Height - frmRevisedM.RadStatusStrip1.Height - 95
        ' Lets pending layout and paint messages run, so Panel2 has its final width before the
        ' details panel is set to half of it.
        Application.DoEvents()
        PnlChallDetails.Width = Panel2.Width \ 2

    End Sub

    Private Sub CboSection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboSection.SelectedIndexChanged

        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then

        End If
        ' Every section change reloads the transaction list, and Loaddetail itself ignores the
        ' binding placeholder value.
        Loaddetail()


    End Sub
    Private Sub txtDtDateDeposit_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDtDateDeposit.Validating, txtDtChallanNo.Validating
        ' A default instance closed before it was ever loaded (as the entry screens' FormClosing
        ' does) has no error providers yet; Mono still validates its boxes on Close.
        If Errprov(0) Is Nothing Then Exit Sub
        With sender
            ' Dispatches on the control name because this handler serves both the date and challan
            ' number boxes, and Geterror calls it directly.
            Select Case .Name

                Case "txtDtDateDeposit"
                    SetControlerror(sender, Errprov(0), False)

                Case "txtDtChallanNo"
                    ' The challan number is checked only for bank-paid challans; under book entry
                    ' it stays disabled and blank.
                    If CHKBookEntry.Checked = False Then
                        SetControlerror(sender, Errprov(1), False)
                    End If
            End Select
        End With
    End Sub
    Private Sub tlsBtnTaxDtPrint_Click(sender As System.Object, e As System.EventArgs) Handles tlsBtnTaxDtPrint.Click
        Try
            Dim dtr As New DataTable
            ' The table columns are the ones the report reads: selection flag, name, amount, PAN
            ' and date.
            Dim deductee As New DataColumn("Select", GetType(System.Boolean))
            Dim Empname As New DataColumn("EmployeeName")
            Dim PAmont As New DataColumn("PaymentAmount")
            Dim PAN As New DataColumn("Pan")
            Dim DOP As New DataColumn("DateOfPayment")
            Dim drsdata As New DataSet
            Dim rptobj As frmrptorganisation

            dtr.Columns.Add(deductee)
            dtr.Columns.Add(Empname)
            dtr.Columns.Add(PAmont)
            dtr.Columns.Add(PAN)
            dtr.Columns.Add(DOP)
            For i As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                dtr.Rows.Add()
                ' Each list row's check state becomes the Select column, so the report shows which
                ' transactions are being tied to the challan.
                dtr.Rows(i)("Select") = lstTaxDepositDetail.Items(i).Checked
                dtr.Rows(i)("EmployeeName") = lstTaxDepositDetail.Items(i).SubItems.Item(1).Text.ToString
                ' PaymentAmount takes subitem 2, which Loaddetail fills with
                ' TotalTaxDeductedorCollected.
                dtr.Rows(i)("PaymentAmount") = lstTaxDepositDetail.Items(i).SubItems.Item(2).Text.ToString
                dtr.Rows(i)("Pan") = lstTaxDepositDetail.Items(i).SubItems.Item(3).Text.ToString
                dtr.Rows(i)("DateOfPayment") = lstTaxDepositDetail.Items(i).SubItems.Item(4).Text.ToString

            Next

            drsdata.Tables.Add(dtr)
            ' Writes the table's schema to the xml folder under the startup path each time the
            ' report is printed.
            drsdata.WriteXmlSchema(Application.StartupPath & "/xml/frmTaxDepositTrial.xml")

            rptobj = New frmrptorganisation()
            cr.SetDataSource(drsdata)
            cr.Refresh()

            ' Formula fields receive quoted string literals; the organization name, bank name and
            ' bank address have their apostrophes doubled so they stay inside the quotes.
            cr.DataDefinition.FormulaFields("OrgName").Text = "'" & sOrgName.Replace("'", "''") & "'"
            cr.DataDefinition.FormulaFields("MonthN").Text = "'" & Me.cmbTaxDepositMonthValue.Text & "'"
            cr.DataDefinition.FormulaFields("Surcharge").Text = "'" & Me.txtDtSurcharge.Text & "'"
            cr.DataDefinition.FormulaFields("IncomeTax").Text = "'" & Me.txtDtIncomeTax.Text & "'"
            cr.DataDefinition.FormulaFields("EduCess").Text = "'" & Me.txtDtEducationCess.Text & "'"
            cr.DataDefinition.FormulaFields("Intrest").Text = "'" & Me.txtDtInterest.Text & "'"
            cr.DataDefinition.FormulaFields("Others").Text = "'" & Me.txtDtOthers.Text & "'"

            cr.DataDefinition.FormulaFields("TotalAmount").Text = "'" & Me.txtDtTotalAmount.Text & "'"
            cr.DataDefinition.FormulaFields("DateofDeposit").Text = "'" & Me.txtDtDateDeposit.Text & "'"
            cr.DataDefinition.FormulaFields("ChallanNo").Text = "'" & Me.txtDtChallanNo.Text & "'"
            cr.DataDefinition.FormulaFields("bsrCode").Text = "'" & Me.txtDtBankCode.Text & "'"
            cr.DataDefinition.FormulaFields("AccountNo").Text = "'" & Me.CboAccountNO.Text & "'"
            cr.DataDefinition.FormulaFields("BankName").Text = "'" & Me.cmbDtBankName.Text.Replace("'", "''") & "'"
            cr.DataDefinition.FormulaFields("BankAddress").Text = "'" & Me.ComboBoxBnkAdd.Text.Replace("'", "''") & "'"
            rptobj.crv1.ReportSource = cr
            rptobj.WindowState = FormWindowState.Maximized
            rptobj.crv1.DisplayGroupTree = False
            rptobj.crv1.ShowGroupTreeButton = False
            ' The viewer is modal and disposed right after it closes.
            rptobj.ShowDialog()
            rptobj.Dispose()

        Catch ex As Exception

            ' On failure the toolbar is shown again and getErrorMsg reports the error.
            ToolStrip1.Visible = True
            getErrorMsg()

        End Try
    End Sub
    Private Sub tlsBtnTaxDtOk_Click(sender As System.Object, e As System.EventArgs) Handles tlsBtnTaxDtOk.Click

        Try
            ' Saves and keeps the form open for the next challan; SaveAndNext handles its own
            ' errors and sets SaveDone.
            SaveAndNext()
        Catch ex As Exception
            SaveDone = False 'added 19 nov 2014
            getErrorMsg()

        End Try
    End Sub
    Private Sub CHKBookEntry_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHKBookEntry.ToggleStateChanged
        ' Keeps the challan's book-entry flag in step with the check box on every toggle.
        ObjChallanRevised.BookEntry = CHKBookEntry.Checked
        If CHKBookEntry.Checked Then 'book entry
            ' Online challan verification is disabled for book entries.
            TlChallanVerify.Enabled = False
            Man24G.Visible = True
            ManDDoSeq.Visible = True 'made it visible because user should aware about his entry

            ' From 2010, a book entry swaps the challan and bank fields for the 24G and DDO
            ' fields, clearing the ones it disables.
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
            ' Back to a bank-paid challan: the challan number is limited to 5 digits, and the
            ' book-entry values are cleared and locked.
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

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        ' Save and close: the form closes only when SaveAndNext reports success.
        SaveAndNext()
        If SaveDone = True Then
            ' From financial year 2026 the flag goes to the 2026 calculation form, otherwise to
            ' the 2013 one.
            If gCurrentFinyear >= 2026 Then
                frmOtherSectionCalculation2026Revised.SaveandCloseRevised = True
            Else
                frmOtherSectionCalculation2013Revised.SaveandCloseRevised = True
            End If
            frmDeducteeinfo.FillChallanGrid(GetFilterRecord)
            ' Refreshes the parent form's challan grid and deductee count before this form closes.
            frmDeducteeinfo.sShowCountDeductee()
            Me.Visible = True
            Me.Close()
        End If
    End Sub

    Private Sub txtDtIncomeTax_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtIncomeTax.TextChanged
        ' Each amount box follows the same pattern: store Val of the text in the challan unless
        ' FlagPause is set, then recompute the total.
        If Not FlagPause Then
            ObjChallanRevised.IncomeTax = Val(Me.txtDtIncomeTax.Text)
        End If
        AddTotal()
    End Sub

    Private Sub txtDtBankCode_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtBankCode.TextChanged


        ' Under book entry the BSR code comes from the 24G receipt, so changes in this box are not
        ' stored.
        If CHKBookEntry.Checked = True Then Exit Sub
        ' When the bank combo is not yet bound, its SelectedValue turns into this row-object text;
        ' it is replaced by a space so it is never stored.
        If Me.txtDtBankCode.Text = "System.Data.DataRowView" Then
            Me.txtDtBankCode.Text = " "
        End If
        ' The "BSR Code" placeholder is stored as an empty code.
        ObjChallanRevised.BSRCode = IIf(Me.txtDtBankCode.Text = "BSR Code", "", Me.txtDtBankCode.Text)


    End Sub


    Private Sub txtDtSurcharge_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtSurcharge.TextChanged
        If Not FlagPause Then
            ObjChallanRevised.Surcharge = Val(Me.txtDtSurcharge.Text)
        End If
        AddTotal()
    End Sub

    Private Sub txtDtEducationCess_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtEducationCess.TextChanged
        If Not FlagPause Then
            ObjChallanRevised.EducationCess = Val(Me.txtDtEducationCess.Text)
        End If
        ' The box holds cess and SHEC together, so SHEC is zeroed to keep their sum equal to the
        ' box.
        If Not FlagPause Then : ObjChallanRevised.SHEC = 0 : End If
        AddTotal()
    End Sub

    Private Sub txtDtInterest_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtInterest.TextChanged
        If Not FlagPause Then
            ObjChallanRevised.Interest = Val(Me.txtDtInterest.Text)
        End If
        AddTotal()
        ' Interest R mirrors the interest box, so its own handler stores the same value as
        ' InterestR.
        Me.txtInterestR.Text = Me.txtDtInterest.Text
    End Sub

    Private Sub txtDTfees_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDTfees.TextChanged
        If Not FlagPause Then
            ' The fee box feeds both Penalty and FeesDeposit.
            ObjChallanRevised.Penalty = Val(Me.txtDTfees.Text)
            ObjChallanRevised.FeesDeposit = Val(Me.txtDTfees.Text)
        End If
        AddTotal()
    End Sub

    Private Sub txtDtOthers_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtOthers.TextChanged
        If Not FlagPause Then
            ObjChallanRevised.Others = Val(Me.txtDtOthers.Text)
        End If
        AddTotal()
        ' Others R mirrors the others box in the same way as interest.
        Me.txtOthersR.Text = Me.txtDtOthers.Text
    End Sub

    Private Sub txtInterestR_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtInterestR.TextChanged
        If Not FlagPause Then
            ObjChallanRevised.InterestR = Val(Me.txtInterestR.Text)
        End If
    End Sub

    Private Sub txtOthersR_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOthersR.TextChanged
        If Not FlagPause Then ObjChallanRevised.OthersR = Val(Me.txtOthersR.Text)
    End Sub

    Private Sub txtDtDateDeposit_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtDateDeposit.TextChanged

        Try

            ' Text that cannot be parsed is ignored, and the challan keeps its previous date; this
            ' handler is not blocked by FlagPause.
            ObjChallanRevised.DateDeposit = CDate(Me.txtDtDateDeposit.Text)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDtChallanNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtChallanNo.TextChanged
        If Not FlagPause Then
            ' The "Challan No." placeholder is stored as an empty number.
            ObjChallanRevised.ChallanNo = IIf(Me.txtDtChallanNo.Text = "Challan No.", "", Me.txtDtChallanNo.Text)
        End If
    End Sub
    Private Sub txt24G_TextChanged(sender As Object, e As System.EventArgs) Handles txt24G.TextChanged
        If Not FlagPause Then
            ' The placeholder "Recipient No. 24G" is stored as empty.
            ObjChallanRevised.Recpt24G = IIf(Me.txt24G.Text = "Recipient No. 24G", "", Me.txt24G.Text)
        End If
    End Sub
    Private Sub txtDDOSeq_TextChanged(sender As Object, e As System.EventArgs) Handles txtDDOSeq.TextChanged
        If Not FlagPause Then
            ' The placeholder "DDO No." is stored as empty.
            ObjChallanRevised.DDoSeq = IIf(Me.txtDDOSeq.Text = "DDO No.", "", Me.txtDDOSeq.Text)
        End If
    End Sub

    Private Sub txtDtDateDeposit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtDateDeposit.KeyDown
        ' Blocks pasting into the date box, so only keys accepted in KeyPress can change it.
        If e.Control = True And e.KeyCode = Keys.V Or e.Shift = True And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If


        ' Enter moves from the date to the minor head combo, the end of the bank and challan
        ' chain.
        If e.KeyCode = Keys.Enter Then Me.cboMinorHead.Focus()
    End Sub

    Private Sub txtDtDateDeposit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtDateDeposit.KeyPress
        Dim c As Integer

        ' This box uses integeron instead of integeronly; any key for which it returns 0 is
        ' swallowed.
        c = integeron(Asc(e.KeyChar))

        If c = 0 Then
            e.KeyChar = Chr(0)

        End If
    End Sub

    Private Sub txtDtTotalAmount_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDtTotalAmount.TextChanged
        If Not FlagPause Then
            ' Both TaxActuallyDeposited and TotalAmount track the total box.
            ObjChallanRevised.TaxActuallyDeposited = Val(Me.txtDtTotalAmount.Text)
        End If
        'Validating was not able to read text immediately and sometimes it was reading previous text hence code is added here
        If Not FlagPause Then
            ObjChallanRevised.TotalAmount = Val(Me.txtDtTotalAmount.Text)
        End If
    End Sub

    Private Sub txtDtChallanNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDtChallanNo.KeyDown
        ' Enter moves from the challan number to the deposit date.
        If e.KeyCode = Keys.Enter Then Me.txtDtDateDeposit.Focus()
    End Sub

    Private Sub txtDtChallanNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtChallanNo.KeyPress
        Dim c As Integer

        ' Challan numbers take only keys that integeronly accepts.
        c = integeronly(Asc(e.KeyChar))

        If c = 0 Then
            e.KeyChar = Chr(0)

        End If
    End Sub

    Private Sub cmbTaxDepositMonthValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTaxDepositMonthValue.SelectedIndexChanged
        ' Blanking comes before the reload, so the amounts from the previous month never stay
        ' beside the new month's transactions.
        BlankControlvalue() : Loaddetail()
        If gCurrentQuarter = 1 Then
            ' ChallanMonth is the quarter's base plus the index: quarter 3 with index 2 ("Dec")
            ' gives 9, the same mapping GetChallanMonth uses.
            ObjChallanRevised.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 1
        ElseIf gCurrentQuarter = 2 Then
            ObjChallanRevised.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 4
        ElseIf gCurrentQuarter = 3 Then
            ObjChallanRevised.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 7
        ElseIf gCurrentQuarter = 4 Then
            ObjChallanRevised.ChallanMonth = cmbTaxDepositMonthValue.SelectedIndex + 10
        End If
    End Sub

    Private Sub BtnAddBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddBank.Click

        ' The bank dialog sets the global BSRID when a bank is added.
        FrmEnterBankDetails.ShowDialog()
        If Not IsNothing(BSRID) Then
            ' Rebinds the combos so the new bank appears, then selects it by its BSR code.
            addbankname()
            Me.cmbDtBankName.SelectedValue = BSRID
            ' The shared row order lets the account and address combos take the same index as the
            ' bank name.
            Me.CboAccountNO.SelectedIndex = Me.cmbDtBankName.SelectedIndex
            Me.ComboBoxBnkAdd.SelectedIndex = Me.cmbDtBankName.SelectedIndex

        End If

    End Sub


    Private Sub TlChallanVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlChallanVerify.Click
        ' Verification needs a network connection and stops silently without one.
        If Not IsConnectionAvailable() Then
            Exit Sub
        End If
        ' Book-entry challans have no bank challan to verify, so nothing happens for them.
        If CHKBookEntry.Checked Then
        Else
            If Trim(txtDtDateDeposit.Text).Length = 0 OrElse Not IsDate(txtDtDateDeposit.Text) Then
                ShowMessage("Please enter the Date of deposit", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            Dim frmvrfynsdl As New FrmVerifyNsdl
            ' The number passes through Val and CInt, which drops leading zeros: "00123" becomes
            ' "123".
            frmvrfynsdl.ChallanNo = Convert.ToString(CInt(Val(Trim(txtDtChallanNo.Text))))
            ' Day and year are cut by position from the "dd / MM / yyyy" text: the first two
            ' characters and the last four.
            frmvrfynsdl.ChallanDateDd = Convert.ToString(Strings.Left(txtDtDateDeposit.Text, 2))
            ' The month comes from the parsed date and is padded to two digits, so March becomes
            ' "03".
            frmvrfynsdl.ChallanDateMm = IIf(Convert.ToString(Month(CDate(txtDtDateDeposit.Text))).Length < 2, "0" & Convert.ToString(Month(CDate(txtDtDateDeposit.Text))), Convert.ToString(Month(CDate(txtDtDateDeposit.Text))))
            frmvrfynsdl.ChallanDateYy = Convert.ToString(Strings.Right(txtDtDateDeposit.Text, 4))
            frmvrfynsdl.TanNo = Trim(gCurrentTaNNo)
            frmvrfynsdl.BsrCode = Trim(txtDtBankCode.Text)
            ' The amount sent is the numeric total, so a placeholder or empty total becomes 0.
            frmvrfynsdl.ChallanAmount = Convert.ToString(Val(txtDtTotalAmount.Text))
            frmvrfynsdl.ShowDialog()
            frmvrfynsdl.Dispose()
        End If

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        ' Tells the late-fee calculator which form opened it.
        FrmIntCalLateFee24.sfrmObj = "FrmTaxDepositTrial2013Revised"

        ' Any due dates already set are passed as dd/MM/yyyy, and whatever the calculator leaves
        ' in them is read back after it closes.
        If duedtOfPymt <> "" Then FrmIntCalLateFee24.dtduedtOfPymt = Format(CDate(duedtOfPymt), "dd/MM/yyyy")
        If duedtOfDedu <> "" Then FrmIntCalLateFee24.dtduedtOfDedu = Format(CDate(duedtOfDedu), "dd/MM/yyyy")
        ' The tax base here is income tax plus cess plus surcharge.
        FrmIntCalLateFee24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text)
        FrmIntCalLateFee24.ShowDialog(Me)
        duedtOfPymt = FrmIntCalLateFee24.dtduedtOfPymt
        duedtOfDedu = FrmIntCalLateFee24.dtduedtOfDedu


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A 27EQ return uses the TCS interest calculator; every other form code uses the TDS one.
        ' Both exchange the same four dates.
        If gCurrentFormCode = "27EQ" Then
            FrmIntCalTCS24.sfrmObj = "FrmTaxDepositTrial2013Revised"
            If duedtOfPymt <> "" Then FrmIntCalTCS24.dtduedtOfPymt = Format(CDate(duedtOfPymt), "dd/MM/yyyy")
            If duedtOfDedu <> "" Then FrmIntCalTCS24.dtduedtOfDedu = Format(CDate(duedtOfDedu), "dd/MM/yyyy")
            If duedtOfDepo <> "" Then FrmIntCalTCS24.dtduedtOfDepo = Format(CDate(duedtOfDepo), "dd/MM/yyyy")
            If actdtOfDepo <> "" Then FrmIntCalTCS24.dtactdtOfDepo = Format(CDate(actdtOfDepo), "dd/MM/yyyy")
            ' The interest base is income tax plus cess, without surcharge.
            FrmIntCalTCS24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text)
            ' The calculator receives ChallanMonth, counted from the quarter list as set by the
            ' month handler.
            FrmIntCalTCS24.sMoth = ObjChallanRevised.ChallanMonth
            FrmIntCalTCS24.ShowDialog(Me)
            duedtOfPymt = FrmIntCalTCS24.dtduedtOfPymt
            duedtOfDedu = FrmIntCalTCS24.dtduedtOfDedu
            duedtOfDepo = FrmIntCalTCS24.dtduedtOfDepo
            actdtOfDepo = FrmIntCalTCS24.dtactdtOfDepo
        Else
            FrmIntCalTDS24.sfrmObj = "FrmTaxDepositTrial2013Revised"
            If duedtOfPymt <> "" Then FrmIntCalTDS24.dtduedtOfPymt = Format(CDate(duedtOfPymt), "dd/MM/yyyy")
            If duedtOfDedu <> "" Then FrmIntCalTDS24.dtduedtOfDedu = Format(CDate(duedtOfDedu), "dd/MM/yyyy")
            If duedtOfDepo <> "" Then FrmIntCalTDS24.dtduedtOfDepo = Format(CDate(duedtOfDepo), "dd/MM/yyyy")
            If actdtOfDepo <> "" Then FrmIntCalTDS24.dtactdtOfDepo = Format(CDate(actdtOfDepo), "dd/MM/yyyy")
            FrmIntCalTDS24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text)
            FrmIntCalTDS24.sMoth = ObjChallanRevised.ChallanMonth
            FrmIntCalTDS24.ShowDialog(Me)
            duedtOfPymt = FrmIntCalTDS24.dtduedtOfPymt
            duedtOfDedu = FrmIntCalTDS24.dtduedtOfDedu
            duedtOfDepo = FrmIntCalTDS24.dtduedtOfDepo
            actdtOfDepo = FrmIntCalTDS24.dtactdtOfDepo
        End If
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cancelling every opening keeps users from customizing the command bar.
        e.Cancel = True
    End Sub
End Class
