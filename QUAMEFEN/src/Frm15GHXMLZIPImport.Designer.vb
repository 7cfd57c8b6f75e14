<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm15GHXMLZIPImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm15GHXMLZIPImport))
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.BtnFileBrowse = New Telerik.WinControls.UI.RadButton()
        Me.TextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnImport = New Telerik.WinControls.UI.RadButton()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.pbr = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.PageOrg = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVOrganization = New Telerik.WinControls.UI.RadGridView()
        Me.PageMasterdetails = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVMasterDetails = New Telerik.WinControls.UI.RadGridView()
        Me.PageBasicDetail = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVBasicDetails = New Telerik.WinControls.UI.RadGridView()
        Me.PageIncomedetail = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVIncomeDetails = New Telerik.WinControls.UI.RadGridView()
        CType(Me.BtnFileBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView1.SuspendLayout()
        Me.PageOrg.SuspendLayout()
        CType(Me.DGVOrganization, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVOrganization.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageMasterdetails.SuspendLayout()
        CType(Me.DGVMasterDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVMasterDetails.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageBasicDetail.SuspendLayout()
        CType(Me.DGVBasicDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVBasicDetails.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageIncomedetail.SuspendLayout()
        CType(Me.DGVIncomeDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVIncomeDetails.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnFileBrowse
        '
        Me.BtnFileBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFileBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnFileBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnFileBrowse.ForeColor = System.Drawing.Color.Black
        Me.BtnFileBrowse.Location = New System.Drawing.Point(330, 9)
        Me.BtnFileBrowse.Name = "BtnFileBrowse"
        Me.BtnFileBrowse.Size = New System.Drawing.Size(136, 23)
        Me.BtnFileBrowse.TabIndex = 0
        Me.BtnFileBrowse.Text = "B&rowse For File"
        CType(Me.BtnFileBrowse.GetChildAt(0), Telerik.WinControls.RadItem).Text = "B&rowse For File"
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).NumberOfColors = 1
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(80, Byte), Integer))
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.VisualElement).ForeColor = System.Drawing.Color.White
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.RadElement).Alignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(12, 10)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(312, 20)
        Me.TextBox1.TabIndex = 1
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImport.ForeColor = System.Drawing.Color.Black
        Me.btnImport.Location = New System.Drawing.Point(472, 9)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(134, 23)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "I&mport"
        CType(Me.btnImport.GetChildAt(0), Telerik.WinControls.RadItem).Text = "I&mport"
        CType(Me.btnImport.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).NumberOfColors = 1
        CType(Me.btnImport.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        CType(Me.btnImport.GetChildAt(0).GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(80, Byte), Integer))
        CType(Me.btnImport.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.VisualElement).ForeColor = System.Drawing.Color.White
        CType(Me.btnImport.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.RadElement).Alignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnClose
        '
        Me.BtnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnClose.ForeColor = System.Drawing.Color.Black
        Me.BtnClose.Location = New System.Drawing.Point(612, 9)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(114, 23)
        Me.BtnClose.TabIndex = 5
        Me.BtnClose.Text = "&Close"
        CType(Me.BtnClose.GetChildAt(0), Telerik.WinControls.RadItem).Text = "&Close"
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).NumberOfColors = 1
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(80, Byte), Integer))
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.VisualElement).ForeColor = System.Drawing.Color.White
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.RadElement).Alignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbr
        '
        Me.pbr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.pbr.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.pbr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.pbr.Location = New System.Drawing.Point(0, 393)
        Me.pbr.MarqueeAnimationSpeed = 10
        Me.pbr.Name = "pbr"
        Me.pbr.Size = New System.Drawing.Size(730, 24)
        Me.pbr.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbr.TabIndex = 6
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'RadPanel1
        '
        Me.RadPanel1.BackgroundImage = CType(resources.GetObject("RadPanel1.BackgroundImage"), System.Drawing.Image)
        Me.RadPanel1.Controls.Add(Me.TextBox1)
        Me.RadPanel1.Controls.Add(Me.BtnFileBrowse)
        Me.RadPanel1.Controls.Add(Me.BtnClose)
        Me.RadPanel1.Controls.Add(Me.btnImport)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.Location = New System.Drawing.Point(0, 0)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(738, 39)
        Me.RadPanel1.TabIndex = 7
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).NumberOfColors = 1
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.Transparent
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'RadPageView1
        '
        Me.RadPageView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadPageView1.Controls.Add(Me.PageOrg)
        Me.RadPageView1.Controls.Add(Me.PageMasterdetails)
        Me.RadPageView1.Controls.Add(Me.PageBasicDetail)
        Me.RadPageView1.Controls.Add(Me.PageIncomedetail)
        Me.RadPageView1.Location = New System.Drawing.Point(0, 45)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.SelectedPage = Me.PageIncomedetail
        Me.RadPageView1.Size = New System.Drawing.Size(730, 342)
        Me.RadPageView1.TabIndex = 8
        Me.RadPageView1.Text = "RadPageView1"
        CType(Me.RadPageView1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        CType(Me.RadPageView1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewElement).ItemSpacing = 3
        CType(Me.RadPageView1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).BackColor = System.Drawing.Color.White
        '
        'PageOrg
        '
        Me.PageOrg.Controls.Add(Me.DGVOrganization)
        Me.PageOrg.Location = New System.Drawing.Point(10, 37)
        Me.PageOrg.Name = "PageOrg"
        Me.PageOrg.Size = New System.Drawing.Size(709, 294)
        Me.PageOrg.Text = "Organization Details"
        '
        'DGVOrganization
        '
        Me.DGVOrganization.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVOrganization.HideSelection = True
        Me.DGVOrganization.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.DGVOrganization.MasterTemplate.AllowAddNewRow = False
        Me.DGVOrganization.MasterTemplate.AllowCellContextMenu = False
        Me.DGVOrganization.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVOrganization.MasterTemplate.AllowDeleteRow = False
        Me.DGVOrganization.MasterTemplate.AllowDragToGroup = False
        Me.DGVOrganization.MasterTemplate.AllowEditRow = False
        Me.DGVOrganization.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.HeaderText = "Organization Name"
        GridViewTextBoxColumn1.Name = "ColumnOrgName"
        GridViewTextBoxColumn1.Width = 374
        GridViewTextBoxColumn2.HeaderText = "Financial Year"
        GridViewTextBoxColumn2.Name = "ColumnFinyear"
        GridViewTextBoxColumn2.Width = 87
        GridViewTextBoxColumn3.HeaderText = "Quarter"
        GridViewTextBoxColumn3.Name = "ColumnQuarter"
        GridViewTextBoxColumn3.Width = 103
        GridViewTextBoxColumn4.HeaderText = "TAN Number"
        GridViewTextBoxColumn4.Name = "ColumnTan"
        GridViewTextBoxColumn4.Width = 127
        Me.DGVOrganization.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4})
        Me.DGVOrganization.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVOrganization.MasterTemplate.EnableSorting = False
        Me.DGVOrganization.Name = "DGVOrganization"
        Me.DGVOrganization.ReadOnly = True
        Me.DGVOrganization.ShowGroupPanel = False
        Me.DGVOrganization.Size = New System.Drawing.Size(709, 294)
        Me.DGVOrganization.TabIndex = 1
        Me.DGVOrganization.Text = "RadGridView1"
        '
        'PageMasterdetails
        '
        Me.PageMasterdetails.Controls.Add(Me.DGVMasterDetails)
        Me.PageMasterdetails.Location = New System.Drawing.Point(10, 37)
        Me.PageMasterdetails.Name = "PageMasterdetails"
        Me.PageMasterdetails.Size = New System.Drawing.Size(709, 294)
        Me.PageMasterdetails.Text = "Master Details"
        '
        'DGVMasterDetails
        '
        Me.DGVMasterDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVMasterDetails.HideSelection = True
        Me.DGVMasterDetails.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.DGVMasterDetails.MasterTemplate.AllowAddNewRow = False
        Me.DGVMasterDetails.MasterTemplate.AllowCellContextMenu = False
        Me.DGVMasterDetails.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVMasterDetails.MasterTemplate.AllowDeleteRow = False
        Me.DGVMasterDetails.MasterTemplate.AllowDragToGroup = False
        Me.DGVMasterDetails.MasterTemplate.AllowEditRow = False
        Me.DGVMasterDetails.MasterTemplate.AutoGenerateColumns = False
        Me.DGVMasterDetails.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVMasterDetails.MasterTemplate.EnableSorting = False
        Me.DGVMasterDetails.Name = "DGVMasterDetails"
        Me.DGVMasterDetails.ReadOnly = True
        Me.DGVMasterDetails.ShowGroupPanel = False
        Me.DGVMasterDetails.Size = New System.Drawing.Size(709, 294)
        Me.DGVMasterDetails.TabIndex = 4
        Me.DGVMasterDetails.Text = "RadGridView1"
        '
        'PageBasicDetail
        '
        Me.PageBasicDetail.Controls.Add(Me.DGVBasicDetails)
        Me.PageBasicDetail.Location = New System.Drawing.Point(10, 37)
        Me.PageBasicDetail.Name = "PageBasicDetail"
        Me.PageBasicDetail.Size = New System.Drawing.Size(709, 294)
        Me.PageBasicDetail.Text = "Basic Details"
        '
        'DGVBasicDetails
        '
        Me.DGVBasicDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVBasicDetails.HideSelection = True
        Me.DGVBasicDetails.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.DGVBasicDetails.MasterTemplate.AllowAddNewRow = False
        Me.DGVBasicDetails.MasterTemplate.AllowCellContextMenu = False
        Me.DGVBasicDetails.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVBasicDetails.MasterTemplate.AllowDeleteRow = False
        Me.DGVBasicDetails.MasterTemplate.AllowDragToGroup = False
        Me.DGVBasicDetails.MasterTemplate.AllowEditRow = False
        Me.DGVBasicDetails.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVBasicDetails.MasterTemplate.EnableSorting = False
        Me.DGVBasicDetails.Name = "DGVBasicDetails"
        Me.DGVBasicDetails.ReadOnly = True
        Me.DGVBasicDetails.ShowGroupPanel = False
        Me.DGVBasicDetails.Size = New System.Drawing.Size(709, 294)
        Me.DGVBasicDetails.TabIndex = 3
        Me.DGVBasicDetails.Text = "RadGridView1"
        '
        'PageIncomedetail
        '
        Me.PageIncomedetail.Controls.Add(Me.DGVIncomeDetails)
        Me.PageIncomedetail.Location = New System.Drawing.Point(10, 37)
        Me.PageIncomedetail.Name = "PageIncomedetail"
        Me.PageIncomedetail.Size = New System.Drawing.Size(709, 294)
        Me.PageIncomedetail.Text = "Income Details"
        '
        'DGVIncomeDetails
        '
        Me.DGVIncomeDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVIncomeDetails.HideSelection = True
        Me.DGVIncomeDetails.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.DGVIncomeDetails.MasterTemplate.AllowAddNewRow = False
        Me.DGVIncomeDetails.MasterTemplate.AllowCellContextMenu = False
        Me.DGVIncomeDetails.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVIncomeDetails.MasterTemplate.AllowDeleteRow = False
        Me.DGVIncomeDetails.MasterTemplate.AllowDragToGroup = False
        Me.DGVIncomeDetails.MasterTemplate.AllowEditRow = False
        Me.DGVIncomeDetails.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVIncomeDetails.MasterTemplate.EnableSorting = False
        Me.DGVIncomeDetails.Name = "DGVIncomeDetails"
        Me.DGVIncomeDetails.ReadOnly = True
        Me.DGVIncomeDetails.ShowGroupPanel = False
        Me.DGVIncomeDetails.Size = New System.Drawing.Size(709, 294)
        Me.DGVIncomeDetails.TabIndex = 4
        Me.DGVIncomeDetails.Text = "RadGridView1"
        '
        'Frm15GHXMLZIPImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(738, 429)
        Me.Controls.Add(Me.RadPageView1)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.pbr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Frm15GHXMLZIPImport"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Form 15GH Import"
        CType(Me.BtnFileBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView1.ResumeLayout(False)
        Me.PageOrg.ResumeLayout(False)
        CType(Me.DGVOrganization.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVOrganization, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageMasterdetails.ResumeLayout(False)
        CType(Me.DGVMasterDetails.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVMasterDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageBasicDetail.ResumeLayout(False)
        CType(Me.DGVBasicDetails.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVBasicDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageIncomedetail.ResumeLayout(False)
        CType(Me.DGVIncomeDetails.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVIncomeDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnFileBrowse As Telerik.WinControls.UI.RadButton
    Friend WithEvents TextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnImport As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents pbr As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents PageOrg As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageMasterdetails As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageBasicDetail As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DGVOrganization As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DGVBasicDetails As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DGVMasterDetails As Telerik.WinControls.UI.RadGridView
    Friend WithEvents PageIncomedetail As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DGVIncomeDetails As Telerik.WinControls.UI.RadGridView
End Class
