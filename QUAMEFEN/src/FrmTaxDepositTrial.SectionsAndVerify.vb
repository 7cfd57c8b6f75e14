' Keeps the tax-deposit form's section list in line with the current form code, financial year and
' quarter, verifies a challan online through a captcha step, and opens the TDS or TCS interest
' calculator. Section2012ADDDelet and the Shown handler both edit CboSection using the shared
' formcode and gCurrentFinyear values. The verify handler gets a captcha path, shows the captcha
' dialog, then fills and shows the verify form. The four public due-date strings carry dates into
' the interest dialog and back out again. Option Compare Text makes every = string comparison in
' this file ignore case.
Option Compare Text
Imports Microsoft.VisualBasic
Imports Telerik.WinControls.UI
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports DataAccessLayer
Imports GenricClass
Imports QUAMEFEN.modCommon
Imports System.ComponentModel

Partial Public Class FrmTaxDepositTrial
  Inherits Telerik.WinControls.UI.RadForm

  ''' <summary>
  ''' Four ErrorProvider slots, indexes 0 to 3.
  ''' </summary>
  Dim errprov(3) As ErrorProvider
  ''' <summary>
  ''' These initializers read the settings and globals once, when the form is built, so later
  ''' changes to the current org, year or form code do not reach an open instance.
  ''' </summary>
  Dim a_orgcode As String = My.Settings.gCurrentOrgID
  Dim finyear As Integer = gCurrentFinyear
  ''' <summary>
  ''' Its ChallanMonth is what Button4_Click passes to the interest dialogs as the month.
  ''' </summary>
  Dim challanobject As New ClsDLChallan(My.Settings.gCurrentOrgID, finyear, 1, False)
  Dim formcode As String = gCurrentFormCode
  Dim sec As New Section
  Dim EmployeerType As String = ""
  Dim BookEntryFromOrg As Boolean = False
  Dim ConMenu As New ContextMenu
  Dim FlagPause As Boolean = False
  Dim cr As New CrystalDecisions.CrystalReports.Engine.ReportDocument
  Dim SaveDone As Boolean = False
  'For TDS Return
  Public duedtOfPymt As String = ""
  ''' <summary>
  ''' Each of these holds a date as text, and an empty string means not set; Button4_Click sends
  ''' each non-empty value to the interest dialog as dd/MM/yyyy and stores whatever the dialog
  ''' leaves afterwards.
  ''' </summary>
  Public duedtOfDedu As String = ""
  Public duedtOfDepo As String = ""
  Public actdtOfDepo As String = ""
  Public duedtOfFilReturn As String = ""
  Public actdtOfFilReturn As String = ""
#Region "Forms Auto generated Code -Required by Windows Form Designer "


  Public Sub New()
    MyBase.New()
    InitializeComponent()

    ' Adding WS_EX_COMPOSITED makes the window paint its children double-buffered, which cuts
    ' flicker; reading Me.Handle here forces the window handle to be created.
    Dim styleEx As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)

    styleEx = styleEx Or NativeWinAPI.WS_EX_COMPOSITED

    NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, styleEx)
    AddHandler Me.RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
  End Sub
  ''' <summary>
  ''' Setting Cancel stops the command bar's customize menu from ever opening.
  ''' </summary>
  Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As System.Object, ByVal e As CancelEventArgs)
    e.Cancel = True
  End Sub

