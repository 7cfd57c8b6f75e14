' Holds the designer-declared part of a Telerik RadForm: numbered and total RadTextBox fields, a
' labelled name box, two panels and twelve ChkIsRailAir check boxes, plus the Dispose override
' that tears the form down. Dispose first releases the shared components container, then always
' hands off to the base form.
Imports DataAccessLayer
Imports GenricClass

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFreeTransportInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring each control WithEvents lets any Handles clause on these names attach
    ''' automatically whenever the field is assigned.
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
    ''' Declaration order of these fields has no effect on behaviour, so the descending suffixes
    ''' here need not match any on-screen order.
    ''' </summary>
    Friend WithEvents ChkIsRailAir12 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir11 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir10 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir9 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir8 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir7 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir6 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir5 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir4 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir1 As System.Windows.Forms.CheckBox

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees base disposal still runs even if disposing the container
        ' throws.
        Try
            ' The container is only touched on an explicit Dispose call, and is skipped when no
            ' designer component ever created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on both the disposing and non-disposing paths.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
