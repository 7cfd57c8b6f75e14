' Holds, as the designer-generated part of a form, its menu items and link label as WithEvents
' fields, plus private fields for panel positions and load state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new control to a field
    ''' rebinds those handlers.
    ''' </summary>
    Friend WithEvents DownloadPDFGeneratorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewTDSTCSCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KnowYourPanDetailsEmployeeOrgToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TaxCalculatorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LinkLabel10 As LinkLabel
    Friend WithEvents OtherToolsToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents CalculatorToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents NotepadToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem As ToolStripMenuItem

#Region "DECLARATION"
    ''' <summary>
    ''' Dim at class level makes these Private; Short caps each value at 32767.
    ''' </summary>
    Dim pnlImportManagementtop As Short
    Dim pnlAdministrationtop As Short
    Dim pnlHelptop As Short
    Dim pnlRevisedReturnTop As Short
    Dim CurrentActiveForm As String
    Dim iVer As Integer
    Dim LoadType As Boolean
    ''' <summary>
    ''' Until assigned, the String is Nothing and the Boolean is False.
    ''' </summary>
    Dim ControlPosition As String, CheckBool As Boolean

#End Region

End Class
