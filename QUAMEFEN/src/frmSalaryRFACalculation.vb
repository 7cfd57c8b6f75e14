' Declares the controls of a Telerik RadForm: two numbered runs of RadTextBox fields, a separate
' txtTaxableAllowanceSum box, and two labels. Each control field is WithEvents, so other parts of
' this partial class can attach handlers to these names with Handles clauses.
Imports DataAccessLayer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalaryRFACalculation
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The txtTaxableEntAllowance run has eight boxes, numbered 8 down to 1, while the
    ''' txtTaxableAllowance run below has twelve, so code that walks both runs by index cannot share
    ''' one upper bound.
    ''' </summary>
    Friend WithEvents txtTaxableEntAllowance8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableEntAllowance7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableEntAllowance6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableEntAllowance5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableEntAllowance4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableEntAllowance3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableEntAllowance2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableEntAllowance1 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Second taxable-allowance row. It is kept apart from the txtTaxableEntAllowance row above, so
    ''' each row needs its own handling wherever rows are listed.
    ''' </summary>
    Friend WithEvents txtTaxableAllowanceSum As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Twelve boxes, declared from 12 down to 1; any code that builds a name from an index must use
    ''' 1 to 12.
    ''' </summary>
    Friend WithEvents txtTaxableAllowance12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAllowance1 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Label6 and Label10 are plain WinForms labels, not Telerik controls.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
