' Declares the controls of a Telerik RadForm as WithEvents fields, so event handlers in this
' partial class can bind to them with Handles clauses. It also holds private state fields and
' imports the GDI BitBlt function for copying pixel blocks between device contexts.
Imports DataAccessLayer
Imports System.ComponentModel
Imports GenricClass
Imports System.Drawing.Printing
Imports GenerateSelectionQuary.Trans_Form
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.exceptions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves any Handles-bound
    ''' handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents txt24G As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDDOSeq As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbl24G As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthersR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtInterestR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblFeeDep As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtFeeDep As Telerik.WinControls.UI.RadTextBox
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
    Friend WithEvents Button4 As Telerik.WinControls.UI.RadButton
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents Button5 As Telerik.WinControls.UI.RadButton

    ''' <summary>
    ''' Dim in a class body declares private fields, so these start as Nothing or False until they
    ''' are assigned.
    ''' </summary>
    Dim orgtypevalue As String
    Dim clearflag As Boolean

    Dim img As Bitmap
    ''' <summary>
    ''' Copies a rectangle of nWidth by nHeight pixels from the source device context at (nXSrc,
    ''' nYSrc) to the destination at (nXDest, nYDest). dwRop picks the raster operation that
    ''' combines source and destination pixels, and the call returns False if it fails.
    ''' </summary>
    Private Declare Unicode Function BitBlt Lib "gdi32.DLL" (ByVal hdcDest As IntPtr, _
        ByVal nXDest As Int32, ByVal nYDest As Int32, ByVal nWidth As Int32, _
        ByVal nHeight As Int32, ByVal hdcSrc As IntPtr, _
        ByVal nXSrc As Int32, ByVal nYSrc As Int32, _
        ByVal dwRop As Int32) As Boolean


    Dim LoadType As Boolean

    ''' <summary>
    ''' Unlike the Dim fields, this is Friend, so other code in the same assembly can read or set
    ''' it; it stays Nothing until something assigns it.
    ''' </summary>
    Friend SerialNumberForEdit As String
End Class
