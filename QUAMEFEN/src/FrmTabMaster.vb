' Designer-generated partial definition of a Telerik RadForm that holds its menu items, folder
' dialog and financial-year drop-down, plus three integer fields and an import flag; the
' constructor builds the controls and Dispose releases the component container before the base
' form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmTabMaster
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields receive their events, and
    ''' reassigning a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents HoneyDewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaxCalculatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoTls As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualTls As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CleanDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportManagementToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportFromFVUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportMultipleFVUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IMportFromOldApplicationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShortKeysDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FeedBackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmbFinYear As Telerik.WinControls.UI.RadDropDownList

    ''' <summary>
    ''' These start at 0 until other code assigns them.
    ''' </summary>
    Dim comb1 As Int32
    Dim comb2 As Int32
    Dim FinalCombination As Int32
    ''' <summary>
    ''' Starts False; Friend lets any code in the assembly set it.
    ''' </summary>
    Friend CloseIMportDialog As Boolean = False

    ''' <summary>
    ''' Control fields stay Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed parts are released only on an explicit Dispose, not from the finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases so the base RadForm releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
