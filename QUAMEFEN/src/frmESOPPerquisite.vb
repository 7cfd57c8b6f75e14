' Designer-generated part of a Telerik RadForm partial class that declares a label and three text
' boxes for the form's other part to use.
Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable across the assembly, and WithEvents lets Handles
    ''' clauses attach to their events.
    ''' </summary>
    Friend WithEvents txtAmountSpent4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAmountSpentTotal As Telerik.WinControls.UI.RadTextBox

End Class
