' Partial class of a Telerik RadForm that declares controls and a Dispose override. The controls
' are text boxes named by prefix and numeric suffix, total boxes, two panels, labels and a set of
' numbered dropdown lists. Disposal first releases the components container, then runs the base
' form's disposal.
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFreeEducationInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this partial class bind to these controls'
    ''' events, and Friend keeps the controls reachable from other code in the same assembly.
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Exactly twelve facility dropdowns are declared, suffixes 12 down to 1, so code that walks
    ''' them by suffix can count on that range.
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

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, where disposing is True,
            ' and only if the container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally means the base RadForm still disposes even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
