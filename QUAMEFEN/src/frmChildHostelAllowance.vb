' Declares the controls of a Telerik RadForm in a designer-generated partial class: two drop-down
' lists and twenty-four buttons, with suffixes one to twenty-four, each used once. Every control
' is WithEvents, so any method of the class can attach to its events with a Handles clause.
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access exposes these lists to all code in the same assembly. The list with suffix 2
    ''' is declared before the one with suffix 1, which changes nothing at run time.
    ''' </summary>
    Friend WithEvents ddlNoOfChildren2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren1 As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' These buttons follow the same 1 to 24 suffix scheme as the other row controls, but they are
    ''' declared out of order.
    ''' </summary>
    Friend WithEvents MI24 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Field order carries no meaning, so find a button by its suffix rather than by its position
    ''' here.
    ''' </summary>
    Friend WithEvents MI12 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI11 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI10 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI23 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI22 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI9 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI8 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI7 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI21 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI13 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI16 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI14 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI20 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI17 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI19 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI4 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI15 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI18 As Telerik.WinControls.UI.RadButton

End Class
