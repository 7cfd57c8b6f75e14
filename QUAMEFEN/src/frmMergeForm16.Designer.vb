<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeForm16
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
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn1 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn2 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn3 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Me.PnlPanverfiyt = New Telerik.WinControls.UI.RadPanel()
        Me.DgvPanList = New Telerik.WinControls.UI.RadGridView()
        Me.Panel2 = New Telerik.WinControls.UI.RadPanel()
        Me.btnLocation = New Telerik.WinControls.UI.RadButton()
        Me.btnMerge = New Telerik.WinControls.UI.RadButton()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.btnPanvarify = New Telerik.WinControls.UI.RadButton()
        Me.Panel1 = New Telerik.WinControls.UI.RadPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PnlPanverfiyt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPanverfiyt.SuspendLayout()
        CType(Me.DgvPanList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvPanList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.btnLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPanvarify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlPanverfiyt
        '
        Me.PnlPanverfiyt.Controls.Add(Me.DgvPanList)
        Me.PnlPanverfiyt.Controls.Add(Me.Panel2)
        Me.PnlPanverfiyt.Controls.Add(Me.Panel1)
        Me.PnlPanverfiyt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlPanverfiyt.Location = New System.Drawing.Point(0, 0)
        Me.PnlPanverfiyt.Name = "PnlPanverfiyt"
        Me.PnlPanverfiyt.Size = New System.Drawing.Size(808, 403)
        Me.PnlPanverfiyt.TabIndex = 1
        '
        'DgvPanList
        '
        Me.DgvPanList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvPanList.Location = New System.Drawing.Point(0, 66)
        '
        'DgvPanList
        '
        Me.DgvPanList.MasterTemplate.AllowAddNewRow = False
        Me.DgvPanList.MasterTemplate.AllowAutoSizeColumns = False
        Me.DgvPanList.MasterTemplate.AllowCellContextMenu = False
        Me.DgvPanList.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvPanList.MasterTemplate.AllowColumnReorder = False
        Me.DgvPanList.MasterTemplate.AllowDeleteRow = False
        Me.DgvPanList.MasterTemplate.AllowDragToGroup = False
        Me.DgvPanList.MasterTemplate.AllowRowResize = False
        Me.DgvPanList.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.AllowGroup = False
        GridViewTextBoxColumn1.AllowSort = False
        GridViewTextBoxColumn1.HeaderText = "Deductee PAN"
        GridViewTextBoxColumn1.Name = "column3"
        GridViewTextBoxColumn1.Width = 418
        GridViewCheckBoxColumn1.HeaderText = "Part A"
        GridViewCheckBoxColumn1.Name = "PartA"
        GridViewCheckBoxColumn1.Width = 124
        GridViewCheckBoxColumn2.HeaderText = "Part B"
        GridViewCheckBoxColumn2.Name = "PartB"
        GridViewCheckBoxColumn2.Width = 131
        GridViewCheckBoxColumn3.HeaderText = "Merged"
        GridViewCheckBoxColumn3.Name = "Merged"
        GridViewCheckBoxColumn3.Width = 117
        Me.DgvPanList.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewCheckBoxColumn1, GridViewCheckBoxColumn2, GridViewCheckBoxColumn3})
        Me.DgvPanList.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvPanList.MasterTemplate.EnableGrouping = False
        Me.DgvPanList.MasterTemplate.ShowFilteringRow = False
        Me.DgvPanList.MasterTemplate.ShowGroupedColumns = True
        Me.DgvPanList.Name = "DgvPanList"
        Me.DgvPanList.ReadOnly = True
        Me.DgvPanList.ShowGroupPanel = False
        Me.DgvPanList.Size = New System.Drawing.Size(808, 307)
        Me.DgvPanList.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnLocation)
        Me.Panel2.Controls.Add(Me.btnMerge)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnPanvarify)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 373)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(808, 30)
        Me.Panel2.TabIndex = 5
        '
        'btnLocation
        '
        Me.btnLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLocation.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLocation.ForeColor = System.Drawing.Color.Maroon
        Me.btnLocation.Location = New System.Drawing.Point(456, 3)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(100, 24)
        Me.btnLocation.TabIndex = 9
        Me.btnLocation.Text = "Forms Location"
        '
        'btnMerge
        '
        Me.btnMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMerge.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMerge.ForeColor = System.Drawing.Color.Maroon
        Me.btnMerge.Location = New System.Drawing.Point(562, 3)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Size = New System.Drawing.Size(63, 24)
        Me.btnMerge.TabIndex = 8
        Me.btnMerge.Text = "Merge"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Maroon
        Me.btnClose.Location = New System.Drawing.Point(729, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'btnPanvarify
        '
        Me.btnPanvarify.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPanvarify.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPanvarify.ForeColor = System.Drawing.Color.Maroon
        Me.btnPanvarify.Location = New System.Drawing.Point(631, 3)
        Me.btnPanvarify.Name = "btnPanvarify"
        Me.btnPanvarify.Size = New System.Drawing.Size(89, 24)
        Me.btnPanvarify.TabIndex = 6
        Me.btnPanvarify.Text = "Sign with DSC"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(808, 66)
        Me.Panel1.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(56, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(399, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "3. Files not containing PartA/PartB or Multiple PartB files will not be merge"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(56, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(465, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "2. PartB file must contains PAN number as in PartA file and contains PartB in fil" &
    "e names"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(56, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(338, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "1. PartA file must contain PAN Number and PartA in file names"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Note"
        '
        'frmMergeForm16
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 403)
        Me.Controls.Add(Me.PnlPanverfiyt)
        Me.Name = "frmMergeForm16"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Merge Form 16 (Part A and Part B)"
        CType(Me.PnlPanverfiyt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlPanverfiyt.ResumeLayout(False)
        CType(Me.DgvPanList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvPanList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.btnLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMerge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPanvarify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlPanverfiyt As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Panel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents btnLocation As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnMerge As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPanvarify As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents DgvPanList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
End Class
