<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmChallan
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Forms Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDateTimeColumn1 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn1 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.PnlWB = New Telerik.WinControls.UI.RadPanel()
        Me.PnlPanverfiyt = New Telerik.WinControls.UI.RadPanel()
        Me.DgvPanList = New Telerik.WinControls.UI.RadGridView()
        Me.Panel2 = New Telerik.WinControls.UI.RadPanel()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.btnPanvarify = New Telerik.WinControls.UI.RadButton()
        Me.Panel1 = New Telerik.WinControls.UI.RadPanel()
        Me.Pbr = New Telerik.WinControls.UI.RadProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnRefresh = New Telerik.WinControls.UI.RadButton()
        CType(Me.PnlWB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlWB.SuspendLayout()
        CType(Me.PnlPanverfiyt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPanverfiyt.SuspendLayout()
        CType(Me.DgvPanList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvPanList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPanvarify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Pbr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlWB
        '
        Me.PnlWB.Controls.Add(Me.PnlPanverfiyt)
        Me.PnlWB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlWB.Location = New System.Drawing.Point(0, 0)
        Me.PnlWB.Name = "PnlWB"
        Me.PnlWB.Size = New System.Drawing.Size(804, 471)
        Me.PnlWB.TabIndex = 1
        '
        'PnlPanverfiyt
        '
        Me.PnlPanverfiyt.Controls.Add(Me.DgvPanList)
        Me.PnlPanverfiyt.Controls.Add(Me.Panel2)
        Me.PnlPanverfiyt.Controls.Add(Me.Panel1)
        Me.PnlPanverfiyt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlPanverfiyt.Location = New System.Drawing.Point(0, 0)
        Me.PnlPanverfiyt.Name = "PnlPanverfiyt"
        Me.PnlPanverfiyt.Size = New System.Drawing.Size(804, 471)
        Me.PnlPanverfiyt.TabIndex = 1
        Me.PnlPanverfiyt.Visible = False
        '
        'DgvPanList
        '
        Me.DgvPanList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvPanList.Location = New System.Drawing.Point(0, 22)
        '
        'DgvPanList
        '
        Me.DgvPanList.MasterTemplate.AllowAddNewRow = False
        Me.DgvPanList.MasterTemplate.AllowAutoSizeColumns = False
        Me.DgvPanList.MasterTemplate.AllowCellContextMenu = False
        Me.DgvPanList.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvPanList.MasterTemplate.AllowColumnReorder = False
        Me.DgvPanList.MasterTemplate.AllowColumnResize = False
        Me.DgvPanList.MasterTemplate.AllowDeleteRow = False
        Me.DgvPanList.MasterTemplate.AllowDragToGroup = False
        Me.DgvPanList.MasterTemplate.AllowRowResize = False
        Me.DgvPanList.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.AllowGroup = False
        GridViewTextBoxColumn1.AllowSort = False
        GridViewTextBoxColumn1.HeaderText = "Challan No."
        GridViewTextBoxColumn1.Name = "column1"
        GridViewTextBoxColumn1.Width = 172
        GridViewDateTimeColumn1.AllowGroup = False
        GridViewDateTimeColumn1.AllowSort = False
        GridViewDateTimeColumn1.CustomFormat = "d"
        GridViewDateTimeColumn1.FormatString = "{0:d}"
        GridViewDateTimeColumn1.HeaderText = "Challan Date"
        GridViewDateTimeColumn1.Name = "column2"
        GridViewDateTimeColumn1.Width = 141
        GridViewTextBoxColumn2.AllowGroup = False
        GridViewTextBoxColumn2.AllowSort = False
        GridViewTextBoxColumn2.HeaderText = "BSR Code"
        GridViewTextBoxColumn2.Name = "column3"
        GridViewTextBoxColumn2.Width = 172
        GridViewDecimalColumn1.AllowGroup = False
        GridViewDecimalColumn1.AllowSort = False
        GridViewDecimalColumn1.FormatString = "{0:F2}"
        GridViewDecimalColumn1.HeaderText = "Challan Amount"
        GridViewDecimalColumn1.Name = "column4"
        GridViewDecimalColumn1.ShowUpDownButtons = False
        GridViewDecimalColumn1.Width = 172
        GridViewTextBoxColumn3.AllowGroup = False
        GridViewTextBoxColumn3.AllowSort = False
        GridViewTextBoxColumn3.HeaderText = "Status"
        GridViewTextBoxColumn3.Name = "column6"
        GridViewTextBoxColumn3.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewTextBoxColumn3.Width = 130
        GridViewTextBoxColumn3.WrapText = True
        GridViewTextBoxColumn4.HeaderText = "ChallanId"
        GridViewTextBoxColumn4.IsVisible = False
        GridViewTextBoxColumn4.Name = "ChallanId"
        GridViewTextBoxColumn4.Width = 47
        Me.DgvPanList.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewDateTimeColumn1, GridViewTextBoxColumn2, GridViewDecimalColumn1, GridViewTextBoxColumn3, GridViewTextBoxColumn4})
        Me.DgvPanList.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvPanList.MasterTemplate.EnableGrouping = False
        Me.DgvPanList.MasterTemplate.ShowFilteringRow = False
        Me.DgvPanList.MasterTemplate.ShowGroupedColumns = True
        Me.DgvPanList.Name = "DgvPanList"
        Me.DgvPanList.ReadOnly = True
        Me.DgvPanList.ShowGroupPanel = False
        Me.DgvPanList.Size = New System.Drawing.Size(804, 422)
        Me.DgvPanList.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnRefresh)
        Me.Panel2.Controls.Add(Me.RadButton1)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnPanvarify)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 444)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(804, 27)
        Me.Panel2.TabIndex = 5
        '
        'RadButton1
        '
        Me.RadButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadButton1.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton1.ForeColor = System.Drawing.Color.Maroon
        Me.RadButton1.Location = New System.Drawing.Point(460, 0)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(100, 24)
        Me.RadButton1.TabIndex = 8
        Me.RadButton1.Text = "Export To Excel"
        Me.RadButton1.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Maroon
        Me.btnClose.Location = New System.Drawing.Point(725, 0)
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
        Me.btnPanvarify.Location = New System.Drawing.Point(647, 0)
        Me.btnPanvarify.Name = "btnPanvarify"
        Me.btnPanvarify.Size = New System.Drawing.Size(75, 24)
        Me.btnPanvarify.TabIndex = 6
        Me.btnPanvarify.Text = "Verify"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Pbr)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(804, 22)
        Me.Panel1.TabIndex = 4
        '
        'Pbr
        '
        Me.Pbr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pbr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Pbr.Location = New System.Drawing.Point(1, 1)
        Me.Pbr.Name = "Pbr"
        Me.Pbr.Size = New System.Drawing.Size(801, 20)
        Me.Pbr.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 7000
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.Maroon
        Me.btnRefresh.Location = New System.Drawing.Point(566, 1)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 24)
        Me.btnRefresh.TabIndex = 9
        Me.btnRefresh.Text = "Refresh"
        '
        'FrmChallan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 471)
        Me.Controls.Add(Me.PnlWB)
        Me.Name = "FrmChallan"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Traces"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PnlWB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlWB.ResumeLayout(False)
        CType(Me.PnlPanverfiyt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlPanverfiyt.ResumeLayout(False)
        CType(Me.DgvPanList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvPanList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPanvarify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.Pbr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PnlWB As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PnlPanverfiyt As Telerik.WinControls.UI.RadPanel
    Friend WithEvents btnPanvarify As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents DgvPanList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Pbr As Telerik.WinControls.UI.RadProgressBar
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnRefresh As Telerik.WinControls.UI.RadButton
End Class
