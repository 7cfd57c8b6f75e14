' Declares the designer-generated fields of a partial Telerik RadForm class: thirteen numbered
' rent-paid text boxes and one total box, all typed as RadTextBox.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields run from 13 down to 1. Each is declared WithEvents, so a method whose Handles clause
    ''' names the field is attached to that text box's events whenever the field is assigned.
    ''' </summary>
    Friend WithEvents txtRentPaid13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid1 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' The total is declared like the numbered boxes, and nothing in these declarations links it to
    ''' them.
    ''' </summary>
    Friend WithEvents txtRentPaidTotal As Telerik.WinControls.UI.RadTextBox


    '<summary>
    'Declaration of an object to store data for a particular form
    '<Summary/>


End Class
