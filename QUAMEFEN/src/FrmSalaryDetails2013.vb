' Declares the controls of a designer-managed Telerik form (a grid, a panel, labels, a text box
' and a check box) along with three form-level state fields.
Imports DataAccessLayer
Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses, and reassigning
    ''' a field moves that binding to the new control.
    ''' </summary>
    Friend WithEvents DgvSuperannuation As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel337A As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkStandarddeduction As System.Windows.Forms.CheckBox

    Dim LoadType As Boolean

    Dim dgvedit As String

    Dim RecState As Integer

End Class
