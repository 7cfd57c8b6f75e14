' Declares the controls of a salary-entry form and a small interop layer. The form holds a Telerik
' page view with salary, allowances, perquisite and retirement pages, a split container,
' monthly/annual radio buttons, and labelled text boxes for salary parts, retirement benefits and
' annuity amounts. The interop region wraps two user32 calls so that a mouse press can be handed
' to Windows as a title-bar drag. For that drag, ReleaseCapture must run before SendMessage is
' sent with WM_NCLBUTTONDOWN and HT_CAPTION. Otherwise the control keeps the mouse and the system
' move loop never starts.
Option Strict Off
Option Explicit On

Imports DataAccessLayer

Imports Telerik.WinControls


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabRetirement As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents tabPerqiusite As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents tabAllowances As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents tabSalary As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPageView As Telerik.WinControls.UI.RadPageView
    Friend WithEvents SplitPanelSalary As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' RadioMonthly and RadioAnnually form one exclusive pair, because WinForms radio buttons
    ''' sharing a parent uncheck each other automatically.
    ''' </summary>
    Friend WithEvents RadioAnnually As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtBasicSalary1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtAdvanceSalary1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentsBenefitsTaxable2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitExempted2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitReceived2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    ''' <summary>
    ''' Annuity fields, kept apart from the numbered salary and retirement boxes.
    ''' </summary>
    Friend WithEvents txtAnnuAccTP As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnnuAccAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnnuAccExp As Telerik.WinControls.UI.RadTextBox

#Region "To move panels"

    Private mouse_offset As System.Drawing.Point

    ''' <summary>
    ''' With no Ansi, Unicode or Auto modifier, a VB Declare marshals as Ansi. The aliased name can
    ''' then bind to the SendMessageA export, and Integer wParam and lParam are wide enough for the
    ''' caption hit-test code.
    ''' </summary>
    Private Declare Function SendMessageNative Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>Where user32 is not to be had (Mono on X11) nothing is sent and the panel stays where it is.</summary>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        ' P/Invoke binds on the first call. A missing library or entry point is therefore thrown
        ' here, where the wrapper can catch it, rather than when the form loads.
        Try
            Return SendMessageNative(hWnd, Msg, wParam, lParam)
        Catch ex As Exception When TypeOf ex Is EntryPointNotFoundException OrElse TypeOf ex Is DllNotFoundException
            ' Zero is also a valid SendMessage result, so callers cannot use the return value to
            ' tell a skipped send from a real one.
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Resolved lazily like SendMessageNative, so the same load failures surface inside
    ''' ReleaseCapture's Try.
    ''' </summary>
    Private Declare Function ReleaseCaptureNative Lib "user32.dll" Alias "ReleaseCapture" () As Boolean
    Public Function ReleaseCapture() As Boolean
        Try
            Return ReleaseCaptureNative()
        Catch ex As Exception When TypeOf ex Is EntryPointNotFoundException OrElse TypeOf ex Is DllNotFoundException
            ' As a managed fallback, setting Capture to False releases mouse capture only when the
            ' form itself holds it. Capture held by a child control is left in place.
            Me.Capture = False
            ' False signals that the native call did not run, even if the fallback released
            ' capture.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The non-client left-button-down message, sent as Msg so Windows treats the press as if it
    ''' landed outside the client area.
    ''' </summary>
    Public Const WM_NCLBUTTONDOWN As Integer = &HA1
    ''' <summary>
    ''' Hit-test code sent as wParam. It marks the press as landing on the caption, which makes
    ''' Windows begin moving the window.
    ''' </summary>
    Public Const HT_CAPTION As Integer = &H2

#End Region

End Class
