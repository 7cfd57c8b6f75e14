' Declares the controls of a Telerik RadForm as Friend WithEvents fields, grouped into rows by
' numeric suffix. Suffixes 15, 18, 19 and 20 each have a check box, a label and four text boxes
' (txtEA, txtTA, txtAllowanceReceived, NOA), while suffix 21 has only three text boxes. Because
' the fields are WithEvents, handlers attach through Handles clauses and follow the control if a
' field is reassigned.
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLSalaryDetails
Imports DataAccessLayer
Imports LicenseModule


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtEA21 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' The eight RadButtons MI13 through MI20 are declared between the row controls, and their
    ''' numbers do not line up with the row suffixes, so pair them with rows by name, not by
    ''' position.
    ''' </summary>
    Friend WithEvents MI13 As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtAllowanceReceived21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI16 As Telerik.WinControls.UI.RadButton
    Friend WithEvents NOA21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI14 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI20 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI17 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI19 As Telerik.WinControls.UI.RadButton
    Friend WithEvents NOA15 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Row labels and check boxes are standard Windows Forms controls rather than Telerik ones, so
    ''' their events and properties follow System.Windows.Forms.
    ''' </summary>
    Friend WithEvents SNO20 As System.Windows.Forms.Label
    Friend WithEvents NOA18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO19 As System.Windows.Forms.Label
    Friend WithEvents txtAllowanceReceived15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAllowanceReceived18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents txtEA15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAllowanceReceived20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents NOA20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO15 As System.Windows.Forms.Label
    Friend WithEvents txtAllowanceReceived19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO18 As System.Windows.Forms.Label
    Friend WithEvents NOA19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI15 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI18 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' A LinkLabel raises LinkClicked rather than Click, so any Handles clause for it must name
    ''' that event.
    ''' </summary>
    Friend WithEvents AddNewRowLabel As System.Windows.Forms.LinkLabel

End Class
