' Builds the layout of a borderless import window: a custom title bar on top, and a filled panel
' holding a main data grid, a read-only five-column error list below it, validate and close
' buttons, a marquee progress bar and an error-count label. InitializeComponent creates every
' control, so it must run before any control field is used. The BeginInit/SuspendLayout pairs hold
' off layout until all properties are set. Dispose releases the component container that owns the
' context menu.
Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shared, so the value outlives this form and is seen by every instance. It starts empty and
    ''' keeps its content until code resets it.
    ''' </summary>
    Public Shared ImportedTransactionIds As String = ""


#Region "Class member"
    Public DSOrg As DataSet
    Public sImpType As String
    Public templateType As String
    Private GovtORGtype As Boolean
    Private DtDeductee As DataTable
    Private challanID() As String
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer. They
            ' may be Nothing if InitializeComponent never ran.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing the components
            ' throws.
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
        Me.components = New System.ComponentModel.Container()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnValidate = New Telerik.WinControls.UI.RadButton()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.btnExit = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.pbr = New System.Windows.Forms.ProgressBar()
        Me.btnExportexcel = New Telerik.WinControls.UI.RadButton()
        Me.dgvErrorList = New Telerik.WinControls.UI.RadGridView()
        Me.dgv = New Telerik.WinControls.UI.RadGridView()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        CType(Me.btnValidate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExportexcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvErrorList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvErrorList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'btnValidate
        '
        Me.btnValidate.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnValidate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnValidate.ForeColor = System.Drawing.Color.Black
        Me.btnValidate.Location = New System.Drawing.Point(690, 345)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(136, 23)
        Me.btnValidate.TabIndex = 1
        Me.btnValidate.Text = "&Validate && Import Data"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Import Master Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Location = New System.Drawing.Point(832, 345)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(91, 23)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "&Close"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 376)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Total Error(s) : "
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(2, 345)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "* Mandatory Fields"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 18)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Import Master Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'pbr
        '
        Me.pbr.BackColor = System.Drawing.Color.Cornsilk
        Me.pbr.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.pbr.ForeColor = System.Drawing.Color.Firebrick
        Me.pbr.Location = New System.Drawing.Point(105, 345)
        Me.pbr.MarqueeAnimationSpeed = 10
        Me.pbr.Name = "pbr"
        Me.pbr.Size = New System.Drawing.Size(575, 22)
        Me.pbr.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbr.TabIndex = 5
        '
        'btnExportexcel
        '
        Me.btnExportexcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnExportexcel.Location = New System.Drawing.Point(832, 372)
        Me.btnExportexcel.Name = "btnExportexcel"
        Me.btnExportexcel.Size = New System.Drawing.Size(89, 23)
        Me.btnExportexcel.TabIndex = 6
        Me.btnExportexcel.Text = "Export to Excel"
        Me.btnExportexcel.Visible = False
        '
        'dgvErrorList
        '
        Me.dgvErrorList.HideSelection = True
        Me.dgvErrorList.Location = New System.Drawing.Point(5, 398)
        '
        '
        '
        Me.dgvErrorList.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.dgvErrorList.MasterTemplate.AllowAddNewRow = False
        Me.dgvErrorList.MasterTemplate.AllowCellContextMenu = False
        Me.dgvErrorList.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.dgvErrorList.MasterTemplate.AllowDeleteRow = False
        Me.dgvErrorList.MasterTemplate.AllowDragToGroup = False
        Me.dgvErrorList.MasterTemplate.AllowEditRow = False
        GridViewTextBoxColumn1.AllowFiltering = False
        GridViewTextBoxColumn1.AllowGroup = False
        GridViewTextBoxColumn1.AllowSort = False
        GridViewTextBoxColumn1.HeaderText = "Sr.No."
        GridViewTextBoxColumn1.Name = "Column1"
        GridViewTextBoxColumn1.Width = 69
        GridViewTextBoxColumn2.AllowFiltering = False
        GridViewTextBoxColumn2.AllowGroup = False
        GridViewTextBoxColumn2.AllowSort = False
        GridViewTextBoxColumn2.HeaderText = "Row No"
        GridViewTextBoxColumn2.Name = "Column2"
        GridViewTextBoxColumn2.Width = 66
        GridViewTextBoxColumn3.AllowFiltering = False
        GridViewTextBoxColumn3.AllowGroup = False
        GridViewTextBoxColumn3.AllowSort = False
        GridViewTextBoxColumn3.HeaderText = "Column Header"
        GridViewTextBoxColumn3.Name = "Column3"
        GridViewTextBoxColumn3.Width = 205
        GridViewTextBoxColumn4.HeaderText = "ColName"
        GridViewTextBoxColumn4.IsVisible = False
        GridViewTextBoxColumn4.Name = "Column5"
        GridViewTextBoxColumn4.Width = 48
        GridViewTextBoxColumn5.AllowFiltering = False
        GridViewTextBoxColumn5.AllowGroup = False
        GridViewTextBoxColumn5.AllowSort = False
        GridViewTextBoxColumn5.HeaderText = "Description"
        GridViewTextBoxColumn5.Name = "Column4"
        GridViewTextBoxColumn5.Width = 566
        Me.dgvErrorList.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4, GridViewTextBoxColumn5})
        Me.dgvErrorList.MasterTemplate.EnableAlternatingRowColor = True
        Me.dgvErrorList.MasterTemplate.EnableGrouping = False
        Me.dgvErrorList.MasterTemplate.EnableSorting = False
        Me.dgvErrorList.Name = "dgvErrorList"
        Me.dgvErrorList.ReadOnly = True
        Me.dgvErrorList.ShowGroupPanel = False
        Me.dgvErrorList.Size = New System.Drawing.Size(924, 238)
        Me.dgvErrorList.TabIndex = 7
        Me.dgvErrorList.Text = "RadGridView1"
        '
        'dgv
        '
        Me.dgv.HideSelection = True
        Me.dgv.Location = New System.Drawing.Point(5, 32)
        '
        '
        '
        Me.dgv.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.dgv.MasterTemplate.AllowAddNewRow = False
        Me.dgv.MasterTemplate.AllowCellContextMenu = False
        Me.dgv.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.dgv.MasterTemplate.AllowDeleteRow = False
        Me.dgv.MasterTemplate.AllowDragToGroup = False
        Me.dgv.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        Me.dgv.MasterTemplate.EnableAlternatingRowColor = True
        Me.dgv.MasterTemplate.EnableGrouping = False
        Me.dgv.MasterTemplate.EnableSorting = False
        Me.dgv.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.dgv.Name = "dgv"
        Me.dgv.ShowGroupPanel = False
        Me.dgv.Size = New System.Drawing.Size(924, 307)
        Me.dgv.TabIndex = 8
        Me.dgv.Text = "RadGridView1"
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.TabControl1)
        Me.RadPanel1.Controls.Add(Me.Label4)
        Me.RadPanel1.Controls.Add(Me.Label1)
        Me.RadPanel1.Controls.Add(Me.dgv)
        Me.RadPanel1.Controls.Add(Me.dgvErrorList)
        Me.RadPanel1.Controls.Add(Me.Label3)
        Me.RadPanel1.Controls.Add(Me.btnExportexcel)
        Me.RadPanel1.Controls.Add(Me.Label2)
        Me.RadPanel1.Controls.Add(Me.btnExit)
        Me.RadPanel1.Controls.Add(Me.btnValidate)
        Me.RadPanel1.Controls.Add(Me.pbr)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(935, 639)
        Me.RadPanel1.TabIndex = 9
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(234, 10)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(203, 21)
        Me.TabControl1.TabIndex = 9
        Me.TabControl1.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(195, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(195, 0)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.RootElement.AutoSize = True
        Me.RadTitleBar1.RootElement.UseDefaultDisabledPaint = True
        Me.RadTitleBar1.Size = New System.Drawing.Size(935, 30)
        Me.RadTitleBar1.TabIndex = 47
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Import data from Excel"
        '
        'FrmImportExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(935, 669)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmImportExcel"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import data from Excel"
        CType(Me.btnValidate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExportexcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvErrorList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvErrorList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' The single ampersand makes V the access key, and the doubled one shows a literal ampersand
    ''' in the caption.
    ''' </summary>
    Friend WithEvents btnValidate As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' Marquee style shows activity only, so setting Value draws no percentage.
    ''' </summary>
    Friend WithEvents pbr As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Starts hidden, so it stays unseen until code sets Visible.
    ''' </summary>
    Friend WithEvents btnExportexcel As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Column names do not follow display order. The hidden ColName column is named Column5, and
    ''' Description is Column4.
    ''' </summary>
    Friend WithEvents dgvErrorList As Telerik.WinControls.UI.RadGridView
    ''' <summary>
    ''' Users cannot add or delete rows, columns fill the grid width, and a click selects the whole
    ''' row.
    ''' </summary>
    Friend WithEvents dgv As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    ''' <summary>
    ''' With FormBorderStyle set to None, this docked bar gives the form its caption, and it does
    ''' not allow resizing.
    ''' </summary>
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    ''' <summary>
    ''' Hidden and only 21 pixels high, with zero-height pages, so it shows no content.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage

End Class
