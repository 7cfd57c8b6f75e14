' Declares controls for a Telerik RadForm: per-row labels, text boxes, check boxes and buttons
' named with a row-number suffix, plus a link label and a run of text boxes built at construction.
' Friend WithEvents lets other code in the assembly reach each control and lets Handles clauses
' bind to its events.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMotorCarPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls that share a numeric suffix belong to the same row. The declarations are not in row
    ''' order, so search by suffix rather than by position.
    ''' </summary>
    Friend WithEvents SNO20 As Label
    Friend WithEvents NOP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO19 As Label
    Friend WithEvents CheckBox20 As CheckBox
    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents txtTP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox15 As CheckBox
    Friend WithEvents CheckBox18 As CheckBox
    Friend WithEvents NOP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO15 As Label
    Friend WithEvents SNO18 As Label
    Friend WithEvents NOP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI15 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI18 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' WithEvents lets a handler with a Handles clause on LinkClicked attach to this link label.
    ''' </summary>
    Friend WithEvents AddNewRowLabel As LinkLabel
    ' Recovered amounts of rows 16 to 24, loaded and locked with their row; the form has no column that shows them.
    Friend WithEvents TERP16 As New Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' As New creates each box when the form object is built, so these fields are not Nothing from
    ''' construction on, unlike the declarations above them.
    ''' </summary>
    Friend WithEvents TERP17 As New Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TERP18 As New Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TERP19 As New Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TERP20 As New Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TERP21 As New Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TERP22 As New Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TERP23 As New Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TERP24 As New Telerik.WinControls.UI.RadTextBox
#End Region

End Class
