' Declares the designer-managed controls of a Telerik RadForm and frees its component container
' when the form is disposed. Each field is WithEvents, so any handler written with Handles on it
' is attached again whenever a control is assigned to that field. Dispose releases the container
' first and then the base form.
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCreditCardInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if components.Dispose throws, so the base
        ' form's own cleanup still happens.
        Try
            ' disposing is False on the finalizer path, where managed objects must be left alone,
            ' and components stays Nothing if the designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing on lets the base form make the same managed-versus-finalizer
            ' distinction.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Only some indexes of the txtAmoRec and txtSalary series are declared, for example txtSalary
    ''' 2, 3, 6, 7 and 12, so any code that looks these up by index cannot assume a full run of
    ''' numbers.
    ''' </summary>
    Friend WithEvents txtAmoRec3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtTP12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxablePerquisiteTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRecTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents NameOfPerquisitetxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpentTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtAmountSpent has all twelve indexes, 1 through 12, though they are declared out of order.
    ''' </summary>
    Friend WithEvents txtAmountSpent12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent4 As Telerik.WinControls.UI.RadTextBox

End Class
