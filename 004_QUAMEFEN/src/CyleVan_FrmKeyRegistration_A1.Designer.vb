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
