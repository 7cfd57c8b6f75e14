' Runs the toolbar actions of the tax-deposit challan form: checking a challan online behind a
' captcha, opening the interest and late-fee calculator dialogs, and opening file attachments for
' a saved challan. ObjChallan supplies the challan's ID, month, quarter and form code to these
' actions. The public date strings are the form's shared state: they are sent to a calculator
' dialog before it opens and read back after it closes, so values entered there carry over to the
' next click. The constructor turns on composited painting and hides the command bar's customize
' menu.
Option Compare Text
Option Explicit On


Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DataAccessLayer
Imports GenricClass


Partial Public Class FrmTaxDepositTrial2013
  Inherits Telerik.WinControls.UI.RadForm

#Region "Variable Declaration"

  'Declaration of Error Provider to show for Mandatory values.
  Private Errprov(1) As ErrorProvider
  ''' <summary>
  ''' These copy the globals once, when the form is built, so later changes to the globals do not
  ''' reach this form.
  ''' </summary>
  Dim a_orgcode As String = My.Settings.gCurrentOrgID
  Dim finyear As Integer = gCurrentFinyear
  Dim formcode As String = gCurrentFormCode
  Dim ConMenu As New ContextMenu
  Dim EmployeerType As String = String.Empty
  Dim ObjSec As New Section
  ''' <summary>
  ''' Built for the current organisation and financial year; the button handlers read its ChallanID,
  ''' ChallanMonth, Ch_Qtr and FormCode.
  ''' </summary>
  Dim ObjChallan As New ClsDLChallan(My.Settings.gCurrentOrgID, finyear, 1, False)
  Dim cr As New ReportDocument
  Dim sOrgName As String = String.Empty
  Dim SaveDone As Boolean = False
  Dim FlagPause As Boolean = False
  ''' <summary>
  ''' An empty string means the date is not set. Any other value must parse with CDate, because the
  ''' calculator buttons convert it before passing it on.
  ''' </summary>
  Public duedtOfPymt As String = "" : Public duedtOfDedu As String = ""
  Public duedtOfDepo As String = "" : Public actdtOfDepo As String = ""
  Public duedtOfFilReturn As String = "" : Public actdtOfFilReturn As String = ""
  Dim Cntrl As Boolean = False
#End Region

#Region "Constructor"

  Public Sub New()
    InitializeComponent()

    ' Adds WS_EX_COMPOSITED to the window's extended style, keeping the bits already set, so
    ' Windows paints the form and its child controls as one composited surface.
    Dim currentStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
    currentStyle = (currentStyle Or NativeWinAPI.WS_EX_COMPOSITED)
    NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, currentStyle)

    AddHandler CType(Me.RadCommandBar1.CustomizeContextMenu, Telerik.WinControls.UI.RadItemsPopupControl).DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
  End Sub

#End Region

#Region "Event Handler"
  Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ' Cancelling every opening keeps users from ever customizing the command bar.
    e.Cancel = True
  End Sub
#End Region

#Region "Form Events"

