' Declares, for a Telerik RadForm, the controls it works with (a drop-down, several grids, a
' two-page view holding error and warning grids, text boxes, labels and a button), together with
' form-level state and two user32 imports. The WithEvents controls let handlers bind through
' Handles clauses, and the public fields let other code give the form references to FrmMDI and
' FrmRegular instances.
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLOrganization
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents, assigning a different control to any field moves its
    ''' Handles-bound handlers to that control.
    ''' </summary>
    Friend WithEvents cmbGroup As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CM2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents dgvBankDetails As Telerik.WinControls.UI.RadGridView
    Friend WithEvents dgvForm16A As Telerik.WinControls.UI.RadGridView
    Friend WithEvents dgvForm16 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents dgvAuthorised As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPanel4 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel5 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents PnlValidation As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel7 As System.Windows.Forms.Panel
    Friend WithEvents RadPageView2 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DgvError As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvWarning As Telerik.WinControls.UI.RadGridView
    Friend WithEvents txtGstinNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnRegister As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtCountryName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel

    Dim BSRCode() As String
    Dim AuthPerson() As String
    ''' <summary>
    ''' Public so the code that creates the form can set them directly; they are plain fields, so
    ''' nothing reacts when they change.
    ''' </summary>
    Public fTab As FrmMDI
    Public fReg As FrmRegular
    Public FromReg As Boolean
    Dim TANToUpdateOrg As String
    Dim bsrList As ArrayList
    Dim bsrFromList As String

    ''' <summary>
    ''' Sending WM_NCLBUTTONDOWN (&amp;HA1) with HTCAPTION (2) as wParam makes Windows treat a mouse
    ''' press as one on the title bar, which lets a user drag the window from anywhere.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2

    ''' <summary>
    ''' ReleaseCapture has to come before that message, or the control holding mouse capture keeps
    ''' getting the drag instead of the window.
    ''' </summary>
    Private Declare Ansi Sub ReleaseCapture Lib "user32" ()
    ''' <summary>
    ''' Declared as a Sub, so the message's return value is discarded.
    ''' </summary>
    Private Declare Ansi Sub SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
End Class
