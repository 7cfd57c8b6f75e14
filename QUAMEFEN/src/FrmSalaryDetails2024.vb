' Declares the controls of a Telerik RadForm as fields, plus four private fields of form state.
' The controls are declared WithEvents, so any method marked Handles on one of them is wired to
' that control's events whenever the field is assigned. The state fields start at their type
' defaults until something sets them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel337A As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' A standard Windows Forms CheckBox rather than a Telerik control, so it follows plain
    ''' WinForms styling and events.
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
    ''' <summary>
    ''' A command bar element rather than a control, so it lives inside a command bar strip and is
    ''' not placed on the form directly.
    ''' </summary>
    Friend WithEvents CommandBarButtonCreateEmpMaster As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents CmbIsNewResimeYesNo As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSalaryDetails As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnAllowances As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtFld1a As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnPerquisite As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' As a Windows Forms timer, it raises Tick on the UI thread, so its handlers can use these
    ''' controls directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CmbIsNewResimeNoYes As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld388A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbSpeciNonSpeci As Telerik.WinControls.UI.RadDropDownList

    ''' <summary>
    ''' Starts as False until assigned.
    ''' </summary>
    Private LoadType As Boolean
    Private dgvedit As String
    ''' <summary>
    ''' Holds Nothing until a list is assigned, so adding to it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private messagesList As List(Of String)
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private RecState As Integer

End Class