#Region "Toolbar Button Clicks"

  Private Sub TlChallanVerify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlChallanVerify.Click
    If Not IsConnectionAvailable() Then Exit Sub
    ' Challans marked as book entries are never verified online.
    If CHKBookEntry.Checked Then Exit Sub
    ' Val ignores trailing text and gives 0 for empty input, so "12a" becomes 12.
    Dim iChallanNo As Integer = CInt(Val(txtDtChallanNo.Text))
    If Trim(txtDtDateDeposit.Text).Length = 0 OrElse Not IsDate(txtDtDateDeposit.Text) Then
      ShowMessage("Please enter the Date of deposit", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
    Else
      Dim sCaptchaCode As String = ""
      ' The ChTemp folder is recreated empty before each verification.
      If IO.Directory.Exists(Application.StartupPath & "\ChTemp") Then
        IO.Directory.Delete(Application.StartupPath & "\ChTemp", True)
        IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
      Else
        IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
      End If
      Dim ObjVerify As New FrmVerifyNsdl
      Dim ObjCaptcha As New frmGetCaptcha(Me.Name, "", "", 0)
      ObjCaptcha.PnlCaptcha.Visible = True
      ObjCaptcha.captchacodepath = ObjVerify.GetCaptcha()
      ' GetCaptcha returns "4.0" in the case the message describes: the .NET framework or Internet
      ' Explorer on the machine is too old.
      If Convert.ToString(ObjCaptcha.captchacodepath) = "4.0" Then
        ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        ObjCaptcha.Dispose()
        ObjVerify.Dispose()
      Else
        ' An empty captcha path is treated as a timeout.
        If Not String.IsNullOrEmpty(ObjCaptcha.captchacodepath) Then
          ObjCaptcha.ShowDialog(Me)
          ' The code is read from frmGetCaptcha itself after the dialog closes. If it is empty,
          ' the verification dialog is not shown.
          sCaptchaCode = frmGetCaptcha.captchacode
          If Not String.IsNullOrEmpty(sCaptchaCode) Then
            ObjVerify.ChallanNo = Convert.ToString(iChallanNo)
            ' Day and year are taken by character position, but the month comes from CDate. The
            ' text must therefore be laid out as dd/MM/yyyy for all three to match: "05/03/2024"
            ' gives "05", "03", "2024".
            ObjVerify.ChallanDateDd = Convert.ToString(Strings.Left(txtDtDateDeposit.Text, 2))
            ObjVerify.ChallanDateMm = IIf(Convert.ToString(Month(CDate(txtDtDateDeposit.Text))).Length < 2, "0" & Convert.ToString(Month(CDate(txtDtDateDeposit.Text))), Convert.ToString(Month(CDate(txtDtDateDeposit.Text))))
            ObjVerify.ChallanDateYy = Convert.ToString(Strings.Right(txtDtDateDeposit.Text, 4))
            ObjVerify.TanNo = Trim(gCurrentTaNNo)
            ObjVerify.BsrCode = Trim(txtDtBankCode.Text)
            ObjVerify.ChallanAmount = Convert.ToString(Val(txtDtTotalAmount.Text))
            ObjVerify.CaptchaCode = Convert.ToString(sCaptchaCode)
            ' Before 2022 only index 0 maps to 200 and every other index to 400. From 2022 on,
            ' index 2 also maps to 100, and indexes beyond it fall back to 400.
            If gCurrentFinyear < 2022 Then
              If cboMinorHead.SelectedIndex = 0 Then
                ObjVerify.MinorHead = CStr(200)
              Else
                ObjVerify.MinorHead = CStr(400)
              End If
            Else
              If cboMinorHead.SelectedIndex = 0 Then
                ObjVerify.MinorHead = CStr(200)
              ElseIf cboMinorHead.SelectedIndex = 1 Then
                ObjVerify.MinorHead = CStr(400)
              ElseIf cboMinorHead.SelectedIndex = 2 Then
                ObjVerify.MinorHead = CStr(100)
              Else
                ObjVerify.MinorHead = CStr(400)
              End If
            End If
            ObjVerify.ShowDialog(Me)
          End If
          ObjCaptcha.Dispose()
          ObjVerify.Dispose()
        Else
          ShowMessage("The operation has timed out, Please try again after sometime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
      End If
      ObjCaptcha.Dispose()
      ObjVerify.Dispose()
    End If
  End Sub

  Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
    ' Form 27EQ uses the TCS interest calculator; every other form code uses the TDS one.
    If gCurrentFormCode = "27EQ" Then
      FrmIntCalTCS24.sfrmObj = "FrmTaxDepositTrial2013"

      ' Dates that are set are normalised to dd/MM/yyyy before they are handed over. After the
      ' dialog closes, all four are copied back, including any the user cleared or changed.
      If duedtOfPymt <> "" Then FrmIntCalTCS24.dtduedtOfPymt = Format((CDate(duedtOfPymt)), "dd/MM/yyyy")
      If duedtOfDedu <> "" Then FrmIntCalTCS24.dtduedtOfDedu = Format((CDate(duedtOfDedu)), "dd/MM/yyyy")
      If duedtOfDepo <> "" Then FrmIntCalTCS24.dtduedtOfDepo = Format((CDate(duedtOfDepo)), "dd/MM/yyyy")
      If actdtOfDepo <> "" Then FrmIntCalTCS24.dtactdtOfDepo = Format((CDate(actdtOfDepo)), "dd/MM/yyyy")
      ' The tax amount is the sum of the three fields, for example 1000 + 40 + 0 gives 1040.
      FrmIntCalTCS24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text)
      FrmIntCalTCS24.sMoth = ObjChallan.ChallanMonth
      FrmIntCalTCS24.ShowDialog(Me)
      duedtOfPymt = FrmIntCalTCS24.dtduedtOfPymt
      duedtOfDedu = FrmIntCalTCS24.dtduedtOfDedu
      duedtOfDepo = FrmIntCalTCS24.dtduedtOfDepo
      actdtOfDepo = FrmIntCalTCS24.dtactdtOfDepo
    Else
      FrmIntCalTDS24.sfrmObj = "FrmTaxDepositTrial2013"
      If duedtOfPymt <> "" Then FrmIntCalTDS24.dtduedtOfPymt = Format((CDate(duedtOfPymt)), "dd/MM/yyyy")
      If duedtOfDedu <> "" Then FrmIntCalTDS24.dtduedtOfDedu = Format((CDate(duedtOfDedu)), "dd/MM/yyyy")
      If duedtOfDepo <> "" Then FrmIntCalTDS24.dtduedtOfDepo = Format((CDate(duedtOfDepo)), "dd/MM/yyyy")
      If actdtOfDepo <> "" Then FrmIntCalTDS24.dtactdtOfDepo = Format((CDate(actdtOfDepo)), "dd/MM/yyyy")
      FrmIntCalTDS24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text)
      FrmIntCalTDS24.sMoth = ObjChallan.ChallanMonth
      FrmIntCalTDS24.ShowDialog(Me)
      duedtOfPymt = FrmIntCalTDS24.dtduedtOfPymt
      duedtOfDedu = FrmIntCalTDS24.dtduedtOfDedu
      duedtOfDepo = FrmIntCalTDS24.dtduedtOfDepo
      actdtOfDepo = FrmIntCalTDS24.dtactdtOfDepo
    End If
  End Sub

