' Declares, for one partial piece of a Telerik RadForm, the salary details form's text boxes,
' labels, buttons, drop-down lists, panels, timer and picture box as Friend WithEvents fields, so
' other code in the assembly can reach them and handlers can bind to their events through Handles
' clauses, along with four private state fields.
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.RichTextBoxItems.Lists
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports TelerikData


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel337A As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' Unlike most input controls here, this check box is a standard Windows Forms control rather
    ''' than a Telerik one.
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
    Friend WithEvents btnSalaryDetails As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnAllowances As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtFld1a As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnPerquisite As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers may touch these controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CmbIsNewResimeNoYes As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' None of these fields has an initializer, so LoadType starts False, RecState starts at 0, and
    ''' dgvedit and messagesList are Nothing until assigned.
    ''' </summary>
    Dim LoadType As Boolean
    Dim dgvedit As String
    Dim messagesList As List(Of String)
    Dim RecState As Integer

End Class
