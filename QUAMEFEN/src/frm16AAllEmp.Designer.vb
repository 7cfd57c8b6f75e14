<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm16AAllEmp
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
        Dim GridViewCheckBoxColumn1 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.chkPrintCerti = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.R1 = New System.Windows.Forms.RadioButton()
        Me.R2 = New System.Windows.Forms.RadioButton()
        Me.btnok = New Telerik.WinControls.UI.RadButton()
        Me.btnCancel = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.btnrange = New Telerik.WinControls.UI.RadButton()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.txtrange2 = New Telerik.WinControls.UI.RadTextBox()
        Me.rbrange = New System.Windows.Forms.RadioButton()
        Me.txtrange1 = New Telerik.WinControls.UI.RadTextBox()
        Me.rbcerti = New System.Windows.Forms.RadioButton()
        Me.rbAllRecp = New System.Windows.Forms.RadioButton()
        Me.cmbsection = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbmonth = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbCertificate = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.rbnotissued = New System.Windows.Forms.RadioButton()
        Me.rbPAN = New System.Windows.Forms.RadioButton()
        Me.cmbPAN = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtPAN = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbmoreall = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbseries = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtSeries = New Telerik.WinControls.UI.RadTextBox()
        Me.lblSelected = New Telerik.WinControls.UI.RadLabel()
        Me.RecpLV = New Telerik.WinControls.UI.RadGridView()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        CType(Me.chkPrintCerti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnrange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtrange2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtrange1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbsection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbmonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCertificate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbmoreall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbseries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecpLV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkPrintCerti
        '
        Me.chkPrintCerti.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintCerti.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkPrintCerti.Location = New System.Drawing.Point(205, 35)
        Me.chkPrintCerti.Name = "chkPrintCerti"
        Me.chkPrintCerti.Size = New System.Drawing.Size(211, 17)
        Me.chkPrintCerti.TabIndex = 0
        Me.chkPrintCerti.Text = "Print Certificate for not yet issued"
        Me.chkPrintCerti.ThemeName = "ValrelixETDS"
        Me.chkPrintCerti.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(78, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(2, 2)
        Me.Label1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 552)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 18)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'R1
        '
        Me.R1.AutoSize = True
        Me.R1.Checked = True
        Me.R1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.R1.Location = New System.Drawing.Point(47, 16)
        Me.R1.Name = "R1"
        Me.R1.Size = New System.Drawing.Size(75, 19)
        Me.R1.TabIndex = 9
        Me.R1.TabStop = True
        Me.R1.Text = "Select All"
        Me.R1.UseVisualStyleBackColor = True
        '
        'R2
        '
        Me.R2.AutoSize = True
        Me.R2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.R2.Location = New System.Drawing.Point(47, 39)
        Me.R2.Name = "R2"
        Me.R2.Size = New System.Drawing.Size(89, 19)
        Me.R2.TabIndex = 10
        Me.R2.Text = "Deselect All"
        Me.R2.UseVisualStyleBackColor = True
        '
        'btnok
        '
        Me.btnok.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnok.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnok.ForeColor = System.Drawing.Color.Black
        Me.btnok.Location = New System.Drawing.Point(270, 576)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(75, 23)
        Me.btnok.TabIndex = 15
        Me.btnok.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(351, 576)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "&Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.Controls.Add(Me.btnrange)
        Me.GroupBox1.Controls.Add(Me.R1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.R2)
        Me.GroupBox1.Controls.Add(Me.txtrange2)
        Me.GroupBox1.Controls.Add(Me.rbrange)
        Me.GroupBox1.Controls.Add(Me.txtrange1)
        Me.GroupBox1.HeaderText = ""
        Me.GroupBox1.Location = New System.Drawing.Point(12, 195)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(427, 96)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.ThemeName = "ValrelixETDS"
        '
        'btnrange
        '
        Me.btnrange.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnrange.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnrange.ForeColor = System.Drawing.Color.Black
        Me.btnrange.Location = New System.Drawing.Point(268, 61)
        Me.btnrange.Name = "btnrange"
        Me.btnrange.Size = New System.Drawing.Size(58, 23)
        Me.btnrange.TabIndex = 28
        Me.btnrange.Text = "OK"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(187, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 18)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "To"
        '
        'txtrange2
        '
        Me.txtrange2.Location = New System.Drawing.Point(213, 62)
        Me.txtrange2.Name = "txtrange2"
        Me.txtrange2.Size = New System.Drawing.Size(44, 20)
        Me.txtrange2.TabIndex = 26
        '
        'rbrange
        '
        Me.rbrange.AutoSize = True
        Me.rbrange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbrange.Location = New System.Drawing.Point(47, 61)
        Me.rbrange.Name = "rbrange"
        Me.rbrange.Size = New System.Drawing.Size(89, 19)
        Me.rbrange.TabIndex = 24
        Me.rbrange.Text = "Enter range"
        Me.rbrange.UseVisualStyleBackColor = True
        '
        'txtrange1
        '
        Me.txtrange1.Location = New System.Drawing.Point(140, 62)
        Me.txtrange1.Name = "txtrange1"
        Me.txtrange1.Size = New System.Drawing.Size(44, 20)
        Me.txtrange1.TabIndex = 25
        '
        'rbcerti
        '
        Me.rbcerti.AutoSize = True
        Me.rbcerti.Enabled = False
        Me.rbcerti.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbcerti.Location = New System.Drawing.Point(455, 95)
        Me.rbcerti.Name = "rbcerti"
        Me.rbcerti.Size = New System.Drawing.Size(154, 20)
        Me.rbcerti.TabIndex = 19
        Me.rbcerti.Text = "Select certificate date"
        Me.rbcerti.UseVisualStyleBackColor = True
        Me.rbcerti.Visible = False
        '
        'rbAllRecp
        '
        Me.rbAllRecp.Checked = True
        Me.rbAllRecp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAllRecp.Location = New System.Drawing.Point(12, 96)
        Me.rbAllRecp.Name = "rbAllRecp"
        Me.rbAllRecp.Size = New System.Drawing.Size(313, 28)
        Me.rbAllRecp.TabIndex = 3
        Me.rbAllRecp.TabStop = True
        Me.rbAllRecp.Text = "All recipients "
        Me.rbAllRecp.UseVisualStyleBackColor = True
        '
        'cmbsection
        '
        Me.cmbsection.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbsection.Location = New System.Drawing.Point(60, 60)
        Me.cmbsection.Name = "cmbsection"
        Me.cmbsection.Size = New System.Drawing.Size(82, 20)
        Me.cmbsection.TabIndex = 20
        Me.cmbsection.ThemeName = "ValrelixETDS"
        '
        'cmbmonth
        '
        Me.cmbmonth.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbmonth.Location = New System.Drawing.Point(190, 60)
        Me.cmbmonth.Name = "cmbmonth"
        Me.cmbmonth.Size = New System.Drawing.Size(81, 20)
        Me.cmbmonth.TabIndex = 21
        Me.cmbmonth.ThemeName = "ValrelixETDS"
        '
        'cmbCertificate
        '
        Me.cmbCertificate.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbCertificate.Location = New System.Drawing.Point(459, 95)
        Me.cmbCertificate.Name = "cmbCertificate"
        Me.cmbCertificate.Size = New System.Drawing.Size(102, 20)
        Me.cmbCertificate.TabIndex = 22
        Me.cmbCertificate.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 18)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Selected Recipients"
        '
        'rbnotissued
        '
        Me.rbnotissued.AutoSize = True
        Me.rbnotissued.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbnotissued.Location = New System.Drawing.Point(461, 98)
        Me.rbnotissued.Name = "rbnotissued"
        Me.rbnotissued.Size = New System.Drawing.Size(318, 20)
        Me.rbnotissued.TabIndex = 24
        Me.rbnotissued.Text = "All recipients (if your recipients are more than 250)"
        Me.rbnotissued.UseVisualStyleBackColor = True
        Me.rbnotissued.Visible = False
        '
        'rbPAN
        '
        Me.rbPAN.AutoSize = True
        Me.rbPAN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPAN.Location = New System.Drawing.Point(12, 133)
        Me.rbPAN.Name = "rbPAN"
        Me.rbPAN.Size = New System.Drawing.Size(95, 20)
        Me.rbPAN.TabIndex = 25
        Me.rbPAN.Text = "Select PAN"
        Me.rbPAN.UseVisualStyleBackColor = True
        Me.rbPAN.Visible = False
        '
        'cmbPAN
        '
        Me.cmbPAN.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbPAN.Location = New System.Drawing.Point(108, 133)
        Me.cmbPAN.Name = "cmbPAN"
        Me.cmbPAN.Size = New System.Drawing.Size(105, 20)
        Me.cmbPAN.TabIndex = 26
        Me.cmbPAN.Visible = False
        '
        'txtPAN
        '
        Me.txtPAN.Location = New System.Drawing.Point(222, 133)
        Me.txtPAN.Name = "txtPAN"
        Me.txtPAN.Size = New System.Drawing.Size(106, 20)
        Me.txtPAN.TabIndex = 27
        '
        'cmbmoreall
        '
        Me.cmbmoreall.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbmoreall.Location = New System.Drawing.Point(331, 132)
        Me.cmbmoreall.Name = "cmbmoreall"
        Me.cmbmoreall.Size = New System.Drawing.Size(88, 20)
        Me.cmbmoreall.TabIndex = 28
        Me.cmbmoreall.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 18)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Label7"
        Me.Label7.ThemeName = "ValrelixETDS"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 18)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Section"
        Me.Label8.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(146, 61)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 18)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Month"
        Me.Label9.ThemeName = "ValrelixETDS"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(274, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 18)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Series"
        Me.Label10.ThemeName = "ValrelixETDS"
        '
        'cmbseries
        '
        Me.cmbseries.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbseries.Location = New System.Drawing.Point(320, 60)
        Me.cmbseries.Name = "cmbseries"
        Me.cmbseries.Size = New System.Drawing.Size(78, 20)
        Me.cmbseries.TabIndex = 33
        Me.cmbseries.ThemeName = "ValrelixETDS"
        '
        'txtSeries
        '
        Me.txtSeries.Location = New System.Drawing.Point(405, 60)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(38, 20)
        Me.txtSeries.TabIndex = 34
        Me.txtSeries.ThemeName = "ValrelixETDS"
        Me.txtSeries.Visible = False
        '
        'lblSelected
        '
        Me.lblSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelected.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSelected.Location = New System.Drawing.Point(12, 579)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(136, 17)
        Me.lblSelected.TabIndex = 35
        Me.lblSelected.Text = "Selected Deductees: 0"
        Me.lblSelected.Visible = False
        '
        'RecpLV
        '
        Me.RecpLV.HideSelection = True
        Me.RecpLV.Location = New System.Drawing.Point(12, 297)
        '
        '
        '
        Me.RecpLV.MasterTemplate.AllowAddNewRow = False
        Me.RecpLV.MasterTemplate.AllowCellContextMenu = False
        Me.RecpLV.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.RecpLV.MasterTemplate.AllowDeleteRow = False
        Me.RecpLV.MasterTemplate.AllowDragToGroup = False
        Me.RecpLV.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewCheckBoxColumn1.HeaderText = "Select"
        GridViewCheckBoxColumn1.Name = "column1"
        GridViewCheckBoxColumn1.Width = 53
        GridViewTextBoxColumn2.HeaderText = "Code"
        GridViewTextBoxColumn2.Name = "column2"
        GridViewTextBoxColumn2.Width = 71
        GridViewTextBoxColumn1.HeaderText = "Recipient Name"
        GridViewTextBoxColumn1.Name = "column3"
        GridViewTextBoxColumn1.Width = 198
        GridViewTextBoxColumn3.HeaderText = "ID"
        GridViewTextBoxColumn3.IsVisible = False
        GridViewTextBoxColumn3.Name = "column4"
        GridViewTextBoxColumn3.Width = 45
        GridViewTextBoxColumn4.HeaderText = "PAN"
        GridViewTextBoxColumn4.Name = "column5"
        GridViewTextBoxColumn4.Width = 107
        Me.RecpLV.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewCheckBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn1, GridViewTextBoxColumn3, GridViewTextBoxColumn4})
        Me.RecpLV.MasterTemplate.EnableAlternatingRowColor = True
        Me.RecpLV.MasterTemplate.EnableGrouping = False
        Me.RecpLV.MasterTemplate.EnableSorting = False
        Me.RecpLV.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.RecpLV.MasterTemplate.ShowRowHeaderColumn = False
        Me.RecpLV.Name = "RecpLV"
        Me.RecpLV.ShowGroupPanel = False
        Me.RecpLV.Size = New System.Drawing.Size(427, 260)
        Me.RecpLV.TabIndex = 36
        Me.RecpLV.Text = "RadGridView1"
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(448, 30)
        Me.RadTitleBar1.TabIndex = 37
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "frm16AAllEmp"
        '
        'RadPanel1
        '
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(448, 580)
        Me.RadPanel1.TabIndex = 38
        '
        'frm16AAllEmp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(448, 610)
        Me.Controls.Add(Me.RecpLV)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.cmbseries)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbmoreall)
        Me.Controls.Add(Me.txtPAN)
        Me.Controls.Add(Me.cmbPAN)
        Me.Controls.Add(Me.rbPAN)
        Me.Controls.Add(Me.rbnotissued)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbCertificate)
        Me.Controls.Add(Me.cmbmonth)
        Me.Controls.Add(Me.cmbsection)
        Me.Controls.Add(Me.rbcerti)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.rbAllRecp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkPrintCerti)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm16AAllEmp"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm16AAllEmp"
        CType(Me.chkPrintCerti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.btnrange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtrange2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtrange1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbsection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbmonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCertificate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbmoreall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbseries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecpLV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkPrintCerti As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents R1 As System.Windows.Forms.RadioButton
    Friend WithEvents R2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnok As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents rbcerti As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllRecp As System.Windows.Forms.RadioButton
    Friend WithEvents cmbsection As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbmonth As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbCertificate As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents rbrange As System.Windows.Forms.RadioButton
    Friend WithEvents txtrange1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtrange2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnrange As Telerik.WinControls.UI.RadButton
    Friend WithEvents rbnotissued As System.Windows.Forms.RadioButton
    Friend WithEvents rbPAN As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPAN As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtPAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbmoreall As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbseries As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtSeries As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblSelected As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RecpLV As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