#End Region

#End Region

#Region "Functions and Subs"

  Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click
    ' Counts the saved rows for this ChallanID, with single quotes in the ID doubled. A count of
    ' zero means the challan was never saved, so attachments are refused.
    If Val(ClsDLDataManager.GetScalarValue("Select Count(*) from HeadEntryTaxDeposit2013 where Challanid = '" + Replace(Convert.ToString(ObjChallan.ChallanID), "'", "''") + "'")) = 0 Then
      ShowMessage("Please save the challan first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
      Exit Sub
    End If
    Dim FrmAttachment As New FrmAttachFiles
    ' TranType 2, together with organisation, challan ID, quarter and form code, tells the
    ' attachment dialog which record the files belong to.
    FrmAttachment.TranType = 2
    FrmAttachment.OrgID = ObjChallan.Orgid
    FrmAttachment.TranID = ObjChallan.ChallanID
    FrmAttachment.iQtr = ObjChallan.Ch_Qtr
    FrmAttachment.iFrmCode = ObjChallan.FormCode
    FrmAttachment.ShowDialog(Me)
    FrmAttachment.Dispose()
  End Sub

#End Region

#Region "Interest Calculator"

  Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    FrmIntCalLateFee24.sfrmObj = "FrmTaxDepositTrial2013"
    ' Unlike Button1, this reformats the late-fee dialog's own stored dates rather than this
    ' form's fields. Afterwards only the payment and deduction dates are copied back; the deposit
    ' dates are left unchanged.
    If FrmIntCalLateFee24.dtduedtOfPymt <> "" Then FrmIntCalLateFee24.dtduedtOfPymt = Format((CDate(FrmIntCalLateFee24.dtduedtOfPymt)), "dd/MM/yyyy")
    If FrmIntCalLateFee24.dtduedtOfDedu <> "" Then FrmIntCalLateFee24.dtduedtOfDedu = Format((CDate(FrmIntCalLateFee24.dtduedtOfDedu)), "dd/MM/yyyy")

    FrmIntCalLateFee24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text)
    FrmIntCalLateFee24.ShowDialog(Me)
    duedtOfPymt = FrmIntCalLateFee24.dtduedtOfPymt
    duedtOfDedu = FrmIntCalLateFee24.dtduedtOfDedu
  End Sub

#End Region

End Class
