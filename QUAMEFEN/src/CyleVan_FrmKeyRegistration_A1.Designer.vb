<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CyleVan_FrmKeyRegistration_A1
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim extendedStyle As Integer


        extendedStyle = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        extendedStyle = extendedStyle Or NativeWinAPI.WS_EX_COMPOSITED

        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, extendedStyle)

        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"

        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")

	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    'Plain layout (the designer file holds only the declarations): every declared control is created
    'and named; tool items go on the form's strip, pages on its page view, the other controls in rows.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnPrint = New Telerik.WinControls.UI.RadButton()
        Me.btnWebsite = New Telerik.WinControls.UI.RadButton()
        Me.btnOnline = New Telerik.WinControls.UI.RadButton()
        Me.btnEmail = New Telerik.WinControls.UI.RadButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MAPISession1 = New AxMSMAPI.AxMAPISession()
        Me.MAPIMessages1 = New AxMSMAPI.AxMAPIMessages()
        Me.btnGetSerialCode = New Telerik.WinControls.UI.RadButton()
        Me.btnBack = New Telerik.WinControls.UI.RadButton()
        Me.btnExit = New Telerik.WinControls.UI.RadButton()
        Me.LabelHead = New Telerik.WinControls.UI.RadLabel()
        Me.txtKey1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtKey2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtKey3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSerialCode = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.FrameCMD = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.Line2 = New Telerik.WinControls.UI.RadLabel()
        Me.Line1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.AxMAPISession1 = New AxMSMAPI.AxMAPISession()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.txtActCode = New Telerik.WinControls.UI.RadTextBox()
        Me.btnOK = New Telerik.WinControls.UI.RadButton()
        Me.btnActCode = New Telerik.WinControls.UI.RadButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel2 = New Telerik.WinControls.UI.RadPanel()
        Me.SuspendLayout()
        Me.btnPrint.Name = "btnPrint"
        Me.btnWebsite.Name = "btnWebsite"
        Me.btnOnline.Name = "btnOnline"
        Me.btnEmail.Name = "btnEmail"
        Me.MAPISession1.Name = "MAPISession1"
        Me.MAPIMessages1.Name = "MAPIMessages1"
        Me.btnGetSerialCode.Name = "btnGetSerialCode"
        Me.btnBack.Name = "btnBack"
        Me.btnExit.Name = "btnExit"
        Me.LabelHead.Name = "LabelHead"
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey2.Name = "txtKey2"
        Me.txtKey3.Name = "txtKey3"
        Me.txtSerialCode.Name = "txtSerialCode"
        Me.Label5.Name = "Label5"
        Me.Label4.Name = "Label4"
        Me.Label3.Name = "Label3"
        Me.FrameCMD.Name = "FrameCMD"
        Me.Label23.Name = "Label23"
        Me.Label22.Name = "Label22"
        Me.Label21.Name = "Label21"
        Me.Label20.Name = "Label20"
        Me.Label19.Name = "Label19"
        Me.Label18.Name = "Label18"
        Me.Label17.Name = "Label17"
        Me.Label16.Name = "Label16"
        Me.Label15.Name = "Label15"
        Me.Label14.Name = "Label14"
        Me.Label13.Name = "Label13"
        Me.Label12.Name = "Label12"
        Me.Label11.Name = "Label11"
        Me.Label10.Name = "Label10"
        Me.Label9.Name = "Label9"
        Me.Label8.Name = "Label8"
        Me.Label7.Name = "Label7"
        Me.Label6.Name = "Label6"
        Me.Line2.Name = "Line2"
        Me.Line1.Name = "Line1"
        Me.Label2.Name = "Label2"
        Me.Label1.Name = "Label1"
        Me.AxMAPISession1.Name = "AxMAPISession1"
        Me.Label24.Name = "Label24"
        Me.Label25.Name = "Label25"
        Me.txtActCode.Name = "txtActCode"
        Me.btnOK.Name = "btnOK"
        Me.btnActCode.Name = "btnActCode"
        Me.Panel1.Name = "Panel1"
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel2.Name = "RadPanel2"
        Dim pnlBody As New System.Windows.Forms.Panel() With {.Dock = System.Windows.Forms.DockStyle.Fill, .AutoScroll = True}
        ' The heading, the CD key in three parts left to right, the serial code and its reset, the ways
        ' to get the activation code, then the activation code (shown by OK) and the way out.
        Me.LabelHead.SetBounds(10, 10, 580, 24)
        Me.LabelHead.Text = "Key Registration"
        Me.Label1.SetBounds(10, 46, 120, 22)
        Me.Label1.Text = "CD Key No."
        Me.txtKey1.SetBounds(140, 44, 90, 22)
        Me.Line1.SetBounds(234, 46, 10, 22)
        Me.Line1.Text = "-"
        Me.txtKey2.SetBounds(248, 44, 90, 22)
        Me.Line2.SetBounds(342, 46, 10, 22)
        Me.Line2.Text = "-"
        Me.txtKey3.SetBounds(356, 44, 90, 22)
        Me.Label2.SetBounds(10, 78, 120, 22)
        Me.Label2.Text = "Serial Code"
        Me.txtSerialCode.SetBounds(140, 76, 306, 22)
        Me.btnGetSerialCode.SetBounds(456, 75, 150, 26)
        Me.btnGetSerialCode.Text = "Reset Serialization"
        Me.btnOnline.SetBounds(10, 114, 140, 26)
        Me.btnOnline.Text = "Online"
        Me.btnEmail.SetBounds(160, 114, 140, 26)
        Me.btnEmail.Text = "Email"
        Me.btnPrint.SetBounds(310, 114, 140, 26)
        Me.btnPrint.Text = "Print"
        Me.btnWebsite.SetBounds(460, 114, 146, 26)
        Me.btnWebsite.Text = "Website"
        Me.btnOK.SetBounds(10, 150, 140, 26)
        Me.btnOK.Text = "OK"
        Me.Label24.SetBounds(10, 188, 120, 22)
        Me.Label24.Text = "Activation Code"
        Me.txtActCode.SetBounds(140, 186, 306, 22)
        Me.txtActCode.Visible = False
        Me.btnActCode.SetBounds(456, 185, 150, 26)
        Me.btnActCode.Text = "Apply"
        Me.btnActCode.Visible = False
        Me.btnBack.SetBounds(310, 226, 140, 26)
        Me.btnBack.Text = "Back"
        Me.btnExit.SetBounds(460, 226, 146, 26)
        Me.btnExit.Text = "Exit"
        Me.MAPISession1.SetBounds(10, 226, 24, 24)
        Me.MAPIMessages1.SetBounds(40, 226, 24, 24)
        Me.AxMAPISession1.SetBounds(70, 226, 24, 24)
        pnlBody.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelHead, Me.Label1, Me.txtKey1, Me.Line1, Me.txtKey2, Me.Line2, Me.txtKey3, Me.Label2, Me.txtSerialCode, Me.btnGetSerialCode,
            Me.btnOnline, Me.btnEmail, Me.btnPrint, Me.btnWebsite, Me.btnOK, Me.Label24, Me.txtActCode, Me.btnActCode, Me.btnBack, Me.btnExit, Me.MAPISession1, Me.MAPIMessages1, Me.AxMAPISession1})
        ' Labels no code names a text for: no caption.
        For Each unnamed As System.Windows.Forms.Control In {Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13,
                                                            Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label22, Me.Label23, Me.Label25}
            unnamed.Text = ""
            unnamed.SetBounds(10, 262, 0, 0)
            pnlBody.Controls.Add(unnamed)
        Next
        Me.FrameCMD.SetBounds(10, 262, 0, 0)
        Me.FrameCMD.Visible = False
        pnlBody.Controls.Add(Me.FrameCMD)
        Me.Panel1.SetBounds(10, 262, 0, 0)
        Me.Panel1.Visible = False
        pnlBody.Controls.Add(Me.Panel1)
        Me.RadPanel1.SetBounds(10, 262, 0, 0)
        Me.RadPanel1.Visible = False
        pnlBody.Controls.Add(Me.RadPanel1)
        Me.RadPanel2.SetBounds(10, 262, 0, 0)
        Me.RadPanel2.Visible = False
        pnlBody.Controls.Add(Me.RadPanel2)
        Me.Controls.Add(pnlBody)
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Text = "Key Registration"
        Me.Controls.Add(Me.RadTitleBar1)
        Me.ClientSize = New System.Drawing.Size(620, 300)
        Me.Name = "CyleVan_FrmKeyRegistration_A1"
        Me.Text = "Key Registration"
        Me.ResumeLayout(False)
    End Sub

    Public WithEvents btnPrint As Telerik.WinControls.UI.RadButton
    Public WithEvents btnWebsite As Telerik.WinControls.UI.RadButton
    Public WithEvents btnOnline As Telerik.WinControls.UI.RadButton
    Public WithEvents btnEmail As Telerik.WinControls.UI.RadButton
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents MAPISession1 As AxMSMAPI.AxMAPISession
    Public WithEvents MAPIMessages1 As AxMSMAPI.AxMAPIMessages
    Public WithEvents btnGetSerialCode As Telerik.WinControls.UI.RadButton
    Public WithEvents btnBack As Telerik.WinControls.UI.RadButton
    Public WithEvents btnExit As Telerik.WinControls.UI.RadButton
    Public WithEvents LabelHead As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtKey1 As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtKey2 As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtKey3 As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtSerialCode As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Public WithEvents FrameCMD As Telerik.WinControls.UI.RadGroupBox
    Public WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Line2 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Line1 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AxMAPISession1 As AxMSMAPI.AxMAPISession
    Public WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtActCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnOK As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnActCode As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
#End Region
End Class
