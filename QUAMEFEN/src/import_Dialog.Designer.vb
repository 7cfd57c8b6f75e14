<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class import_Dialog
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label40 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblEmployee = New Telerik.WinControls.UI.RadLabel()
        Me.lblorgname = New Telerik.WinControls.UI.RadLabel()
        Me.cmbFinancialYear = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblFinancialYear = New Telerik.WinControls.UI.RadLabel()
        Me.cmbOldDeductee = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDeductee = New Telerik.WinControls.UI.RadLabel()
        Me.CmbChallan = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblChallan = New Telerik.WinControls.UI.RadLabel()
        Me.CmbOldOrg = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblOrganization = New Telerik.WinControls.UI.RadLabel()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BtnStart = New Telerik.WinControls.UI.RadButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbFileType = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPath = New Telerik.WinControls.UI.RadLabel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ChekSelect = New Telerik.WinControls.UI.RadCheckBox()
        Me.RdbMaster = New System.Windows.Forms.RadioButton()
        Me.RdbWithData = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label40
        '
        Me.Label40.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(105, 2)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(853, 46)
        Me.Label40.TabIndex = 64
        Me.Label40.Text = "Import Manager"
        Me.Label40.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label40)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(961, 46)
        Me.Panel1.TabIndex = 66
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.dsuiext_1_4108
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(75, 46)
        Me.PictureBox1.TabIndex = 65
        Me.PictureBox1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblEmployee)
        Me.Panel3.Controls.Add(Me.lblorgname)
        Me.Panel3.Controls.Add(Me.cmbFinancialYear)
        Me.Panel3.Controls.Add(Me.lblFinancialYear)
        Me.Panel3.Controls.Add(Me.cmbOldDeductee)
        Me.Panel3.Controls.Add(Me.lblDeductee)
        Me.Panel3.Controls.Add(Me.CmbChallan)
        Me.Panel3.Controls.Add(Me.lblChallan)
        Me.Panel3.Controls.Add(Me.CmbOldOrg)
        Me.Panel3.Controls.Add(Me.lblOrganization)
        Me.Panel3.Location = New System.Drawing.Point(146, 381)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(451, 38)
        Me.Panel3.TabIndex = 6
        Me.Panel3.Visible = False
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(23, 58)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(0, 13)
        Me.lblEmployee.TabIndex = 9
        '
        'lblorgname
        '
        Me.lblorgname.AutoSize = True
        Me.lblorgname.Location = New System.Drawing.Point(49, 21)
        Me.lblorgname.Name = "lblorgname"
        Me.lblorgname.Size = New System.Drawing.Size(0, 13)
        Me.lblorgname.TabIndex = 8
        '
        'cmbFinancialYear
        '
        Me.cmbFinancialYear.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbFinancialYear.FormattingEnabled = True
        Me.cmbFinancialYear.Location = New System.Drawing.Point(249, 94)
        Me.cmbFinancialYear.Name = "cmbFinancialYear"
        Me.cmbFinancialYear.Size = New System.Drawing.Size(192, 21)
        Me.cmbFinancialYear.TabIndex = 7
        Me.cmbFinancialYear.Visible = False
        '
        'lblFinancialYear
        '
        Me.lblFinancialYear.AutoSize = True
        Me.lblFinancialYear.Location = New System.Drawing.Point(29, 99)
        Me.lblFinancialYear.Name = "lblFinancialYear"
        Me.lblFinancialYear.Size = New System.Drawing.Size(107, 13)
        Me.lblFinancialYear.TabIndex = 6
        Me.lblFinancialYear.Text = "Select Financial Year"
        Me.lblFinancialYear.Visible = False
        '
        'cmbOldDeductee
        '
        Me.cmbOldDeductee.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbOldDeductee.FormattingEnabled = True
        Me.cmbOldDeductee.Location = New System.Drawing.Point(249, 40)
        Me.cmbOldDeductee.Name = "cmbOldDeductee"
        Me.cmbOldDeductee.Size = New System.Drawing.Size(192, 21)
        Me.cmbOldDeductee.TabIndex = 5
        Me.cmbOldDeductee.Visible = False
        '
        'lblDeductee
        '
        Me.lblDeductee.AutoSize = True
        Me.lblDeductee.Location = New System.Drawing.Point(29, 48)
        Me.lblDeductee.Name = "lblDeductee"
        Me.lblDeductee.Size = New System.Drawing.Size(87, 13)
        Me.lblDeductee.TabIndex = 4
        Me.lblDeductee.Text = "Select Deductee"
        Me.lblDeductee.Visible = False
        '
        'CmbChallan
        '
        Me.CmbChallan.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbChallan.FormattingEnabled = True
        Me.CmbChallan.Location = New System.Drawing.Point(249, 67)
        Me.CmbChallan.Name = "CmbChallan"
        Me.CmbChallan.Size = New System.Drawing.Size(192, 21)
        Me.CmbChallan.TabIndex = 3
        Me.CmbChallan.Visible = False
        '
        'lblChallan
        '
        Me.lblChallan.AutoSize = True
        Me.lblChallan.Location = New System.Drawing.Point(29, 75)
        Me.lblChallan.Name = "lblChallan"
        Me.lblChallan.Size = New System.Drawing.Size(75, 13)
        Me.lblChallan.TabIndex = 2
        Me.lblChallan.Text = "Select Challan"
        Me.lblChallan.Visible = False
        '
        'CmbOldOrg
        '
        Me.CmbOldOrg.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbOldOrg.FormattingEnabled = True
        Me.CmbOldOrg.Location = New System.Drawing.Point(249, 10)
        Me.CmbOldOrg.Name = "CmbOldOrg"
        Me.CmbOldOrg.Size = New System.Drawing.Size(189, 21)
        Me.CmbOldOrg.TabIndex = 1
        Me.CmbOldOrg.Visible = False
        '
        'lblOrganization
        '
        Me.lblOrganization.AutoSize = True
        Me.lblOrganization.Location = New System.Drawing.Point(29, 13)
        Me.lblOrganization.Name = "lblOrganization"
        Me.lblOrganization.Size = New System.Drawing.Size(99, 13)
        Me.lblOrganization.TabIndex = 0
        Me.lblOrganization.Text = "Select Organization"
        Me.lblOrganization.Visible = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(751, 347)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(94, 22)
        Me.Button3.TabIndex = 70
        Me.Button3.Text = "&Close"
        '
        'BtnStart
        '
        Me.BtnStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnStart.Enabled = False
        Me.BtnStart.ForeColor = System.Drawing.Color.White
        Me.BtnStart.Location = New System.Drawing.Point(651, 346)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(94, 22)
        Me.BtnStart.TabIndex = 0
        Me.BtnStart.Text = "&Start"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(168, 399)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Source"
        Me.Label1.Visible = False
        '
        'CmbFileType
        '
        Me.CmbFileType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbFileType.FormattingEnabled = True
        Me.CmbFileType.Items.Add("Valid F.V.U file")
        Me.CmbFileType.Items.Add("Multiple Valid F.V.U Files")
        Me.CmbFileType.Items.Add("Import from Previous application")
        Me.CmbFileType.Location = New System.Drawing.Point(298, 398)
        Me.CmbFileType.Name = "CmbFileType"
        Me.CmbFileType.Size = New System.Drawing.Size(299, 21)
        Me.CmbFileType.TabIndex = 1
        Me.CmbFileType.Visible = False
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.Location = New System.Drawing.Point(194, 139)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(0, 13)
        Me.lblPath.TabIndex = 73
        '
        'DataGridView1
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(27, 75)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Size = New System.Drawing.Size(854, 259)
        Me.DataGridView1.TabIndex = 74
        '
        'ChekSelect
        '
        Me.ChekSelect.AutoSize = True
        Me.ChekSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChekSelect.Location = New System.Drawing.Point(27, 52)
        Me.ChekSelect.Name = "ChekSelect"
        Me.ChekSelect.Size = New System.Drawing.Size(80, 17)
        Me.ChekSelect.TabIndex = 75
        Me.ChekSelect.Text = "Select All"
        '
        'RdbMaster
        '
        Me.RdbMaster.AutoSize = True
        Me.RdbMaster.Checked = True
        Me.RdbMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbMaster.Location = New System.Drawing.Point(178, 52)
        Me.RdbMaster.Name = "RdbMaster"
        Me.RdbMaster.Size = New System.Drawing.Size(119, 17)
        Me.RdbMaster.TabIndex = 76
        Me.RdbMaster.TabStop = True
        Me.RdbMaster.Text = "Master data only"
        Me.RdbMaster.UseVisualStyleBackColor = True
        Me.RdbMaster.Visible = False
        '
        'RdbWithData
        '
        Me.RdbWithData.AutoSize = True
        Me.RdbWithData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbWithData.Location = New System.Drawing.Point(325, 52)
        Me.RdbWithData.Name = "RdbWithData"
        Me.RdbWithData.Size = New System.Drawing.Size(245, 17)
        Me.RdbWithData.TabIndex = 77
        Me.RdbWithData.Text = "Master with data (Without Salary Data)"
        Me.RdbWithData.UseVisualStyleBackColor = True
        Me.RdbWithData.Visible = False
        '
        'import_Dialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.CancelButton = Me.Button3
        Me.ClientSize = New System.Drawing.Size(961, 548)
        Me.Controls.Add(Me.RdbWithData)
        Me.Controls.Add(Me.RdbMaster)
        Me.Controls.Add(Me.ChekSelect)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.BtnStart)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CmbFileType)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "import_Dialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Manager"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label40 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CmbOldOrg As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblOrganization As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnStart As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmbOldDeductee As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDeductee As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbChallan As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblChallan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbFinancialYear As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblFinancialYear As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblorgname As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblEmployee As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CmbFileType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblPath As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ChekSelect As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RdbMaster As System.Windows.Forms.RadioButton
    Friend WithEvents RdbWithData As System.Windows.Forms.RadioButton
End Class
