<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTracesNew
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PnlWB = New Telerik.WinControls.UI.RadPanel()
        Me.PnlPanverfiyt = New Telerik.WinControls.UI.RadPanel()
        Me.DgvPanList = New Telerik.WinControls.UI.RadGridView()
        Me.Panel2 = New Telerik.WinControls.UI.RadPanel()
        Me.btnRefresh = New Telerik.WinControls.UI.RadButton()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.btnPanvarify = New Telerik.WinControls.UI.RadButton()
        Me.Panel1 = New Telerik.WinControls.UI.RadPanel()
        Me.Pbr = New Telerik.WinControls.UI.RadProgressBar()
        Me.Wb1 = New QUAMEFEN.WebBrowserEx()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PnlWB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlWB.SuspendLayout()
        CType(Me.PnlPanverfiyt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPanverfiyt.SuspendLayout()
        CType(Me.DgvPanList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvPanList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.btnRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPanvarify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Pbr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlWB
        '
        Me.PnlWB.Controls.Add(Me.PnlPanverfiyt)
        Me.PnlWB.Controls.Add(Me.Wb1)
        Me.PnlWB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlWB.Location = New System.Drawing.Point(0, 0)
        Me.PnlWB.Name = "PnlWB"
        Me.PnlWB.Size = New System.Drawing.Size(373, 128)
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
        Me.PnlPanverfiyt.Size = New System.Drawing.Size(373, 128)
        Me.PnlPanverfiyt.TabIndex = 1
        Me.PnlPanverfiyt.Visible = False
        '
        'DgvPanList
        '
        Me.DgvPanList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvPanList.Location = New System.Drawing.Point(0, 22)
        '
        '
        '
        Me.DgvPanList.MasterTemplate.AllowAddNewRow = False
        Me.DgvPanList.MasterTemplate.AllowAutoSizeColumns = False
        Me.DgvPanList.MasterTemplate.AllowCellContextMenu = False
        Me.DgvPanList.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvPanList.MasterTemplate.AllowColumnResize = False
        Me.DgvPanList.MasterTemplate.AllowDeleteRow = False
        Me.DgvPanList.MasterTemplate.AllowDragToGroup = False
        Me.DgvPanList.MasterTemplate.AllowRowResize = False
        Me.DgvPanList.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvPanList.MasterTemplate.EnableGrouping = False
        Me.DgvPanList.MasterTemplate.ShowFilteringRow = False
        Me.DgvPanList.MasterTemplate.ShowGroupedColumns = True
        Me.DgvPanList.Name = "DgvPanList"
        Me.DgvPanList.ShowGroupPanel = False
        Me.DgvPanList.Size = New System.Drawing.Size(373, 79)
        Me.DgvPanList.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnRefresh)
        Me.Panel2.Controls.Add(Me.RadButton1)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnPanvarify)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 101)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(373, 27)
        Me.Panel2.TabIndex = 5
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.Maroon
        Me.btnRefresh.Location = New System.Drawing.Point(143, 1)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(70, 24)
        Me.btnRefresh.TabIndex = 10
        Me.btnRefresh.Text = "Refresh"
        '
        'RadButton1
        '
        Me.RadButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadButton1.Enabled = False
        Me.RadButton1.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadButton1.ForeColor = System.Drawing.Color.Maroon
        Me.RadButton1.Location = New System.Drawing.Point(40, 0)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(100, 24)
        Me.RadButton1.TabIndex = 9
        Me.RadButton1.Text = "Export To Excel"
        Me.RadButton1.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Maroon
        Me.btnClose.Location = New System.Drawing.Point(294, 0)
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
        Me.btnPanvarify.Location = New System.Drawing.Point(216, 0)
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
        Me.Panel1.Size = New System.Drawing.Size(373, 22)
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
        Me.Pbr.Size = New System.Drawing.Size(370, 20)
        Me.Pbr.TabIndex = 0
        '
        'Wb1
        '
        Me.Wb1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wb1.Location = New System.Drawing.Point(0, 0)
        Me.Wb1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Wb1.Name = "Wb1"
        Me.Wb1.ScriptErrorsSuppressed = True
        Me.Wb1.Size = New System.Drawing.Size(373, 128)
        Me.Wb1.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 6000
        '
        'FrmTracesNewSelenium
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(373, 128)
        Me.Controls.Add(Me.PnlWB)
        Me.Name = "FrmTracesNewSelenium"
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
        CType(Me.btnRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPanvarify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.Pbr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wb1 As WebBrowserEx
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
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnRefresh As Telerik.WinControls.UI.RadButton
End Class