#End Region
  ''' <summary>
  ''' Removes sections that do not apply to the current form code and year, or moves the selection
  ''' off them. After any reset to index 0, a selected value of "2AA" is moved to index 1 so that
  ''' section is never the default. Example: a 24Q return for 2012 with "92C (Payments made to Union
  ''' Govt. employees)" in the list loses that item, and the first remaining section is selected.
  ''' </summary>
  Private Sub Section2012ADDDelet()
    Dim frmyr As String = formcode.Trim.ToUpper
    If frmyr = "24Q".ToUpper Then
      Dim curFinYear As Integer = gCurrentFinyear
      If curFinYear < 2013 Then
        ' FindStringExact returns -1 when no item has exactly this text, so removal only happens
        ' when the item is present.
        If Not CboSection.FindStringExact("92C (Payments made to Union Govt. employees)") < 0 Then
          CboSection.Items.Remove(CboSection.FindItemExact("92C (Payments made to Union Govt. employees)", False))
          CboSection.SelectedIndex = 0
          'Fixed AA Section When it selected by default 
          If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
            CboSection.SelectedIndex += 1
          End If
        End If
      End If
    ElseIf frmyr = "26Q".ToUpper Then
      Dim gcurrentFinYearHelp As Integer = gCurrentFinyear
      If (gcurrentFinYearHelp >= 2012) Then ' Added for Finyear based Implementation
        ' Only the first six characters of the shown text are compared, so any item whose text
        ' begins "194LAA" matches, whatever its description says.
        If Mid(CboSection.Text, 1, 6).Trim.ToUpper = "194LAA".ToUpper Then
          CboSection.SelectedIndex = 0
          'Fixed AA Section When it selected by default 
          If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
            CboSection.SelectedIndex += 1
          End If
        End If
        'Added For 26Q-Q3 FY-(2012-2013) Changes
        If gCurrentFinyear >= 2013 Then
          If Mid(CboSection.Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
            ' The month check depends on the month combo text being exactly "April 2013" or "May
            ' 2013" (any case); any other wording lets 194IA stay selected.
            If cmbTaxDepositMonthValue.Text.Trim.ToUpper = "APRIL 2013" Or cmbTaxDepositMonthValue.Text.Trim.ToUpper = "MAY 2013" Then
              ShowMessage("Section 194IA is applicable from 01-June-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
              CboSection.SelectedIndex = 0
              'Fixed AA Section When it selected by default 
              If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
                CboSection.SelectedIndex += 1
              End If
            End If
          End If
        Else
          'Added For 26Q-Q4 FY-(2012-2013) Changes
          If Mid(CboSection.Text, 1, 5).Trim.ToUpper = "194IA".ToUpper Then
            ' For 2012 (below 2013 but at least 2012), 194IA is moved off silently with no
            ' message.
            CboSection.SelectedIndex = 0
            'Fixed AA Section When it selected by default 
            If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
              CboSection.SelectedIndex += 1
            End If
          End If
        End If
        '<!--Added For 26Q-Q3 FY-(2012-2013) Changes-->
      Else
        If Mid(CboSection.Text, 1, 6).Trim.ToUpper = "194LAA".ToUpper Then
          CboSection.SelectedIndex = 0
          'Fixed AA Section When it selected by default 
          If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
            CboSection.SelectedIndex += 1
          End If
        End If
      End If
    ElseIf frmyr = "27Q".ToUpper Then
      Dim gcurrentFinYearHelp As Integer = gCurrentFinyear
      If gcurrentFinYearHelp >= 2012 Then
        ' 194LC is removed only for quarter 1 or lower of 2012; later quarters keep it.
        If gCurrentQuarter <= 1 And (gCurrentFinyear = 2012) Then
          If Not CboSection.FindStringExact("194LC (Income by way of interest from Indian company engaged in certain business)") < 0 Then
            CboSection.Items.Remove(CboSection.FindItemExact("194LC (Income by way of interest from Indian company engaged in certain business)", False))
            CboSection.SelectedIndex = 0
            'Fixed AA Section When it selected by default 
            If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
              CboSection.SelectedIndex += 1
            End If
          End If
        End If
        'Added For 27Q-Q4 FY-(2012-2013) Changes
        If gCurrentFinyear >= 2013 Then
          If Mid(CboSection.Text, 1, 5).Trim.ToUpper = "194LD".ToUpper Then
            If cmbTaxDepositMonthValue.Text.Trim.ToUpper = "APRIL 2013" Or cmbTaxDepositMonthValue.Text.Trim.ToUpper = "MAY 2013" Then
              ShowMessage("Section 194LD is applicable from 01-June-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
              CboSection.SelectedIndex = 0
              'Fixed AA Section When it selected by default 
              If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
                CboSection.SelectedIndex += 1
              End If
            End If
          End If
        Else
          If Mid(CboSection.Text, 1, 5).Trim.ToUpper = "194LD".ToUpper Then
            ' Only this branch wraps the reselection in BeginUpdate/EndUpdate, so the list
            ' repaints once rather than after each index change.
            CboSection.BeginUpdate()
            CboSection.SelectedIndex = 0
            'Fixed AA Section When it selected by default 
            If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
              CboSection.SelectedIndex += 1
            End If
            CboSection.EndUpdate()
          End If
        End If
        '<!--Added For 27Q-Q4 FY-(2012-2013) Changes -->
      Else
        'Added For 27Q-Q3-2011  
        If gCurrentFinyear < 2011 Then
          'Added for 27Q- Q2 and Q3 as these section were introduce in Q4 FY-2011
          If Not CboSection.FindStringExact("194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)") < 0 Then
            ' The item is removed only if its text matches this string exactly, including the
            ' repeated "194LB (" and the double space.
            CboSection.Items.Remove(CboSection.FindItemExact("194LB (194LB (Interest payable to non-resident by an  infrastructure debt bond)", False))
            CboSection.SelectedIndex = 0
            'Fixed AA Section When it selected by default 
            If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
              CboSection.SelectedIndex += 1
            End If
          End If
          If Not CboSection.FindStringExact("194LC (Income by way of interest from Indian company engaged in certain business)") < 0 Then
            CboSection.Items.Remove(CboSection.FindItemExact("194LC (Income by way of interest from Indian company engaged in certain business)", False))
            CboSection.SelectedIndex = 0
            'Fixed AA Section When it selected by default 
            If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
              CboSection.SelectedIndex += 1
            End If
          End If
        Else
          'Adding partly to handle Q4 and there should not be 194LB FY-2011
          If Not CboSection.FindStringExact("194LC (Income by way of interest from Indian company engaged in certain business)") < 0 Then
            ' For 2011 only 194LC is removed, and 194LB stays in the list.
            CboSection.Items.Remove(CboSection.FindItemExact("194LC (Income by way of interest from Indian company engaged in certain business)", False))
            CboSection.SelectedIndex = 0
            'Fixed AA Section When it selected by default 
            If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
              CboSection.SelectedIndex += 1
            End If
          End If
        End If
      End If
    ElseIf frmyr = "27EQ".ToUpper Then
      Dim gcurrentFinYearHelp As Integer = gCurrentFinyear
      If gcurrentFinYearHelp >= 2012 Then ' Added for Finyear based Implementation
        If gCurrentQuarter <= 1 And (gCurrentFinyear = 2012) Then
          ' For 27EQ, collection codes J and K are removed for quarter 1 or lower of 2012 and for
          ' any year before 2012; unlike the other branches, there is no "2AA" step here.
          If Not CboSection.FindStringExact("J -Minerals, being coal or lignite or iron ore") < 0 Then
            CboSection.Items.Remove(CboSection.FindItemExact("J -Minerals, being coal or lignite or iron ore", False))
            CboSection.SelectedIndex = 0
          End If
          If Not CboSection.FindStringExact("K -Sales of jewelry") < 0 Then
            CboSection.Items.Remove(CboSection.FindItemExact("K -Sales of jewelry", False))
            CboSection.SelectedIndex = 0
          End If
        End If
      Else
        If Not CboSection.FindStringExact("J -Minerals, being coal or lignite or iron ore") < 0 Then
          CboSection.Items.Remove(CboSection.FindItemExact("J -Minerals, being coal or lignite or iron ore", False))
          CboSection.SelectedIndex = 0
        End If
        If Not CboSection.FindStringExact("K -Sales of jewelry") < 0 Then
          CboSection.Items.Remove(CboSection.FindItemExact("K -Sales of jewelry", False))
          CboSection.SelectedIndex = 0
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Stops quietly when there is no connection or the entry is a book entry, and asks for the
  ''' deposit date when it is blank or not a valid date. The two forms created below are disposed on
  ''' every path after creation.
  ''' </summary>
  Private Sub TlChallanVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlChallanVerify.Click
    If Not IsConnectionAvailable() Then Exit Sub
    If CHKBookEntry.Checked = True Then Exit Sub
    If Trim(txtDtDateDeposit.Text).Length = 0 OrElse Not IsDate(txtDtDateDeposit.Text) Then
      ShowMessage("Please enter the Date of deposit", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
      Exit Sub
    End If
    Dim captchaname As String = ""

    ' Deleting the folder recursively and creating it again gives each verification an empty
    ' ChTemp folder.
    If IO.Directory.Exists(Application.StartupPath & "\ChTemp") Then
      IO.Directory.Delete(Application.StartupPath & "\ChTemp", True)
      IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
    Else
      IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
    End If


    Dim frmobj As New FrmVerifyNsdl
    Dim newgetcap As New frmGetCaptcha(Me.Name, "", "", 0)
    newgetcap.PnlCaptcha.Visible = True
    newgetcap.captchacodepath = frmobj.GetCaptcha()

    ' A returned path of "4.0" is treated as an outdated framework or browser, and an empty path
    ' as a timeout; both end the flow before the captcha is shown.
    If System.Convert.ToString(newgetcap.captchacodepath) = "4.0" Then
      ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
      newgetcap.Dispose()
      frmobj.Dispose()
      Exit Sub
    ElseIf String.IsNullOrEmpty(newgetcap.captchacodepath) Then
      ShowMessage("The operation has timed out, Please try again after sometime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
      newgetcap.Dispose()
      frmobj.Dispose()

      Exit Sub

    End If


    ''Verify Challan process
    newgetcap.ShowDialog(Me)
    ' The captcha text is read through the frmGetCaptcha type name, not through newgetcap, so it
    ' comes from wherever that form stores it. An empty value means the user gave no captcha, and
    ' verification stops.
    captchaname = frmGetCaptcha.captchacode
    If String.IsNullOrEmpty(captchaname) Then
      newgetcap.Dispose()
      frmobj.Dispose()
      Exit Sub
    End If

    ' Val then CInt turns the challan number text into a plain integer string, so "00123" becomes
    ' "123".
    frmobj.ChallanNo = System.Convert.ToString(CInt(Val(txtDtChallanNo.Text)))
    ' The day and year are the first two and last four characters of the text, so the text must be
    ' laid out as dd/MM/yyyy. The month comes from CDate under the current culture and is padded
    ' to two digits, for example 3 becomes "03".
    frmobj.ChallanDateDd = System.Convert.ToString(Microsoft.VisualBasic.Left(txtDtDateDeposit.Text, 2))
    frmobj.ChallanDateMm = CStr(IIf(System.Convert.ToString(Month(CDate(txtDtDateDeposit.Text))).Length < 2, "0" + System.Convert.ToString(Month(CDate(txtDtDateDeposit.Text))), System.Convert.ToString(Month(CDate(txtDtDateDeposit.Text)))))

    frmobj.ChallanDateYy = System.Convert.ToString(Microsoft.VisualBasic.Right(txtDtDateDeposit.Text, 4))
    frmobj.TanNo = Trim(gCurrentTaNNo)
    frmobj.BsrCode = Trim(txtDtBankCode.Text)
    ' Val drops trailing zeros and text after the number, so "1500.50" is sent as "1500.5".
    frmobj.ChallanAmount = System.Convert.ToString(Val(txtDtTotalAmount.Text))
    frmobj.CaptchaCode = System.Convert.ToString(captchaname)

    ' The verify form is shown modally, and both forms are disposed only after it closes.
    frmobj.ShowDialog(Me)
    newgetcap.Dispose()
    frmobj.Dispose()

  End Sub

  ''' <summary>
  ''' For a 24Q return before 2013, removes the 92C item once the form is visible, but only when the
  ''' list has exactly three items. Unlike Section2012ADDDelet, it does not reset the selection to
  ''' index 0 before the "2AA" check.
  ''' </summary>
  Private Sub FrmTaxDepositTrial_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    Dim frmyr As String = formcode.Trim.ToUpper
    If frmyr = "24Q".ToUpper Then
      Dim curFinYear As Integer = gCurrentFinyear
      If curFinYear < 2013 Then
        If Me.CboSection.Items.Count = 3 Then
          CboSection.Items.Remove(CboSection.FindItemExact("92C (Payments made to Union Govt. employees)", False))
          'Fixed AA Section When it selected by default 
          If CboSection.SelectedValue.ToString.ToUpper = "2AA" Then
            CboSection.SelectedIndex += 1
          End If
        End If
      End If
    End If
  End Sub

  Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
    ' 27EQ returns use the TCS interest dialog and every other form code uses the TDS one; both
    ' branches exchange the same four dates.
    If gCurrentFormCode = "27EQ" Then
      FrmIntCalTCS24.sfrmObj = "FrmTaxDepositTrial"
      If duedtOfPymt <> "" Then
        ' CDate parses the stored text under the current culture before it is re-formatted as
        ' dd/MM/yyyy, so text that does not parse as a date raises an error here.
        FrmIntCalTCS24.dtduedtOfPymt = Format((CDate(duedtOfPymt)), "dd/MM/yyyy")
      End If

      If duedtOfDedu <> "" Then
        FrmIntCalTCS24.dtduedtOfDedu = Format((CDate(duedtOfDedu)), "dd/MM/yyyy")
      End If

      If duedtOfDepo <> "" Then
        FrmIntCalTCS24.dtduedtOfDepo = Format((CDate(duedtOfDepo)), "dd/MM/yyyy")
      End If

      If actdtOfDepo <> "" Then
        FrmIntCalTCS24.dtactdtOfDepo = Format((CDate(actdtOfDepo)), "dd/MM/yyyy")
      End If

      Dim Total As Double = 0
      ' The tax amount is income tax plus education cess plus surcharge, with blank boxes counting
      ' as zero; for example 1000, 30 and blank give 1030.
      Total = Total + (Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text))
      FrmIntCalTCS24.txtTaxAmt.Text = Total
      FrmIntCalTCS24.sMoth = challanobject.ChallanMonth
      FrmIntCalTCS24.ShowDialog(Me)

      ' The values are copied back unconditionally, so if the dialog cleared a date it is cleared
      ' here too, and the next opening starts from these values.
      duedtOfPymt = FrmIntCalTCS24.dtduedtOfPymt
      duedtOfDedu = FrmIntCalTCS24.dtduedtOfDedu
      duedtOfDepo = FrmIntCalTCS24.dtduedtOfDepo
      actdtOfDepo = FrmIntCalTCS24.dtactdtOfDepo
    Else
      FrmIntCalTDS24.sfrmObj = "FrmTaxDepositTrial"
      If duedtOfPymt <> "" Then
        FrmIntCalTDS24.dtduedtOfPymt = Format((CDate(duedtOfPymt)), "dd/MM/yyyy")
      End If

      If duedtOfDedu <> "" Then
        FrmIntCalTDS24.dtduedtOfDedu = Format((CDate(duedtOfDedu)), "dd/MM/yyyy")
      End If

      If duedtOfDepo <> "" Then
        FrmIntCalTDS24.dtduedtOfDepo = Format((CDate(duedtOfDepo)), "dd/MM/yyyy")
      End If

      If actdtOfDepo <> "" Then
        FrmIntCalTDS24.dtactdtOfDepo = Format((CDate(actdtOfDepo)), "dd/MM/yyyy")
      End If

      Dim Total As Double = 0
      Total = Total + (Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text))
      ' The same sum is passed as in the TCS branch, so both dialogs start from identical tax
      ' amounts.
      FrmIntCalTDS24.txtTaxAmt.Text = Total
      'Pass the challanMonth
      FrmIntCalTDS24.sMoth = challanobject.ChallanMonth
      FrmIntCalTDS24.ShowDialog(Me)

      ' Storing the dialog's dates lets a later click reopen the dialog with the dates the user
      ' last entered.
      duedtOfPymt = FrmIntCalTDS24.dtduedtOfPymt
      duedtOfDedu = FrmIntCalTDS24.dtduedtOfDedu
      duedtOfDepo = FrmIntCalTDS24.dtduedtOfDepo
      actdtOfDepo = FrmIntCalTDS24.dtactdtOfDepo

    End If

  End Sub
End Class
