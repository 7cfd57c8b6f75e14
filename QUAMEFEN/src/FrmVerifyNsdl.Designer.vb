<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVerifyNsdl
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVerifyNsdl))
        Me.panel1 = New Telerik.WinControls.UI.RadPanel
        Me.button1 = New Telerik.WinControls.UI.RadButton
        Me.panel2 = New Telerik.WinControls.UI.RadPanel
        Me.PnlControls = New Telerik.WinControls.UI.RadPanel
        Me.Dgv = New Telerik.WinControls.UI.RadGridView
        Me.label1 = New Telerik.WinControls.UI.RadLabel
        Me.lblMatch = New Telerik.WinControls.UI.RadLabel
        Me.Wb = New System.Windows.Forms.WebBrowser
        Me.radLabel1 = New Telerik.WinControls.UI.RadLabel
        CType(Me.panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel1.SuspendLayout()
        CType(Me.button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel2.SuspendLayout()
        CType(Me.PnlControls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlControls.SuspendLayout()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.radLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.button1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panel1.Location = New System.Drawing.Point(0, 359)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(600, 41)
        Me.panel1.TabIndex = 1
        CType(Me.panel1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(245, 8)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(110, 24)
        Me.button1.TabIndex = 0
        Me.button1.Text = "&Close"
        '
        'panel2
        '
        Me.panel2.Controls.Add(Me.PnlControls)
        Me.panel2.Controls.Add(Me.Wb)
        Me.panel2.Controls.Add(Me.radLabel1)
        Me.panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel2.Location = New System.Drawing.Point(0, 0)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(600, 359)
        Me.panel2.TabIndex = 2
        CType(Me.panel2.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'PnlControls
        '
        Me.PnlControls.Controls.Add(Me.Dgv)
        Me.PnlControls.Controls.Add(Me.label1)
        Me.PnlControls.Controls.Add(Me.lblMatch)
        Me.PnlControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlControls.Location = New System.Drawing.Point(0, 0)
        Me.PnlControls.Name = "PnlControls"
        Me.PnlControls.Size = New System.Drawing.Size(600, 359)
        Me.PnlControls.TabIndex = 2
        Me.PnlControls.Visible = False
        CType(Me.PnlControls.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'Dgv
        '
        Me.Dgv.HideSelection = True
        Me.Dgv.Location = New System.Drawing.Point(3, 33)
        Me.Dgv.MasterTemplate.AllowAddNewRow = False
        Me.Dgv.MasterTemplate.AllowCellContextMenu = False
        Me.Dgv.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.Dgv.MasterTemplate.AllowDeleteRow = False
        Me.Dgv.MasterTemplate.AllowDragToGroup = False
        Me.Dgv.MasterTemplate.AllowEditRow = False
        Me.Dgv.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.HeaderText = "Description"
        GridViewTextBoxColumn1.Name = "column1"
        GridViewTextBoxColumn1.Width = 239
        GridViewTextBoxColumn2.HeaderText = "Submit Value"
        GridViewTextBoxColumn2.Name = "column2"
        GridViewTextBoxColumn2.Width = 179
        GridViewTextBoxColumn3.HeaderText = "Received Value"
        GridViewTextBoxColumn3.Name = "column3"
        GridViewTextBoxColumn3.Width = 177
        Me.Dgv.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3})
        Me.Dgv.MasterTemplate.EnableAlternatingRowColor = True
        Me.Dgv.MasterTemplate.EnableGrouping = False
        Me.Dgv.MasterTemplate.EnableSorting = False
        Me.Dgv.MasterTemplate.ShowRowHeaderColumn = False
        Me.Dgv.Name = "Dgv"
        Me.Dgv.ReadOnly = True
        Me.Dgv.ShowGroupPanel = False
        Me.Dgv.Size = New System.Drawing.Size(594, 182)
        Me.Dgv.TabIndex = 3
        Me.Dgv.Text = "radGridView1"
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(12, 218)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(544, 110)
        Me.label1.TabIndex = 2
        Me.label1.Text = resources.GetString("label1.Text")
        '
        'lblMatch
        '
        Me.lblMatch.AutoSize = False
        Me.lblMatch.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMatch.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatch.Location = New System.Drawing.Point(0, 0)
        Me.lblMatch.Name = "lblMatch"
        Me.lblMatch.Size = New System.Drawing.Size(600, 30)
        Me.lblMatch.TabIndex = 0
        Me.lblMatch.Text = "label1"
        Me.lblMatch.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Wb
        '
        Me.Wb.Location = New System.Drawing.Point(114, 271)
        Me.Wb.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Wb.Name = "Wb"
        Me.Wb.Size = New System.Drawing.Size(92, 78)
        Me.Wb.TabIndex = 1
        Me.Wb.Visible = False
        '
        'radLabel1
        '
        Me.radLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radLabel1.Location = New System.Drawing.Point(12, 9)
        Me.radLabel1.Name = "radLabel1"
        Me.radLabel1.Size = New System.Drawing.Size(109, 17)
        Me.radLabel1.TabIndex = 0
        Me.radLabel1.Text = "Please Wait ......"
        Me.radLabel1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmVerifyNsdl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmVerifyNsdl"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Challan Verification"
        CType(Me.panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel1.ResumeLayout(False)
        CType(Me.button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel2.ResumeLayout(False)
        Me.panel2.PerformLayout()
        CType(Me.PnlControls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlControls.ResumeLayout(False)
        Me.PnlControls.PerformLayout()
        CType(Me.Dgv.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.radLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents panel1 As Telerik.WinControls.UI.RadPanel
    Private WithEvents button1 As Telerik.WinControls.UI.RadButton
    Private WithEvents panel2 As Telerik.WinControls.UI.RadPanel
    Private WithEvents PnlControls As Telerik.WinControls.UI.RadPanel
    Private WithEvents Dgv As Telerik.WinControls.UI.RadGridView
    Private WithEvents label1 As Telerik.WinControls.UI.RadLabel
    Private WithEvents lblMatch As Telerik.WinControls.UI.RadLabel
    Private WithEvents Wb As System.Windows.Forms.WebBrowser
    Private WithEvents radLabel1 As Telerik.WinControls.UI.RadLabel
End Class
