' Declares the controls of a Telerik form as fields of one partial class: twenty-four numbered
' amount text boxes, a label and a separate total text box. Because each field is declared
' WithEvents, methods elsewhere in the partial class can handle its events through Handles
' clauses. The Imports line lets this file use DataAccessLayer types by their short names.
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The numbered boxes cover 1 to 24 with none missing or repeated, but their declaration order
    ''' does not follow the numbers: 13 comes first and 1 comes last.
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its name carries no number, so it lies outside the 1-to-24 sequence of amount boxes.
    ''' </summary>
    Friend WithEvents txtAmountSpentTotal As Telerik.WinControls.UI.RadTextBox

End Class
