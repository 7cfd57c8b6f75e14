' Declares the controls and state fields of a Telerik RadForm for salary details, with imports
' that let this class use OleDb, DataAccessLayer and Telerik types without full names.
Imports System.Data.OleDb
Imports DataAccessLayer
Imports Telerik.WinControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Private, so only code inside this class can set or dispose this container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handlers elsewhere in this class bind to these controls through Handles
    ''' clauses, and reassigning a field moves those bindings to the new control.
    ''' </summary>
    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' A plain WinForms CheckBox, unlike the RadCheckBox controls below, so its properties and
    ''' events follow the standard API.
    ''' </summary>
    Friend WithEvents ChkStandarddeduction As CheckBox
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
    Friend WithEvents Label34 As Label
    Friend WithEvents CmbIsNewResimeNoYes As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents timerRezemeChanged As Timer

    Private LoadType As Boolean

    Private dgvedit As String

    ''' <summary>
    ''' Public fields, so code outside the form can read or set them directly, with no validation or
    ''' change notification.
    ''' </summary>
    Public SalaryidRevised As String
    Public SalaryRecordFlag As String
    Private RecState As Integer

End Class
