Imports Telerik.WinControls
Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDigitalSignature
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
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn10 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.SigVisible = New Telerik.WinControls.UI.RadCheckBox()
        Me.button1 = New Telerik.WinControls.UI.RadButton()
        Me.groupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.button5 = New Telerik.WinControls.UI.RadButton()
        Me.label3 = New Telerik.WinControls.UI.RadLabel()
        Me.inputBox = New Telerik.WinControls.UI.RadTextBox()
        Me.label2 = New Telerik.WinControls.UI.RadLabel()
        Me.button4 = New Telerik.WinControls.UI.RadButton()
        Me.outputBox = New Telerik.WinControls.UI.RadTextBox()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DebugBox = New Telerik.WinControls.UI.RadTextBox()
        Me.button2 = New Telerik.WinControls.UI.RadButton()
        Me.certTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.label10 = New Telerik.WinControls.UI.RadLabel()
        Me.passwordBox = New Telerik.WinControls.UI.RadTextBox()
        Me.label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Dgv = New Telerik.WinControls.UI.RadGridView()
        Me.ComboBox1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.Dgv_Usb = New Telerik.WinControls.UI.RadGridView()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.PbarDG = New System.Windows.Forms.ProgressBar()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        CType(Me.SigVisible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.groupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox2.SuspendLayout()
        CType(Me.button5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inputBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.button4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.outputBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DebugBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.certTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.passwordBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv_Usb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv_Usb.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SigVisible
        '
        Me.SigVisible.Location = New System.Drawing.Point(93, 298)
        Me.SigVisible.Name = "SigVisible"
        Me.SigVisible.Size = New System.Drawing.Size(178, 18)
        Me.SigVisible.TabIndex = 36
        Me.SigVisible.Text = "Check to make visible signature"
        Me.SigVisible.ThemeName = "ValrelixETDS"
        Me.SigVisible.ToggleState = Telerik.WinControls.Enumerations.ToggleState.[On]
        Me.SigVisible.Visible = False
        '
        'button1
        '
        Me.button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.button1.Location = New System.Drawing.Point(369, 292)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(74, 23)
        Me.button1.TabIndex = 35
        Me.button1.Text = "Sign"
        Me.button1.ThemeName = "ValrelixETDS"
        '
        'groupBox2
        '
        Me.groupBox2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.groupBox2.Controls.Add(Me.button5)
        Me.groupBox2.Controls.Add(Me.label3)
        Me.groupBox2.Controls.Add(Me.inputBox)
        Me.groupBox2.Controls.Add(Me.label2)
        Me.groupBox2.Controls.Add(Me.button4)
        Me.groupBox2.Controls.Add(Me.outputBox)
        Me.groupBox2.HeaderText = ""
        Me.groupBox2.Location = New System.Drawing.Point(8, 5)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(452, 16)
        Me.groupBox2.TabIndex = 37
        Me.groupBox2.TabStop = False
        Me.groupBox2.ThemeName = "ValrelixETDS"
        '
        'button5
        '
        Me.button5.Location = New System.Drawing.Point(367, 48)
        Me.button5.Name = "button5"
        Me.button5.Size = New System.Drawing.Size(74, 20)
        Me.button5.TabIndex = 13
        Me.button5.Text = "Browse"
        '
        'label3
        '
        Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(13, 51)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(40, 16)
        Me.label3.TabIndex = 15
        Me.label3.Text = "Target"
        '
        'inputBox
        '
        Me.inputBox.Location = New System.Drawing.Point(77, 18)
        Me.inputBox.Name = "inputBox"
        Me.inputBox.Size = New System.Drawing.Size(283, 20)
        Me.inputBox.TabIndex = 12
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(13, 21)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(43, 16)
        Me.label2.TabIndex = 16
        Me.label2.Text = "Source"
        '
        'button4
        '
        Me.button4.Location = New System.Drawing.Point(367, 18)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(74, 20)
        Me.button4.TabIndex = 14
        Me.button4.Text = "Browse"
        '
        'outputBox
        '
        Me.outputBox.Location = New System.Drawing.Point(77, 48)
        Me.outputBox.Name = "outputBox"
        Me.outputBox.Size = New System.Drawing.Size(283, 20)
        Me.outputBox.TabIndex = 17
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button3.Location = New System.Drawing.Point(12, 294)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 38
        Me.Button3.Text = "Button3"
        Me.Button3.ThemeName = "ValrelixETDS"
        Me.Button3.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(12, 27)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(82, 17)
        Me.RadioButton1.TabIndex = 39
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "DSC By Pfx "
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(181, 27)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(106, 17)
        Me.RadioButton2.TabIndex = 40
        Me.RadioButton2.Text = "DSC By Browser"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.DebugBox)
        Me.Panel1.Controls.Add(Me.button2)
        Me.Panel1.Controls.Add(Me.certTextBox)
        Me.Panel1.Controls.Add(Me.label10)
        Me.Panel1.Controls.Add(Me.passwordBox)
        Me.Panel1.Controls.Add(Me.label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(447, 221)
        Me.Panel1.TabIndex = 49
        '
        'DebugBox
        '
        Me.DebugBox.AutoSize = False
        Me.DebugBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DebugBox.Location = New System.Drawing.Point(9, 79)
        Me.DebugBox.Multiline = True
        Me.DebugBox.Name = "DebugBox"
        Me.DebugBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DebugBox.Size = New System.Drawing.Size(429, 137)
        Me.DebugBox.TabIndex = 32
        '
        'button2
        '
        Me.button2.Location = New System.Drawing.Point(364, 12)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(74, 20)
        Me.button2.TabIndex = 28
        Me.button2.Text = "Browse"
        '
        'certTextBox
        '
        Me.certTextBox.Location = New System.Drawing.Point(76, 12)
        Me.certTextBox.Name = "certTextBox"
        Me.certTextBox.Size = New System.Drawing.Size(281, 20)
        Me.certTextBox.TabIndex = 27
        '
        'label10
        '
        Me.label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label10.Location = New System.Drawing.Point(11, 57)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(58, 16)
        Me.label10.TabIndex = 29
        Me.label10.Text = "Password"
        '
        'passwordBox
        '
        Me.passwordBox.Location = New System.Drawing.Point(76, 53)
        Me.passwordBox.Name = "passwordBox"
        Me.passwordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.passwordBox.Size = New System.Drawing.Size(201, 20)
        Me.passwordBox.TabIndex = 31
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(11, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(60, 16)
        Me.label1.TabIndex = 30
        Me.label1.Text = "Certificate"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Dgv)
        Me.Panel2.Controls.Add(Me.ComboBox1)
        Me.Panel2.Location = New System.Drawing.Point(12, 49)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(447, 226)
        Me.Panel2.TabIndex = 50
        Me.Panel2.Visible = False
        '
        'Dgv
        '
        Me.Dgv.Location = New System.Drawing.Point(3, 6)
        '
        'Dgv.MasterTemplate
        '
        Me.Dgv.MasterTemplate.AllowAddNewRow = False
        Me.Dgv.MasterTemplate.AllowCellContextMenu = False
        Me.Dgv.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.Dgv.MasterTemplate.AllowColumnReorder = False
        Me.Dgv.MasterTemplate.AllowColumnResize = False
        Me.Dgv.MasterTemplate.AllowDeleteRow = False
        Me.Dgv.MasterTemplate.AllowDragToGroup = False
        Me.Dgv.MasterTemplate.AllowEditRow = False
        Me.Dgv.MasterTemplate.AutoGenerateColumns = False
        Me.Dgv.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.HeaderText = "Name"
        GridViewTextBoxColumn1.Name = "column1"
        GridViewTextBoxColumn1.Width = 145
        GridViewTextBoxColumn2.HeaderText = "Signed By"
        GridViewTextBoxColumn2.Name = "column2"
        GridViewTextBoxColumn2.Width = 123
        GridViewTextBoxColumn3.HeaderText = "Valid From"
        GridViewTextBoxColumn3.Name = "column3"
        GridViewTextBoxColumn3.Width = 77
        GridViewTextBoxColumn4.HeaderText = "Valid Till"
        GridViewTextBoxColumn4.Name = "column4"
        GridViewTextBoxColumn4.Width = 76
        GridViewTextBoxColumn5.HeaderText = "Index"
        GridViewTextBoxColumn5.IsVisible = False
        GridViewTextBoxColumn5.Name = "column5"
        GridViewTextBoxColumn5.Width = 45
        Me.Dgv.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4, GridViewTextBoxColumn5})
        Me.Dgv.MasterTemplate.EnableAlternatingRowColor = True
        Me.Dgv.MasterTemplate.EnableGrouping = False
        Me.Dgv.MasterTemplate.EnableSorting = False
        Me.Dgv.MasterTemplate.ShowFilteringRow = False
        Me.Dgv.Name = "Dgv"
        Me.Dgv.ReadOnly = True
        Me.Dgv.ShowGroupPanel = False
        Me.Dgv.Size = New System.Drawing.Size(439, 215)
        Me.Dgv.TabIndex = 50
        Me.Dgv.Text = "RadGridView1"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(418, 123)
        Me.ComboBox1.MaxDropDownItems = 20
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(29, 20)
        Me.ComboBox1.TabIndex = 48
        Me.ComboBox1.Visible = False
        '
        'Dgv_Usb
        '
        Me.Dgv_Usb.Location = New System.Drawing.Point(3, 6)
        '
        'Dgv_Usb.MasterTemplate
        '
        Me.Dgv_Usb.MasterTemplate.AllowAddNewRow = False
        Me.Dgv_Usb.MasterTemplate.AllowCellContextMenu = False
        Me.Dgv_Usb.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.Dgv_Usb.MasterTemplate.AllowColumnReorder = False
        Me.Dgv_Usb.MasterTemplate.AllowColumnResize = False
        Me.Dgv_Usb.MasterTemplate.AllowDeleteRow = False
        Me.Dgv_Usb.MasterTemplate.AllowDragToGroup = False
        Me.Dgv_Usb.MasterTemplate.AllowEditRow = False
        Me.Dgv_Usb.MasterTemplate.AutoGenerateColumns = False
        Me.Dgv_Usb.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn6.HeaderText = "Name"
        GridViewTextBoxColumn6.Name = "column1"
        GridViewTextBoxColumn6.Width = 145
        GridViewTextBoxColumn7.HeaderText = "Signed By"
        GridViewTextBoxColumn7.Name = "column2"
        GridViewTextBoxColumn7.Width = 123
        GridViewTextBoxColumn8.HeaderText = "Valid From"
        GridViewTextBoxColumn8.Name = "column3"
        GridViewTextBoxColumn8.Width = 77
        GridViewTextBoxColumn9.HeaderText = "Valid Till"
        GridViewTextBoxColumn9.Name = "column4"
        GridViewTextBoxColumn9.Width = 76
        GridViewTextBoxColumn10.HeaderText = "Index"
        GridViewTextBoxColumn10.IsVisible = False
        GridViewTextBoxColumn10.Name = "column5"
        GridViewTextBoxColumn10.Width = 45
        Me.Dgv_Usb.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn6, GridViewTextBoxColumn7, GridViewTextBoxColumn8, GridViewTextBoxColumn9, GridViewTextBoxColumn10})
        Me.Dgv_Usb.MasterTemplate.EnableAlternatingRowColor = True
        Me.Dgv_Usb.MasterTemplate.EnableGrouping = False
        Me.Dgv_Usb.MasterTemplate.EnableSorting = False
        Me.Dgv_Usb.MasterTemplate.ShowFilteringRow = False
        Me.Dgv_Usb.Name = "Dgv_Usb"
        Me.Dgv_Usb.ReadOnly = True
        Me.Dgv_Usb.ShowGroupPanel = False
        Me.Dgv_Usb.Size = New System.Drawing.Size(439, 213)
        Me.Dgv_Usb.TabIndex = 51
        Me.Dgv_Usb.Text = "RadGridView1"
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(468, 30)
        Me.RadTitleBar1.TabIndex = 51
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Digital Signature Login"
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.PbarDG)
        Me.RadPanel1.Controls.Add(Me.Panel3)
        Me.RadPanel1.Controls.Add(Me.RadioButton3)
        Me.RadPanel1.Controls.Add(Me.Panel2)
        Me.RadPanel1.Controls.Add(Me.Panel1)
        Me.RadPanel1.Controls.Add(Me.RadioButton2)
        Me.RadPanel1.Controls.Add(Me.RadioButton1)
        Me.RadPanel1.Controls.Add(Me.Button3)
        Me.RadPanel1.Controls.Add(Me.groupBox2)
        Me.RadPanel1.Controls.Add(Me.SigVisible)
        Me.RadPanel1.Controls.Add(Me.button1)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Padding = New System.Windows.Forms.Padding(2)
        Me.RadPanel1.Size = New System.Drawing.Size(468, 321)
        Me.RadPanel1.TabIndex = 52
        '
        'PbarDG
        '
        Me.PbarDG.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.PbarDG.Location = New System.Drawing.Point(13, 278)
        Me.PbarDG.Name = "PbarDG"
        Me.PbarDG.Size = New System.Drawing.Size(446, 11)
        Me.PbarDG.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PbarDG.TabIndex = 53
        Me.PbarDG.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Dgv_Usb)
        Me.Panel3.Location = New System.Drawing.Point(12, 49)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(447, 226)
        Me.Panel3.TabIndex = 52
        Me.Panel3.Visible = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(364, 27)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton3.TabIndex = 51
        Me.RadioButton3.Text = "DSC By Token"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'frmDigitalSignature
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(468, 351)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDigitalSignature"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Digital Signature Login"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.SigVisible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.groupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        CType(Me.button5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inputBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.button4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.outputBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DebugBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.certTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.passwordBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Dgv.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv_Usb.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv_Usb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents SigVisible As RadCheckBox
    Private WithEvents button1 As RadButton
    Private WithEvents groupBox2 As RadGroupBox
    Private WithEvents button5 As RadButton
    Private WithEvents label3 As RadLabel
    Private WithEvents inputBox As RadTextBox
    Private WithEvents label2 As RadLabel
    Private WithEvents button4 As RadButton
    Private WithEvents outputBox As RadTextBox
    Friend WithEvents Button3 As RadButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents DebugBox As RadTextBox
    Private WithEvents button2 As RadButton
    Friend WithEvents certTextBox As RadTextBox
    Private WithEvents label10 As RadLabel
    Friend WithEvents passwordBox As RadTextBox
    Private WithEvents label1 As RadLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1 As RadDropDownList
    Friend WithEvents RadTitleBar1 As RadTitleBar
    Friend WithEvents RadPanel1 As RadPanel
    Friend WithEvents Dgv As RadGridView
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Dgv_Usb As RadGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PbarDG As System.Windows.Forms.ProgressBar
End Class
