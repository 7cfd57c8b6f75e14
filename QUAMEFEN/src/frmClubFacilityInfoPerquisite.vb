' Holds the designer-side declarations for a Telerik RadForm: text box, label and panel fields,
' plus a Dispose override that releases the designer's component container before the base form
' cleans up. The fields here are only declared, so each stays Nothing until some code assigns a
' control to it.
Imports System.Windows.Forms
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmClubFacilityInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone. The container is Nothing when no component was ever added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Always reached, so the base form releases its own resources whether or not the
            ' container existed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause on these fields receive their events.
    ''' Assigning a new control to a field moves those handlers to it.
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
    ''' The numbered fields are distinct variables, not an array, so any code covering them must
    ''' name each one.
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

#Region "Declaration"

#Region "Data Dispaly"

#End Region


#End Region

#Region "Form Validations"


#End Region

End Class
