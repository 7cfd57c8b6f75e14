<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMergeDeductee
    Inherits Telerik.WinControls.UI.RadForm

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

    'Written from the field list and the handlers (the designer code was not in the repository).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CommandBarStripElement2 = New Telerik.WinControls.UI.CommandBarStripElement() With {.Name = "CommandBarStripElement2"}
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel() With {.Name = "RadPanel1"}
        Me.RadPanel2 = New Telerik.WinControls.UI.RadPanel() With {.Name = "RadPanel2"}
        Me.Label1 = New System.Windows.Forms.Label() With {.Name = "Label1", .AutoSize = True, .Text = "Tick the deductee to keep (master); the others are merged into it."}
        Me.btnGo = New Telerik.WinControls.UI.RadButton() With {.Name = "btnGo", .Text = "Merge"}
        Me.DgActDeductee = New Telerik.WinControls.UI.RadGridView() With {.Name = "DgActDeductee"}
        Me.DgActMaster = New Telerik.WinControls.UI.RadGridView() With {.Name = "DgActMaster"}
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.btnGo.SetBounds(520, 5, 80, 26)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.Height = 36
        Me.RadPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.btnGo})
        Me.DgActDeductee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgActDeductee.AllowAddNewRow = False
        Me.DgActMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgActMaster.AllowAddNewRow = False
        Me.DgActMaster.ReadOnly = True
        Me.RadPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RadPanel2.Height = 120
        Me.RadPanel2.Controls.Add(Me.DgActMaster)
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.DgActDeductee)
        Me.Controls.Add(Me.RadPanel2)
        Me.Controls.Add(Me.RadPanel1)
        Me.Name = "FrmMergeDeductee"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Merge Deductees"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents DgActDeductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents DgActMaster As Telerik.WinControls.UI.RadGridView
End Class
