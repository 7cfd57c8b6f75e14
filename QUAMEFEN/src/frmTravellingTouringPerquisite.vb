' Declares the designer-side fields of a Telerik RadForm, along with two public fields that
' callers can set. The controls share numeric suffixes (15, 18, 19, 20, 21), and each suffix
' groups the text boxes, check box, label and button that make up one row. Option Explicit On
' makes every variable in this file need a declaration.
Option Explicit On
Imports Telerik.WinControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTravellingTouringPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Holds the non-visual components that the designer creates for this form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are declared WithEvents, any Handles clause on one of them follows
    ''' whatever control is currently assigned to that field.
    ''' </summary>
    Friend WithEvents MI13 As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtSalary21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI16 As Telerik.WinControls.UI.RadButton
    Friend WithEvents NOP21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI14 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI20 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI17 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI19 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Only suffixes 15, 18, 19, 20 and 21 have full rows of NOP, txtSalary, txtAmoRec and txtTP
    ''' boxes, while the MI buttons run from 13 to 20.
    ''' </summary>
    Friend WithEvents NOP15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO20 As System.Windows.Forms.Label
    Friend WithEvents NOP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO19 As System.Windows.Forms.Label
    Friend WithEvents txtSalary15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents txtSalary18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAmoRec15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents txtSalary20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO15 As System.Windows.Forms.Label
    Friend WithEvents txtSalary19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO18 As System.Windows.Forms.Label
    Friend WithEvents NOP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI15 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI18 As Telerik.WinControls.UI.RadButton
    Friend WithEvents AddNewRowLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' This field is public and uninitialised, so it stays Nothing until a caller assigns it.
    ''' </summary>
    Public ParentRefID As String
    ''' <summary>
    ''' This public field is Nothing until assigned, so any code that uses it must run only after it
    ''' has been set.
    ''' </summary>
    Public TravellingTouringPerquisiteDetails As DataAccessLayer.ClsClientTravellingTouringPerquisiteDetails2021

    ''' <summary>
    ''' Because tl is typed as Object, the compiler checks no member use on it, and it starts as
    ''' Nothing.
    ''' </summary>
    Private tl As Object

End Class
