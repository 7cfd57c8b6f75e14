' Designer-maintained half of a Telerik RadForm that declares its controls: row-numbered text
' boxes for salary, amount recovered and taxable perquisite values, matching total boxes, a name
' box and twelve numbered facility dropdowns. The Dispose override releases the designer's
' component container before the base form tears itself down.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGasWaterElectricityInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' A False disposing value means the call came from the finalizer, so managed objects
            ' are left alone; components stays Nothing when the designer registered no
            ' container-owned components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form disposes its own handle and child controls, so each control declared
            ' below is released here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in other parts of this partial class attach to these controls'
    ''' events through Handles clauses.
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
    ''' <summary>
    ''' These three boxes sit apart from the numbered rows and hold the totals for the salary,
    ''' amount-recovered and taxable perquisite columns.
    ''' </summary>
    Friend WithEvents txtTaxablePerquisiteTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRecTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents NameOfPerquisitetxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The twelve facility dropdowns are numbered 1 to 12, one per row.
    ''' </summary>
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
    Friend WithEvents ddFacilityProvided1 As Telerik.WinControls.UI.RadDropDownList

End Class
