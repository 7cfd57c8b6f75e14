' Declares the controls of a Telerik RadForm for entering house rent allowance figures as fields:
' city type drop-down lists, amount text boxes, monthly total boxes, a monthly versus annual
' choice, and the panels and labels around them. The class is Partial and carries the
' DesignerGenerated attribute, so these declarations join the form's other partial parts into one
' class, and the Windows Form Designer treats this code as its own.
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is Friend, so any code in the same assembly can read or set it. Each is also
    ''' WithEvents, so methods can handle its events through Handles clauses, and assigning a new
    ''' instance to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' chkAuto is the only plain CheckBox among these fields, and WithEvents lets a method handle
    ''' its CheckedChanged event directly.
    ''' </summary>
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Radio buttons exclude each other only among those that share a parent container. Moving
    ''' RadioMonthly or RadioAnnually into a different panel would let both be checked at once.
    ''' </summary>
    Friend WithEvents RadioMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioAnnually As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' City type lists run from suffix 0 to 12, thirteen in all, matching the thirteen text boxes
    ''' in each amount column below; keep the suffixes aligned across columns when adding or
    ''' renaming a row.
    ''' </summary>
    Friend WithEvents ddlistCitytypes0 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label2 As System.Windows.Forms.Label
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
    ''' <summary>
    ''' The city type lists are separate fields rather than an array. Code that treats them as rows
    ''' must name each one or gather them into a collection itself.
    ''' </summary>
    Friend WithEvents ddlistCitytypes1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes3 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes7 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes8 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes9 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes10 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes11 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlistCitytypes12 As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' A SplitContainer always has its own two panels, reached as SplitPanelSalary.Panel1 and
    ''' SplitPanelSalary.Panel2. These are distinct from the Panel1 and Panel2 fields declared here.
    ''' </summary>
    Friend WithEvents SplitPanelSalary As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' A RadTextBox gives its content as a string through Text. Any sum over these HRA received
    ''' boxes has to parse each value and decide what an empty or non-numeric box counts as.
    ''' </summary>
    Friend WithEvents txtHraReceived5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver1 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' The monthly total boxes are RadTextBox controls too, so a computed total appears only once
    ''' its string is written into Text.
    ''' </summary>
    Friend WithEvents MonthlyTaxableHRATotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyHRAExemptTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyCommissionAsFixedPercentageOfTurnOverTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyDearnessTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlySalaryTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyRentPaidTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyHRAReceivedTotal As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Declaration order here has no effect on where a control appears or on its tab order; those
    ''' come from properties such as Location and TabIndex.
    ''' </summary>
    Friend WithEvents Label27 As System.Windows.Forms.Label


End Class
