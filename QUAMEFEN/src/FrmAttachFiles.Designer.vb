<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmAttachFiles
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar() With {.Name = "RadTitleBar1", .Text = "Attach Files"}
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel() With {.Name = "RadPanel1"}
        Me.RadSplitButton1 = New Telerik.WinControls.UI.RadSplitButton() With {.Name = "RadSplitButton1", .Text = "Attach"}
        Me.RadMenuItem1 = New Telerik.WinControls.UI.RadMenuItem("Attach (copy file)") With {.Name = "RadMenuItem1"}
        Me.RadMenuSeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem() With {.Name = "RadMenuSeparatorItem1"}
        Me.RadMenuItem2 = New Telerik.WinControls.UI.RadMenuItem("Attach (link only)") With {.Name = "RadMenuItem2"}
        Me.RadButton2 = New Telerik.WinControls.UI.RadButton() With {.Name = "RadButton2", .Text = "Detach"}
        Me.RadButton3 = New Telerik.WinControls.UI.RadButton() With {.Name = "RadButton3", .Text = "Delete"}
        Me.RadButton4 = New Telerik.WinControls.UI.RadButton() With {.Name = "RadButton4", .Text = "Open"}
        Me.RadButton5 = New Telerik.WinControls.UI.RadButton() With {.Name = "RadButton5", .Text = "Rename"}
        Me.RadButton6 = New Telerik.WinControls.UI.RadButton() With {.Name = "RadButton6", .Text = "Close"}
        Me.DgvMain = New Telerik.WinControls.UI.RadGridView() With {.Name = "DgvMain"}
        Me.Dgv = New Telerik.WinControls.UI.RadGridView() With {.Name = "Dgv"}
        Me.SuspendLayout()
        Me.RadSplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RadMenuItem1, Me.RadMenuSeparatorItem1, Me.RadMenuItem2})
        Me.RadSplitButton1.SetBounds(6, 6, 110, 26)
        Me.RadButton2.SetBounds(122, 6, 80, 26)
        Me.RadButton3.SetBounds(208, 6, 80, 26)
        Me.RadButton4.SetBounds(294, 6, 80, 26)
        Me.RadButton5.SetBounds(380, 6, 80, 26)
        Me.RadButton6.SetBounds(466, 6, 80, 26)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RadPanel1.Height = 38
        Me.RadPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadSplitButton1, Me.RadButton2, Me.RadButton3, Me.RadButton4, Me.RadButton5, Me.RadButton6})
        Me.DgvMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.DgvMain.Height = 230
        Me.DgvMain.ReadOnly = True
        Me.DgvMain.AllowAddNewRow = False
        'Dgv: 0 Sr. No. (numbered in CellFormatting), 1 file name, 2 original path, 3 path opened, 4 copied, 5 FileID, 6 remarks, 7 extension
        Me.Dgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv.AllowAddNewRow = False
        Me.Dgv.AutoGenerateColumns = False
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "SrNo", .HeaderText = "Sr. No.", .Width = 50})
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "FileName", .HeaderText = "File Name", .Width = 160})
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "FilePath", .HeaderText = "Original Path", .Width = 200})
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "LocalPath", .HeaderText = "Path", .Width = 258})
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewCheckBoxColumn() With {.Name = "IsLocal", .HeaderText = "Copied", .Width = 60})
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "FileID", .HeaderText = "FileID", .IsVisible = False})
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "Remarks", .HeaderText = "Remarks", .Width = 160})
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "Ext", .HeaderText = "Ext", .IsVisible = False})
        Me.ClientSize = New System.Drawing.Size(820, 520)
        Me.Controls.Add(Me.Dgv)
        Me.Controls.Add(Me.DgvMain)
        Me.Controls.Add(Me.RadPanel1)
        Me.Name = "FrmAttachFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Attach Files"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadButton6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton4 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents DgvMain As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Dgv As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadSplitButton1 As Telerik.WinControls.UI.RadSplitButton
    Friend WithEvents RadMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
End Class
