<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBulkPANResult
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' Controls
    Private pnlTitle As New System.Windows.Forms.Panel()
    Private lblTitle As New System.Windows.Forms.Label()
    Private lblX As New System.Windows.Forms.Label()

    Private pnlContent As New System.Windows.Forms.Panel()
    Private pnlFooter As New System.Windows.Forms.Panel()
    Private dgvResults As New System.Windows.Forms.DataGridView()
    Private btnExport As New System.Windows.Forms.Button()
    Private btnClose As New System.Windows.Forms.Button()
    Private btnPrev As New System.Windows.Forms.Button()
    Private btnNext As New System.Windows.Forms.Button()
    Private lblPage As New System.Windows.Forms.Label()

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Text = "FrmBulkPANResult"
    End Sub

End Class
