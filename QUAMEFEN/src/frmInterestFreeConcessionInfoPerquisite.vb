' Designer part of a Telerik RadForm that declares its controls and frees its component container
' before the base form disposes.
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInterestFreeConcessionInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not from finalization, and only
            ' if the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still disposes even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents txtMaxMonOut10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents txtMaxMonOutTotal As Telerik.WinControls.UI.RadTextBox

    Private radiochecker As Integer

End Class
