' Declares the controls of a Telerik RadForm: twenty-four check boxes, twenty-four amount text
' boxes with suffixes 1 through 24, one label and one total text box. Each suffix from 1 to 24
' appears exactly once among the check boxes and once among the amount boxes, so a check box and
' an amount box can be paired by their shared number. Every field is declared WithEvents, so event
' handlers can bind to these controls by field name with Handles clauses.
Imports DataAccessLayer
Imports GenricClass.clsGenricMessage
Imports Telerik.WinControls.UI
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports ExcelLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The row check boxes are Public while their sibling controls are Friend, so the check boxes
    ''' are reachable from outside this assembly. Narrowing them to Friend breaks any such caller.
    ''' CheckBox numbers follow the row suffix, not the order they are declared in.
    ''' </summary>
    Public WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new CheckBox to one of them detaches
    ''' Handles-bound handlers from the old instance and attaches them to the new one. Renaming a
    ''' field therefore breaks any Handles clause that uses the old name.
    ''' </summary>
    Public WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The suffixes 13 through 24 are declared here out of numeric order, as 1 through 12 are
    ''' above. Field order has no effect on layout or behaviour.
    ''' </summary>
    Public WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The amount boxes are Friend, so code outside this assembly cannot reach them, unlike the
    ''' Public check boxes. Like the check boxes, they are listed in mixed order.
    ''' </summary>
    Friend WithEvents txtAmountSpent13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent1 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Label3 is the only label declared here. Its number is part of its name only and does not
    ''' match any row suffix.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The total box has no numeric suffix. Code that builds names as "txtAmountSpent" followed by
    ''' a number from 1 to 24 never reaches it, so it must be referred to by its own name.
    ''' </summary>
    Friend WithEvents txtAmountSpentTotal As Telerik.WinControls.UI.RadTextBox

End Class
