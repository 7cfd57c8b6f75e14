' Declares the designer-managed half of a Telerik RadForm for salary details: the container for
' its components, its labels, text boxes, drop-down lists, check boxes, panels, picture box and
' timer, and a few state fields. Each control field is Friend WithEvents, so Handles clauses in
' this class can bind to its events.
Imports DataAccessLayer
Imports System.IO.Compression
Imports TelerikData
Imports System.Threading
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' This is a plain Windows Forms CheckBox, unlike the Telerik RadCheckBox fields beside it, so
    ''' its properties and events follow the WinForms API.
    ''' </summary>
    Friend WithEvents ChkStandarddeduction As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents chkSuperAnnuationCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents chkHRACheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label43 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherSource1922B As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtHPIncome As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents CmbIsNewResimeYesNo As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents CmbIsNewResimeNoYes As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly; it stays silent until started or enabled.
    ''' </summary>
    Friend WithEvents timerRezemeChanged As System.Windows.Forms.Timer
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld388A As Telerik.WinControls.UI.RadTextBox

    ''' <summary>
    ''' Boolean field that starts as False.
    ''' </summary>
    Private LoadType As Boolean
    Private dgvedit As String
    ''' <summary>
    ''' Public fields, so any code holding the form can set them directly; both stay Nothing until
    ''' assigned.
    ''' </summary>
    Public SalaryidRevised As String
    Public SalaryRecordFlag As String

    ''' <summary>
    ''' Dim at class level makes this a Private field; it starts at 0.
    ''' </summary>
    Dim RecState As Integer

End Class
