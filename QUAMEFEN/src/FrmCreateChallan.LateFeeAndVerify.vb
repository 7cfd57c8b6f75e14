' Keeps the challan form's tax-section list consistent with the form code and financial year,
' handles the fee-deposit box, and opens the online challan check and the late-fee calculator.
' Fields set when the form is created, chiefly formcode, finyear and challanobject, are read by
' every handler below. Sections are checked in two places: Section2012ADDDelet removes or resets
' items in the list it is given, and CboSection_SelectedIndexChanging blocks later picks before
' they take effect. Fee edits go from txtFeeDep into challanobject unless FlagPause is set, and
' the total is then recomputed. Due dates pass to and from the calculator form as strings.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Convert
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class FrmCreateChallan
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Clears sections that the current form code and year do not allow. For 26Q it only resets the
    ''' current choice to item 0. For 27Q and 27EQ it also removes the item from the list, so the
    ''' item stays gone until the list is rebuilt.
    ''' </summary>
    Private Sub Section2012ADDDelet()
        ' Under Option Compare Text, string tests in Select Case and "=" ignore case, so the
        ' ToUpper calls do not change which branch matches.
        Select Case formcode.Trim.ToUpper
            Case "26Q".ToUpper
                ' For 26Q in year 2012, both 194LAA and 194IA are reset. Before 2012 the Case Else
                ' resets either of them. From 2013 onward, 194LAA is always reset and 194IA
                ' depends on the deposit month.
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        ' Only the first six characters of the shown text are compared, so an
                        ' entry such as "194LAA (description)" matches on its code alone.
                        If Mid(CboSection.Text, 1, 6).Trim.ToUpper = "194LAA".ToUpper Then
                            CboSection.SelectedIndex = 0
                        End If
                        If gCurrentFinyear >= 2013 Then
                            If Mid(CboSection.Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
                                ' From 2013, 194IA is kept unless the deposit month is April or
                                ' May 2013, before the section applied. Those two months show the
                                ' message and reset the choice.
                                If cmbTaxDepositMonthValue.Text.Trim.ToUpper <> "APRIL 2013" And cmbTaxDepositMonthValue.Text.Trim.ToUpper <> "MAY 2013" Then

                                Else
                                    ShowMessage("Section 194IA is applicable from 01-June-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    CboSection.SelectedIndex = 0
                                End If
                            End If
                        Else
                            If Mid(CboSection.Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
                                CboSection.SelectedIndex = 0
                            End If
                        End If
                    Case Else
                        If Mid(CboSection.Text, 1, 6).Trim.ToUpper = "194LAA".ToUpper Or _
                            Mid(CboSection.Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
                            CboSection.SelectedIndex = 0
                        End If
                End Select
            Case "27Q".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        ' For 27Q from 2012 on, 194LC is removed only in quarter 1 or lower of
                        ' 2012. In later years it stays. Year 2011 falls to the Case Else below
                        ' and always loses 194LC.
                        If gCurrentQuarter <= 1 And gCurrentFinyear = 2012 Then
                            ' FindStringExact and FindItemExact match the whole item text, so
                            ' these literals must equal the loaded item text exactly, including
                            ' spacing and brackets, or nothing is removed.
                            If CboSection.FindStringExact("194LC (Income by way of interest from Indian company engaged in certain business)") >= 0 Then
                                CboSection.Items.Remove(CboSection.FindItemExact("194LC (Income by way of interest from Indian company engaged in certain business)", False))
                                CboSection.SelectedIndex = 0
                            End If
                        End If
                    ' For years before 2011, both the 194LB and 194LC entries are removed.
                    Case Is < 2011
                        If CboSection.FindStringExact("194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)") >= 0 Then
                            CboSection.Items.Remove(CboSection.FindItemExact("194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)", False))
                            CboSection.SelectedIndex = 0
                        End If
                        If CboSection.FindStringExact("194LC (Income by way of interest from Indian company engaged in certain business)") >= 0 Then
                            CboSection.Items.Remove(CboSection.FindItemExact("194LC (Income by way of interest from Indian company engaged in certain business)", False))
                            CboSection.SelectedIndex = 0
                        End If
                    Case Else
                        If CboSection.FindStringExact("194LC (Income by way of interest from Indian company engaged in certain business)") >= 0 Then
                            CboSection.Items.Remove(CboSection.FindItemExact("194LC (Income by way of interest from Indian company engaged in certain business)", False))
                            CboSection.SelectedIndex = 0
                        End If
                End Select
            Case "27EQ".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        ' For 27EQ, the J and K collection codes are removed in years before 2012
                        ' and in quarter 1 or lower of 2012. From quarter 2 of 2012 on they stay.
                        If gCurrentQuarter <= 1 And gCurrentFinyear = 2012 Then
                            If CboSection.FindStringExact("J -Minerals, being coal or lignite or iron ore") >= 0 Then
                                CboSection.Items.Remove(CboSection.FindItemExact("J -Minerals, being coal or lignite or iron ore", False))
                                CboSection.SelectedIndex = 0
                            End If
                            If CboSection.FindStringExact("K -Sales of jewelry") >= 0 Then
                                CboSection.Items.Remove(CboSection.FindItemExact("K -Sales of jewelry", False))
                                CboSection.SelectedIndex = 0
                            End If
                        End If
                    Case Else
                        If CboSection.FindStringExact("J -Minerals, being coal or lignite or iron ore") >= 0 Then
                            CboSection.Items.Remove(CboSection.FindItemExact("J -Minerals, being coal or lignite or iron ore", False))
                            CboSection.SelectedIndex = 0
                        End If
                        If CboSection.FindStringExact("K -Sales of jewelry") >= 0 Then
                            CboSection.Items.Remove(CboSection.FindItemExact("K -Sales of jewelry", False))
                            CboSection.SelectedIndex = 0
                        End If
                End Select
        End Select
    End Sub
    Private Sub txtFeeDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFeeDep.KeyDown
        ' Marks Ctrl+V and Shift+Insert as handled so these paste keys are blocked. Text can then
        ' only arrive keystroke by keystroke, and each keystroke passes through the KeyPress
        ' check.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
        ' Enter moves on to the penalty box, so data entry can continue without the mouse.
        If e.KeyCode = Keys.Enter Then
            txtPenalty.Focus()
        End If
    End Sub
    Private Sub txtFeeDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFeeDep.KeyPress
        ' Every typed character goes to the shared DecimalValid routine along with the box, and
        ' that routine decides whether the character is accepted.
        DecimalValid(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub
    Private Sub txtFeeDep_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFeeDep.LostFocus
        ' Val keeps the leading numeric part and the result goes back into the text. For example
        ' "12.50" becomes "12.5", "12abc" becomes "12", and an empty box becomes "0".
        txtFeeDep.Text = Val(txtFeeDep.Text)
    End Sub
    Private Sub txtFeeDep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFeeDep.TextChanged
        ' While FlagPause is True, challanobject is not updated, but the total is still recomputed
        ' below. Penalty is copied together with the fee so both amounts on the object come from
        ' the screen at the same moment.
        If FlagPause = False Then
            challanobject.FeesDeposit = Val(txtFeeDep.Text)
            challanobject.Penalty = Val(txtPenalty.Text)
        End If
        addTotal()
    End Sub
    ' Objective   : Challan Verification
    Private Sub TlChallanVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlChallanVerify.Click
        ' The check runs only with a connection, for a non book-entry challan, and with a deposit
        ' date entered. If any of these fails, the dialog never opens.
        If IsConnectionAvailable() = False Then
            Exit Sub
        End If
        If CHKBookEntry.Checked = True Then
            Exit Sub
        End If
        If Trim(txtDtDateDeposit.Text).Length = 0 Then
            ShowMessage("Please enter the Date of deposit", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim oBjVerifychallan As New FrmVerifyNsdl()
        ' Passing through Val and CInt removes leading zeros and any non-numeric tail. For example
        ' "000123" is sent as "123".
        oBjVerifychallan.ChallanNo = Convert.ToString(CInt(Val(Trim(txtDtChallanNo.Text))))
        ' The day is taken as the first two characters and the year as the last four, so the date
        ' text is expected in a day-first form ending in a four-digit year. For example,
        ' "05/03/2023" gives day "05" and year "2023".
        oBjVerifychallan.ChallanDateDd = Convert.ToString(Strings.Left(txtDtDateDeposit.Text, 2))
        ' The month comes from parsing the date and is padded to two digits. For example, month 3
        ' becomes "03", while month 11 stays "11".
        oBjVerifychallan.ChallanDateMm = IIf(Convert.ToString(Month(CDate(txtDtDateDeposit.Text))).Length < 2, "0" + Convert.ToString(Month(CDate(txtDtDateDeposit.Text))), Convert.ToString(Month(CDate(txtDtDateDeposit.Text))))
        oBjVerifychallan.ChallanDateYy = Convert.ToString(Strings.Right(txtDtDateDeposit.Text, 4))
        oBjVerifychallan.TanNo = Trim(gCurrentTaNNo)
        oBjVerifychallan.BsrCode = Trim(txtDtBankCode.Text)
        ' Val drops trailing zeros, so "1500.00" is sent as "1500".
        oBjVerifychallan.ChallanAmount = Convert.ToString(Val(txtDtTotalAmount.Text))
        ' The dialog is modal, and the form is disposed right after it closes, so each click uses
        ' a new verification form.
        oBjVerifychallan.ShowDialog(Me)
        oBjVerifychallan.Dispose()
    End Sub


    ''' <summary>
    ''' Holds four error providers, at indexes 0 to 3.
    ''' </summary>
    Private errprov(3) As System.Windows.Forms.ErrorProvider
    Private a_orgcode As String = My.Settings.gCurrentOrgID
    ''' <summary>
    ''' Field initializers run in declaration order, so finyear already holds the global year when
    ''' challanobject is built on the next line. Moving that line above this one would pass 0
    ''' instead.
    ''' </summary>
    Private finyear As Integer = gCurrentFinyear
    Private challanobject As New DataAccessLayer.ClsDLChallan(My.Settings.gCurrentOrgID, finyear, 1, True)
    ''' <summary>
    ''' The form code is read once when the form is created. Both section-filtering routines branch
    ''' on it, so changing the global code later has no effect on an open form.
    ''' </summary>
    Public formcode As String = GlobalRevisedFunction.StrCmbFormCode
    Private sec As New GenricClass.Section()
    Private EmployeerType As String = ""
    Private BookEntryFromOrg As Boolean = False
    Private ConMenu As New ContextMenu()
    ''' <summary>
    ''' When True, fee and penalty edits are not written into challanobject.
    ''' </summary>
    Private FlagPause As Boolean = False
    Private cr As New ReportDocument
    Private SaveDone As Boolean = False
    ''' <summary>
    ''' These dates are kept as text, and an empty string means no date is set. The first two are
    ''' sent to and read back from the late-fee calculator.
    ''' </summary>
    Public duedtOfPymt As String = ""
    Public duedtOfDedu As String = ""
    Public duedtOfDepo As String = ""
    Public actdtOfDepo As String = ""
    Public duedtOfFilReturn As String = ""
    Public actdtOfFilReturn As String = ""

    'This call is required by the Windows Form Designer.

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window's extended style so Windows paints the form and its
        ' child controls double-buffered, which reduces flicker on this control-heavy form. This
        ' runs after InitializeComponent, so all controls exist when the style is applied.
        Dim ix = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ix = ix Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, ix)

        ' The handler cancels every opening of the command bar's customize menu, so users cannot
        ' rearrange the toolbar.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Runs before a new section becomes selected. Setting e.Cancel keeps the previous item
    ''' selected. More than one check can match the same item, and each match shows its own message,
    ''' while Cancel stays True once set.
    ''' </summary>
    Private Sub CboSection_SelectedIndexChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CboSection.SelectedIndexChanging
        ' This first test uses the item's Value rather than its text. For years before 2015 it
        ' blocks these three values and exits at once, so the form-code checks below are skipped.
        Select Case CboSection.Items.Item(e.Position).Value.ToString
            Case "LBB", "4BA3", "2AA"
                If gCurrentFinyear < 2015 Then
                    ShowMessage(" Section " & CboSection.Items.Item(e.Position).Text & " effective from 01-Jun-2015  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            Case Else
        End Select

        Select Case formcode.Trim.ToUpper
            Case "26Q".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        If Mid(CboSection.Items.Item(e.Position).Text, 1, 6).Trim.ToUpper = "194LAA".ToUpper Then
                            e.Cancel = True
                        End If
                        If gCurrentFinyear >= 2013 Then
                            If Mid(CboSection.Items.Item(e.Position).Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
                                ' For 194IA from 2013 on, the pick is blocked only when the
                                ' deposit month reads "June" followed by the current year. For
                                ' example, in 2013 that is "June 2013", compared without regard to
                                ' case. Any other month lets 194IA through.
                                If cmbTaxDepositMonthValue.Text.Trim.ToUpper = "JUNE " & gCurrentFinyear Then
                                    ShowMessage("Section 194IA is applicable from 01-June-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    e.Cancel = True
                                End If
                            End If
                        Else
                            If Mid(CboSection.Items.Item(e.Position).Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
                                e.Cancel = True
                            End If
                        End If
                        If Mid(CboSection.Items.Item(e.Position).Text, 1, 5).Trim.ToUpper = "194DA".ToUpper Then

                            ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 5).Trim.ToUpper & " is applicable from 01-Oct-2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                        End If
                        If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(1)".ToUpper Then
                            ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Oct-2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                        End If
                    Case Else
                        If Mid(CboSection.Items.Item(e.Position).Text, 1, 6).Trim.ToUpper = "194LAA".ToUpper Then
                            e.Cancel = True
                        End If
                End Select

                ' The checks after the year branch run for every 26Q year. They compare up to the
                ' first nine characters of the item text, trimmed, against each code.
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194NF".ToUpper Then

                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Apr-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(a)".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Apr-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(b)".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Apr-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If

                If Mid(CboSection.Items.Item(e.Position).Text, 1, 5).Trim.ToUpper = "194DA".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 5).Trim.ToUpper & " is applicable from 01-Oct-2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(1)".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Oct-2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
            Case "27Q".ToUpper
                ' The 27Q checks do not depend on the year. Each matching code shows its
                ' start-date message and blocks the pick.
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(2)".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Oct-2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194NF".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Apr-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(a)".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Apr-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(b)".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Apr-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
                If Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper = "194LBA(c)".ToUpper Then
                    ShowMessage("Section " & Mid(CboSection.Items.Item(e.Position).Text, 1, 9).Trim.ToUpper & " is applicable from 01-Apr-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                End If
            ' 27EQ has no selection-time checks; its list is limited only by Section2012ADDDelet.
            Case "27EQ".ToUpper

        End Select

    End Sub

    Private Sub btnLateFeeCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLateFeeCal.Click
        ' Tells the calculator which form opened it, and both forms share the same default
        ' instance.
        My.Forms.FrmIntCalLateFee24.sfrmObj = "FrmCreateChallan"
        ' A due date is sent only if one is set, and it is reformatted to day/month/year. An empty
        ' value leaves the calculator's own date as it is.
        If duedtOfPymt <> "" Then
            FrmIntCalLateFee24.dtduedtOfPymt = Format(CDate(duedtOfPymt), "dd/MM/yyyy")
        End If
        If duedtOfDedu <> "" Then
            FrmIntCalLateFee24.dtduedtOfDedu = Format(CDate(duedtOfDedu), "dd/MM/yyyy")
        End If
        ' The tax amount is the sum of income tax, cess and surcharge after Val. For example, 1000
        ' + 40 + 100 gives 1140, and blank boxes count as 0.
        My.Forms.FrmIntCalLateFee24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text)
        My.Forms.FrmIntCalLateFee24.ShowDialog(Me)
        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so its date
        ' fields can still be read here. The dates are copied back so the next opening starts from
        ' whatever the calculator last held.
        duedtOfPymt = FrmIntCalLateFee24.dtduedtOfPymt
        duedtOfDedu = FrmIntCalLateFee24.dtduedtOfDedu
    End Sub


End Class
