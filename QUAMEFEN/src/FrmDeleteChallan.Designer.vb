<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDeleteChallan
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDeleteChallan))
        Me.DGVChallanDetail = New System.Windows.Forms.DataGridView()
        Me.GenerateSelectionQuery1 = New WindowsControlLibrary1.GenerateSelectionQuery()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.PnlFind = New System.Windows.Forms.Panel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.TstrOrgList = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.TstrFinyear = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.TstrMonth = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TstrBtnFind = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TstrEditChallan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        CType(Me.DGVChallanDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlFind.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVChallanDetail
        '
        Me.DGVChallanDetail.AllowUserToAddRows = False
        Me.DGVChallanDetail.AllowUserToDeleteRows = False
        Me.DGVChallanDetail.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(233, Byte), Integer))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(101, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.White
        Me.DGVChallanDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DGVChallanDetail.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(228, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVChallanDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DGVChallanDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVChallanDetail.DefaultCellStyle = DataGridViewCellStyle11
        Me.DGVChallanDetail.Location = New System.Drawing.Point(8, 118)
        Me.DGVChallanDetail.MultiSelect = False
        Me.DGVChallanDetail.Name = "DGVChallanDetail"
        Me.DGVChallanDetail.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(228, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVChallanDetail.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DGVChallanDetail.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(101, Byte), Integer))
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.White
        Me.DGVChallanDetail.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.DGVChallanDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVChallanDetail.Size = New System.Drawing.Size(1021, 517)
        Me.DGVChallanDetail.TabIndex = 0
        '
        'GenerateSelectionQuery1
        '
        Me.GenerateSelectionQuery1.BackColor = System.Drawing.Color.Transparent
        Me.GenerateSelectionQuery1.Location = New System.Drawing.Point(12, 13)
        Me.GenerateSelectionQuery1.Name = "GenerateSelectionQuery1"
        Me.GenerateSelectionQuery1.Size = New System.Drawing.Size(846, 62)
        Me.GenerateSelectionQuery1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(725, 46)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "F&ind"
        Me.Button1.ThemeName = "ValrelixETDS"
        '
        'PnlFind
        '
        Me.PnlFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlFind.Controls.Add(Me.Label1)
        Me.PnlFind.Controls.Add(Me.Button1)
        Me.PnlFind.Controls.Add(Me.GenerateSelectionQuery1)
        Me.PnlFind.Location = New System.Drawing.Point(0, 41)
        Me.PnlFind.Name = "PnlFind"
        Me.PnlFind.Size = New System.Drawing.Size(1035, 75)
        Me.PnlFind.TabIndex = 8
        Me.PnlFind.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1009, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 22)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "X"
        Me.Label1.ThemeName = "ValrelixETDS"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.Tan
        Me.ToolStrip1.BackgroundImage = CType(resources.GetObject("ToolStrip1.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.TstrOrgList, Me.ToolStripLabel2, Me.TstrFinyear, Me.ToolStripLabel3, Me.TstrMonth, Me.ToolStripSeparator1, Me.TstrBtnFind, Me.ToolStripButtonDelete, Me.ToolStripSeparator2, Me.TstrEditChallan, Me.ToolStripButtonClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1036, 38)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel1.Image = My.Resources.Resources.localsec_1_5110
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(104, 35)
        Me.ToolStripLabel1.Text = "Organization"
        '
        'TstrOrgList
        '
        Me.TstrOrgList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TstrOrgList.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TstrOrgList.DropDownWidth = 300
        Me.TstrOrgList.Name = "TstrOrgList"
        Me.TstrOrgList.Size = New System.Drawing.Size(180, 38)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(97, 35)
        Me.ToolStripLabel2.Text = "Financial Year"
        '
        'TstrFinyear
        '
        Me.TstrFinyear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TstrFinyear.Items.AddRange(New Object() {"2009-10", "2008-09", "2007-08"})
        Me.TstrFinyear.Name = "TstrFinyear"
        Me.TstrFinyear.Size = New System.Drawing.Size(121, 38)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(49, 35)
        Me.ToolStripLabel3.Text = "Month"
        '
        'TstrMonth
        '
        Me.TstrMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TstrMonth.Items.AddRange(New Object() {"April", "May", "June", "July", "August", "September", "October", "November", "December", "January", "February", "March"})
        Me.TstrMonth.Name = "TstrMonth"
        Me.TstrMonth.Size = New System.Drawing.Size(121, 38)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'TstrBtnFind
        '
        Me.TstrBtnFind.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TstrBtnFind.ForeColor = System.Drawing.Color.Black
        Me.TstrBtnFind.Image = My.Resources.Resources.Find
        Me.TstrBtnFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TstrBtnFind.Name = "TstrBtnFind"
        Me.TstrBtnFind.Size = New System.Drawing.Size(54, 35)
        Me.TstrBtnFind.Text = "&Find"
        '
        'ToolStripButtonDelete
        '
        Me.ToolStripButtonDelete.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonDelete.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonDelete.Image = My.Resources.Resources.trash_b_32x32
        Me.ToolStripButtonDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDelete.Name = "ToolStripButtonDelete"
        Me.ToolStripButtonDelete.Size = New System.Drawing.Size(69, 35)
        Me.ToolStripButtonDelete.Text = "&Delete"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        '
        'TstrEditChallan
        '
        Me.TstrEditChallan.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TstrEditChallan.ForeColor = System.Drawing.Color.Black
        Me.TstrEditChallan.Image = My.Resources.Resources.eudcedit_1_2
        Me.TstrEditChallan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TstrEditChallan.Name = "TstrEditChallan"
        Me.TstrEditChallan.Size = New System.Drawing.Size(51, 35)
        Me.TstrEditChallan.Text = "&Edit"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonClose.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonClose.Image = My.Resources.Resources.delete_32x321
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(62, 35)
        Me.ToolStripButtonClose.Text = "&Close"
        '
        'FrmDeleteChallan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1036, 647)
        Me.Controls.Add(Me.PnlFind)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.DGVChallanDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmDeleteChallan"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DeleteChallan"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.DGVChallanDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlFind.ResumeLayout(False)
        Me.PnlFind.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGVChallanDetail As DataGridView
    Friend WithEvents GenerateSelectionQuery1 As WindowsControlLibrary1.GenerateSelectionQuery
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents TstrOrgList As ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents TstrFinyear As ToolStripComboBox
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents TstrMonth As ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonClose As ToolStripButton
    Friend WithEvents PnlFind As Panel
    Friend WithEvents TstrBtnFind As ToolStripButton
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TstrEditChallan As System.Windows.Forms.ToolStripButton
End Class
