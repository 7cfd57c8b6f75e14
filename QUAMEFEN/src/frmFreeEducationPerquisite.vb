' Declares the controls of a Telerik RadForm as form-level fields that the Windows Forms designer
' creates and lays out, and this part of the class holds nothing but those fields. The controls
' come in families that repeat by numeric suffix: text boxes named NOP, txtSalary, txtAmoRec and
' txtTP, buttons named MI, labels named SNO, check boxes, and twenty-four facility drop-downs.
' Every control field is Friend WithEvents, so any code in the same assembly can reach each
' control. Event handlers declared with Handles clauses stay attached to whatever instance the
' field currently holds. The Imports at the top apply to this file alone.
Imports System.Math
Imports DataAccessLayer.ClsBlMasterDL
Imports DataAccessLayer.ClsBlPersonalDetail
Imports Telerik.WinControls
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports GenricClass
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The text boxes are declared in the order 8, 7, 6, 3, 5, 2, 4, 1 rather than by number. The
    ''' order of field declarations has no effect on tab order or layout, which come from control
    ''' properties. When adding a numbered row, give each of its NOP, txtSalary, txtAmoRec and txtTP
    ''' boxes the same suffix so the families stay aligned.
    ''' </summary>
    Friend WithEvents txtTP8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP7 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' The MI controls are Telerik RadButton instances, while the SNO controls beside them are
    ''' plain System.Windows.Forms labels. A Telerik theme applied to the form therefore styles
    ''' these buttons but not those labels.
    ''' </summary>
    Friend WithEvents MI6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO6 As System.Windows.Forms.Label
    Friend WithEvents SNO3 As System.Windows.Forms.Label
    ''' <summary>
    ''' These check boxes come from System.Windows.Forms rather than Telerik. Code reading them uses
    ''' Checked and CheckedChanged, not the Telerik ToggleState API.
    ''' </summary>
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTP6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI4 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO5 As System.Windows.Forms.Label
    Friend WithEvents SNO2 As System.Windows.Forms.Label
    Friend WithEvents SNO4 As System.Windows.Forms.Label
    Friend WithEvents SNO1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTP5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP5 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Label3 follows a different naming scheme from the numbered row families around it, so it
    ''' does not belong to any of them by suffix.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The facility drop-downs are declared from 24 down to 1. ddFacilityProvided1 belongs to the
    ''' same row as NOP1, txtSalary1, txtAmoRec1 and txtTP1.
    ''' </summary>
    Friend WithEvents ddFacilityProvided24 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided23 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided22 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided21 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided20 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided19 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided18 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided17 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided16 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided15 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided14 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided13 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided12 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided11 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided10 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided9 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided8 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided7 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided3 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided2 As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' A Handles clause names the field it listens to. Renaming any of these WithEvents fields
    ''' therefore requires renaming every Handles clause that refers to it, or the code will not
    ''' compile.
    ''' </summary>
    Friend WithEvents ddFacilityProvided1 As Telerik.WinControls.UI.RadDropDownList

End Class
