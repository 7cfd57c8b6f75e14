' Declares the controls and a few state fields of a Telerik RadForm, in the designer-generated
' part of a partial class. Each control is a Friend WithEvents field, so event handlers elsewhere
' in the class can attach through Handles clauses. Assigning a new instance to such a field moves
' those handlers to the new control automatically.
Imports System.Data.SqlClient
Imports Telerik.WinControls


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' A standard WinForms CheckBox, unlike the Telerik RadCheckBox fields around it, so its
    ''' members follow the WinForms API rather than Telerik's.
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
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents CmbIsNewResimeYesNo As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label34 As Label
    Friend WithEvents CmbIsNewResimeNoYes As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents timerRezemeChanged As Timer
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld388A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents pnlGrauity As Panel
    Friend WithEvents DGVGratuity As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel11 As Panel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnSaveGrauity As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnOpenGratuity As Telerik.WinControls.UI.RadButton

    ''' <summary>
    ''' A class-level Dim is private to the class, and this Boolean starts as False until it is
    ''' assigned.
    ''' </summary>
    Dim LoadType As Boolean


    ''' <summary>
    ''' Private, and Nothing until assigned, so any reader of it has to allow for a missing value.
    ''' </summary>
    Dim dgvedit As String

    ''' <summary>
    ''' Public fields that other code can set on the form instance; both stay Nothing until
    ''' assigned.
    ''' </summary>
    Public SalaryidRevised As String
    Public SalaryRecordFlag As String
#Region "StateMents"
    ''' <summary>
    ''' Private, and starts at 0 until assigned.
    ''' </summary>
    Dim RecState As Integer
#End Region

End Class
