' Declares the Telerik controls of a challan-entry form, their labels, and a command bar of Print,
' OK, Verify and Close buttons, plus private state and a GDI pixel-copy import. The form's other
' partial-class code uses these fields. Because the controls are WithEvents fields, that code can
' attach handlers to them through Handles clauses.
#Region " Imports "

Imports System.Windows.Forms
Imports System.ComponentModel
Imports DataAccessLayer.ClsDLChallan
Imports DataAccessLayer.cls_DL_BankMaster
Imports System.Drawing.Printing
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer.cls_DL_Wizard_DeductorMaster
Imports System.Runtime.InteropServices
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCreateChallan
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each input text box is paired with the RadLabel that captions it, such as txt24G with
    ''' lbl24G.
    ''' </summary>
    Friend WithEvents txt24G As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDDOSeq As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbl24G As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthersR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtInterestR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtFeeDep As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblFeeDep As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' The Telerik command bar nests its parts: the bar holds row elements, each row holds strip
    ''' elements, and the strips hold the command buttons.
    ''' </summary>
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlsBtnTaxDtPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnTaxDtOk As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlChallanVerify As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnTaxDtClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents btnInterestCal As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnLateFeeCal As Telerik.WinControls.UI.RadButton

    ''' <summary>
    ''' These fields keep form state that lives outside any control.
    ''' </summary>
    Private orgtypevalue As String
    Private clearflag As Boolean
    Private img As Bitmap
    ''' <summary>
    ''' Friend access lets other code in the same assembly set this value directly on the form
    ''' instance.
    ''' </summary>
    Friend SerialNumberForEdit As String

    ''' <summary>
    ''' Binds to the Win32 BitBlt export in gdi32, which copies a rectangle of pixels from the
    ''' source device context to the destination. dwRop picks the raster operation, and the function
    ''' returns False when the copy fails.
    ''' </summary>
    Private Declare Unicode Function BitBlt Lib "gdi32.DLL" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

End Class
