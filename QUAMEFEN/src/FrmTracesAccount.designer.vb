Partial Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem17 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem18 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem19 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem20 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem21 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem22 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem23 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem24 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem25 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem26 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem27 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem28 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem29 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem30 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem31 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem32 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem33 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem34 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem35 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbRequest = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbForm = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbQtr = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.txtPRN = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.ChkRemember = New Telerik.WinControls.UI.RadCheckBox()
        Me.ChkShowPwd = New Telerik.WinControls.UI.RadCheckBox()
        Me.txtPwd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.txtUid = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.BtnDwnld = New Telerik.WinControls.UI.RadButton()
        Me.BtnReq = New Telerik.WinControls.UI.RadButton()
        Me.CmbFinYear = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.GroupRequestType = New Telerik.WinControls.UI.RadGroupBox()
        Me.rdChrome = New System.Windows.Forms.RadioButton()
        Me.radEdge = New System.Windows.Forms.RadioButton()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbForm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbQtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPRN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ChkRemember, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChkShowPwd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPwd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnDwnld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnReq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbFinYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me.GroupRequestType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupRequestType.SuspendLayout()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Request For :"
        Me.Label3.ThemeName = "ValrelixETDS"
        '
        'CmbRequest
        '
        Me.CmbRequest.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Conso File Request"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Bulk Form 16 File"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "Bulk Form 16A File"
        RadListDataItem3.TextWrap = True
        RadListDataItem4.Text = "Justification Report"
        RadListDataItem4.TextWrap = True
        RadListDataItem17.Text = "Dashboard"
        RadListDataItem17.TextWrap = True
        RadListDataItem18.Text = "Bulk Pan Varification"
        RadListDataItem18.TextWrap = True
        RadListDataItem19.Text = "197 Certificate Validation"
        RadListDataItem19.TextWrap = True
        RadListDataItem20.Text = "Challan Status"
        RadListDataItem20.TextWrap = True
        RadListDataItem21.Text = "Add Challan"
        RadListDataItem21.TextWrap = True
        RadListDataItem22.Text = "Default Notices Summary"
        RadListDataItem22.TextWrap = True
        RadListDataItem23.Text = "Bulk Form 27D File"
        RadListDataItem23.TextWrap = True
        Me.CmbRequest.Items.Add(RadListDataItem1)
        Me.CmbRequest.Items.Add(RadListDataItem2)
        Me.CmbRequest.Items.Add(RadListDataItem3)
        Me.CmbRequest.Items.Add(RadListDataItem4)
        Me.CmbRequest.Items.Add(RadListDataItem17)
        Me.CmbRequest.Items.Add(RadListDataItem18)
        Me.CmbRequest.Items.Add(RadListDataItem19)
        Me.CmbRequest.Items.Add(RadListDataItem20)
        Me.CmbRequest.Items.Add(RadListDataItem21)
        Me.CmbRequest.Items.Add(RadListDataItem22)
        Me.CmbRequest.Items.Add(RadListDataItem23)
        Me.CmbRequest.Location = New System.Drawing.Point(102, 32)
        Me.CmbRequest.Name = "CmbRequest"
        Me.CmbRequest.Size = New System.Drawing.Size(244, 20)
        Me.CmbRequest.TabIndex = 2
        Me.CmbRequest.ThemeName = "ValrelixETDS"
        '
        'CmbForm
        '
        Me.CmbForm.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem24.Text = "24Q"
        RadListDataItem24.TextWrap = True
        RadListDataItem25.Text = "26Q"
        RadListDataItem25.TextWrap = True
        RadListDataItem26.Text = "27Q"
        RadListDataItem26.TextWrap = True
        RadListDataItem27.Text = "27EQ"
        RadListDataItem27.TextWrap = True
        Me.CmbForm.Items.Add(RadListDataItem24)
        Me.CmbForm.Items.Add(RadListDataItem25)
        Me.CmbForm.Items.Add(RadListDataItem26)
        Me.CmbForm.Items.Add(RadListDataItem27)
        Me.CmbForm.Location = New System.Drawing.Point(102, 106)
        Me.CmbForm.Name = "CmbForm"
        Me.CmbForm.Size = New System.Drawing.Size(244, 20)
        Me.CmbForm.TabIndex = 6
        Me.CmbForm.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 18)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Form No. :"
        Me.Label1.ThemeName = "ValrelixETDS"
        '
        'CmbQtr
        '
        Me.CmbQtr.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem28.Text = "Q1"
        RadListDataItem28.TextWrap = True
        RadListDataItem29.Text = "Q2"
        RadListDataItem29.TextWrap = True
        RadListDataItem30.Text = "Q3"
        RadListDataItem30.TextWrap = True
        RadListDataItem31.Text = "Q4"
        RadListDataItem31.TextWrap = True
        Me.CmbQtr.Items.Add(RadListDataItem28)
        Me.CmbQtr.Items.Add(RadListDataItem29)
        Me.CmbQtr.Items.Add(RadListDataItem30)
        Me.CmbQtr.Items.Add(RadListDataItem31)
        Me.CmbQtr.Location = New System.Drawing.Point(102, 143)
        Me.CmbQtr.Name = "CmbQtr"
        Me.CmbQtr.Size = New System.Drawing.Size(244, 20)
        Me.CmbQtr.TabIndex = 8
        Me.CmbQtr.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 18)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Quarter :"
        Me.Label2.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(12, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 18)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "PRN :"
        Me.Label4.ThemeName = "ValrelixETDS"
        '
        'txtPRN
        '
        Me.txtPRN.Location = New System.Drawing.Point(102, 180)
        Me.txtPRN.Name = "txtPRN"
        Me.txtPRN.Size = New System.Drawing.Size(244, 20)
        Me.txtPRN.TabIndex = 10
        Me.txtPRN.ThemeName = "ValrelixETDS"
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.Controls.Add(Me.ChkRemember)
        Me.GroupBox1.Controls.Add(Me.ChkShowPwd)
        Me.GroupBox1.Controls.Add(Me.txtPwd)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtUid)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.HeaderText = "Login Details"
        Me.GroupBox1.Location = New System.Drawing.Point(21, 217)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(331, 118)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Login Details"
        Me.GroupBox1.ThemeName = "ValrelixETDS"
        '
        'ChkRemember
        '
        Me.ChkRemember.Location = New System.Drawing.Point(210, 94)
        Me.ChkRemember.Name = "ChkRemember"
        Me.ChkRemember.Size = New System.Drawing.Size(94, 18)
        Me.ChkRemember.TabIndex = 5
        Me.ChkRemember.Text = "Remember Me"
        Me.ChkRemember.ThemeName = "ValrelixETDS"
        '
        'ChkShowPwd
        '
        Me.ChkShowPwd.Location = New System.Drawing.Point(9, 94)
        Me.ChkShowPwd.Name = "ChkShowPwd"
        Me.ChkShowPwd.Size = New System.Drawing.Size(98, 18)
        Me.ChkShowPwd.TabIndex = 4
        Me.ChkShowPwd.Text = "Show Password"
        Me.ChkShowPwd.ThemeName = "ValrelixETDS"
        '
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(82, 57)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(243, 20)
        Me.txtPwd.TabIndex = 3
        Me.txtPwd.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(6, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 18)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Password :"
        Me.Label6.ThemeName = "ValrelixETDS"
        '
        'txtUid
        '
        Me.txtUid.Location = New System.Drawing.Point(82, 20)
        Me.txtUid.Name = "txtUid"
        Me.txtUid.Size = New System.Drawing.Size(243, 20)
        Me.txtUid.TabIndex = 1
        Me.txtUid.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(6, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "User ID :"
        Me.Label5.ThemeName = "ValrelixETDS"
        '
        'BtnClose
        '
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.Location = New System.Drawing.Point(271, 341)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(75, 23)
        Me.BtnClose.TabIndex = 14
        Me.BtnClose.Text = "&Close"
        Me.BtnClose.ThemeName = "ValrelixETDS"
        '
        'BtnDwnld
        '
        Me.BtnDwnld.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnDwnld.Location = New System.Drawing.Point(142, 341)
        Me.BtnDwnld.Name = "BtnDwnld"
        Me.BtnDwnld.Size = New System.Drawing.Size(75, 23)
        Me.BtnDwnld.TabIndex = 13
        Me.BtnDwnld.Text = "&Download"
        Me.BtnDwnld.ThemeName = "ValrelixETDS"
        '
        'BtnReq
        '
        Me.BtnReq.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnReq.Location = New System.Drawing.Point(15, 341)
        Me.BtnReq.Name = "BtnReq"
        Me.BtnReq.Size = New System.Drawing.Size(75, 23)
        Me.BtnReq.TabIndex = 12
        Me.BtnReq.Text = "&Request"
        Me.BtnReq.ThemeName = "ValrelixETDS"
        '
        'CmbFinYear
        '
        Me.CmbFinYear.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem32.Text = "24Q"
        RadListDataItem32.TextWrap = True
        RadListDataItem33.Text = "26Q"
        RadListDataItem33.TextWrap = True
        RadListDataItem34.Text = "27Q"
        RadListDataItem34.TextWrap = True
        RadListDataItem35.Text = "27EQ"
        RadListDataItem35.TextWrap = True
        Me.CmbFinYear.Items.Add(RadListDataItem32)
        Me.CmbFinYear.Items.Add(RadListDataItem33)
        Me.CmbFinYear.Items.Add(RadListDataItem34)
        Me.CmbFinYear.Items.Add(RadListDataItem35)
        Me.CmbFinYear.Location = New System.Drawing.Point(102, 69)
        Me.CmbFinYear.Name = "CmbFinYear"
        Me.CmbFinYear.Size = New System.Drawing.Size(244, 20)
        Me.CmbFinYear.TabIndex = 4
        Me.CmbFinYear.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(12, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 18)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Fin. Year :"
        Me.Label7.ThemeName = "ValrelixETDS"
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.GroupRequestType)
        Me.RadPanel1.Controls.Add(Me.LinkLabel1)
        Me.RadPanel1.Controls.Add(Me.Label3)
        Me.RadPanel1.Controls.Add(Me.CmbFinYear)
        Me.RadPanel1.Controls.Add(Me.CmbRequest)
        Me.RadPanel1.Controls.Add(Me.Label7)
        Me.RadPanel1.Controls.Add(Me.Label1)
        Me.RadPanel1.Controls.Add(Me.BtnReq)
        Me.RadPanel1.Controls.Add(Me.CmbForm)
        Me.RadPanel1.Controls.Add(Me.BtnDwnld)
        Me.RadPanel1.Controls.Add(Me.Label2)
        Me.RadPanel1.Controls.Add(Me.BtnClose)
        Me.RadPanel1.Controls.Add(Me.CmbQtr)
        Me.RadPanel1.Controls.Add(Me.GroupBox1)
        Me.RadPanel1.Controls.Add(Me.Label4)
        Me.RadPanel1.Controls.Add(Me.txtPRN)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(366, 428)
        Me.RadPanel1.TabIndex = 15
        '
        'GroupRequestType
        '
        Me.GroupRequestType.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupRequestType.Controls.Add(Me.rdChrome)
        Me.GroupRequestType.Controls.Add(Me.radEdge)
        Me.GroupRequestType.HeaderText = "Request Type (Set Default)"
        Me.GroupRequestType.Location = New System.Drawing.Point(17, 373)
        Me.GroupRequestType.Name = "GroupRequestType"
        Me.GroupRequestType.Size = New System.Drawing.Size(328, 41)
        Me.GroupRequestType.TabIndex = 16
        Me.GroupRequestType.TabStop = False
        Me.GroupRequestType.Text = "Request Type (Set Default)"
        '
        'rdChrome
        '
        Me.rdChrome.AutoSize = True
        Me.rdChrome.Location = New System.Drawing.Point(244, 19)
        Me.rdChrome.Name = "rdChrome"
        Me.rdChrome.Size = New System.Drawing.Size(65, 17)
        Me.rdChrome.TabIndex = 1
        Me.rdChrome.Text = "Chrome"
        Me.rdChrome.UseVisualStyleBackColor = True
        '
        'radEdge
        '
        Me.radEdge.AutoSize = True
        Me.radEdge.Checked = True
        Me.radEdge.Location = New System.Drawing.Point(85, 19)
        Me.radEdge.Name = "radEdge"
        Me.radEdge.Size = New System.Drawing.Size(103, 17)
        Me.radEdge.TabIndex = 0
        Me.radEdge.TabStop = True
        Me.radEdge.Text = "Microsoft Edge"
        Me.radEdge.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(104, 204)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(184, 13)
        Me.LinkLabel1.TabIndex = 15
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Get PRN Number from Department"
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(366, 30)
        Me.RadTitleBar1.TabIndex = 16
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "TRACES Account"
        '
        'FrmTracesAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(366, 458)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTracesAccount"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TRACES Account"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbRequest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbForm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbQtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPRN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ChkRemember, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChkShowPwd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPwd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnDwnld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnReq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbFinYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        CType(Me.GroupRequestType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupRequestType.ResumeLayout(False)
        Me.GroupRequestType.PerformLayout()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
End Class
