' Declares the controls of a Telerik RadForm as designer-generated Friend fields, grouped by a
' shared numeric suffix so that each suffix forms one row of related controls. Every control is
' declared WithEvents, so code in the rest of the partial class can attach event handlers with
' Handles clauses. The components container holds the form's non-visual components.
Imports System.ComponentModel
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInterestFreeConcessionPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' This is the designer's component container. In the usual Windows Forms pattern, non-visual
    ''' components are added to it so they are disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The numeric suffixes 13 to 21 tie controls together. MIn, SNOn and, where declared,
    ''' CheckBoxn, txtTPn, txtTypen and NOPn belong to the same row. Renaming one control breaks any
    ''' Handles clause or designer reference that uses the old name.
    ''' </summary>
    Friend WithEvents MI21 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO13 As System.Windows.Forms.Label
    Friend WithEvents SNO21 As System.Windows.Forms.Label
    Friend WithEvents SNO16 As System.Windows.Forms.Label
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents SNO14 As System.Windows.Forms.Label
    Friend WithEvents txtTP21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO17 As System.Windows.Forms.Label
    Friend WithEvents txtType21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI13 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI16 As Telerik.WinControls.UI.RadButton
    Friend WithEvents NOP21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI14 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI20 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI17 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI19 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' In these declarations, only suffixes 15 and 18 through 21 have a check box and the three
    ''' text boxes. Suffixes 13, 14, 16 and 17 have only a label and a button.
    ''' </summary>
    Friend WithEvents NOP15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO20 As System.Windows.Forms.Label
    Friend WithEvents NOP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO19 As System.Windows.Forms.Label
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents txtType15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtType18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtType20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtType19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO15 As System.Windows.Forms.Label
    Friend WithEvents SNO18 As System.Windows.Forms.Label
    Friend WithEvents NOP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI15 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI18 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Like the other controls, this is declared WithEvents, so its LinkClicked event can be
    ''' handled through a Handles clause without AddHandler.
    ''' </summary>
    Friend WithEvents AddNewRowLabel As System.Windows.Forms.LinkLabel

End Class
