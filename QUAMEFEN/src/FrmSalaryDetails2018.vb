' Declares the controls and three private fields of a Telerik RadForm partial class marked as
' designer-generated, mixing Telerik text boxes, labels, a drop-down list and a command bar button
' with standard WinForms panels, a label and a check box. Each control field is Friend WithEvents,
' so methods can bind to its events through Handles clauses.
Imports DataAccessLayer
Imports System.ComponentModel
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.Data
Imports System.Dynamic
Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel337A As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' A standard WinForms CheckBox rather than a Telerik control, so its events and properties
    ''' come from System.Windows.Forms.
    ''' </summary>
    Friend WithEvents ChkStandarddeduction As System.Windows.Forms.CheckBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherSource1922B As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtHPIncome As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CommandBarButtonCreateEmpMaster As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents CmbIsNewResimeYesNo As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label

    ''' <summary>
    ''' None of these three fields has an initializer, so they start as False, Nothing and 0.
    ''' </summary>
    Private LoadType As Boolean
    Private dgvedit As String
    Private RecState As Integer
End Class
