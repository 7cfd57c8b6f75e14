<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCSIDownload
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
        Me.PnlCaptcha = New System.Windows.Forms.Panel()
        Me.lblUnableToFetch = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkRemb = New System.Windows.Forms.CheckBox()
        Me.rdbMobile = New System.Windows.Forms.RadioButton()
        Me.rdbUserPwd = New System.Windows.Forms.RadioButton()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.pnlMobile = New System.Windows.Forms.Panel()
        Me.btnSubmitOTP = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTANMobile = New System.Windows.Forms.TextBox()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.pnlUserIDPwd = New System.Windows.Forms.Panel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.txtUserId = New System.Windows.Forms.TextBox()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.txtcaptcha = New Telerik.WinControls.UI.RadTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.dtpTocsi = New WinFormsStandIn.DateTimePicker()
        Me.dtpFromCsi = New WinFormsStandIn.DateTimePicker()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.btnok = New Telerik.WinControls.UI.RadButton()
        Me.WB = New System.Windows.Forms.WebBrowser()
        Me.plswait = New Telerik.WinControls.UI.RadLabel()
        Me.pg1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PnlbrowseCsi = New System.Windows.Forms.Panel()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.txtBrowseCsiFile = New Telerik.WinControls.UI.RadTextBox()
        Me.btnBrowseCsiFile = New System.Windows.Forms.Button()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.PnlCaptcha.SuspendLayout
        Me.Panel2.SuspendLayout
        CType(Me.RadLabel4,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlMobile.SuspendLayout
        CType(Me.btnSubmitOTP,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RadLabel9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RadLabel7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RadLabel8,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlUserIDPwd.SuspendLayout
        CType(Me.RadLabel5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RadLabel6,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel1.SuspendLayout
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtcaptcha,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RadLabel2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RadLabel1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.btnok,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.plswait,System.ComponentModel.ISupportInitialize).BeginInit
        Me.PnlbrowseCsi.SuspendLayout
        CType(Me.txtBrowseCsiFile,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RadLabel3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'PnlCaptcha
        '
        Me.PnlCaptcha.Controls.Add(Me.lblUnableToFetch)
        Me.PnlCaptcha.Controls.Add(Me.Panel2)
        Me.PnlCaptcha.Controls.Add(Me.Panel1)
        Me.PnlCaptcha.Controls.Add(Me.dtpTocsi)
        Me.PnlCaptcha.Controls.Add(Me.dtpFromCsi)
        Me.PnlCaptcha.Controls.Add(Me.RadLabel2)
        Me.PnlCaptcha.Controls.Add(Me.RadLabel1)
        Me.PnlCaptcha.Controls.Add(Me.btnok)
        Me.PnlCaptcha.Controls.Add(Me.WB)
        Me.PnlCaptcha.Location = New System.Drawing.Point(8, 10)
        Me.PnlCaptcha.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PnlCaptcha.Name = "PnlCaptcha"
        Me.PnlCaptcha.Size = New System.Drawing.Size(407, 247)
        Me.PnlCaptcha.TabIndex = 43
        '
        'lblUnableToFetch
        '
        Me.lblUnableToFetch.AutoSize = true
        Me.lblUnableToFetch.ForeColor = System.Drawing.Color.Red
        Me.lblUnableToFetch.Location = New System.Drawing.Point(13, 217)
        Me.lblUnableToFetch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnableToFetch.Name = "lblUnableToFetch"
        Me.lblUnableToFetch.Size = New System.Drawing.Size(0, 19)
        Me.lblUnableToFetch.TabIndex = 58
        Me.lblUnableToFetch.Visible = false
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkRemb)
        Me.Panel2.Controls.Add(Me.rdbMobile)
        Me.Panel2.Controls.Add(Me.rdbUserPwd)
        Me.Panel2.Controls.Add(Me.RadLabel4)
        Me.Panel2.Controls.Add(Me.pnlMobile)
        Me.Panel2.Controls.Add(Me.pnlUserIDPwd)
        Me.Panel2.Location = New System.Drawing.Point(0, 39)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(415, 169)
        Me.Panel2.TabIndex = 57
        Me.Panel2.Visible = false
        '
        'chkRemb
        '
        Me.chkRemb.AutoSize = true
        Me.chkRemb.Location = New System.Drawing.Point(297, 149)
        Me.chkRemb.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkRemb.Name = "chkRemb"
        Me.chkRemb.Size = New System.Drawing.Size(97, 23)
        Me.chkRemb.TabIndex = 58
        Me.chkRemb.Text = "Remember"
        Me.chkRemb.UseVisualStyleBackColor = true
        '
        'rdbMobile
        '
        Me.rdbMobile.AutoSize = true
        Me.rdbMobile.Location = New System.Drawing.Point(216, 44)
        Me.rdbMobile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rdbMobile.Name = "rdbMobile"
        Me.rdbMobile.Size = New System.Drawing.Size(176, 23)
        Me.rdbMobile.TabIndex = 12
        Me.rdbMobile.Text = "With Mobile Verification"
        Me.rdbMobile.UseVisualStyleBackColor = true
        '
        'rdbUserPwd
        '
        Me.rdbUserPwd.AutoSize = true
        Me.rdbUserPwd.Checked = true
        Me.rdbUserPwd.Location = New System.Drawing.Point(8, 44)
        Me.rdbUserPwd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rdbUserPwd.Name = "rdbUserPwd"
        Me.rdbUserPwd.Size = New System.Drawing.Size(186, 23)
        Me.rdbUserPwd.TabIndex = 11
        Me.rdbUserPwd.TabStop = true
        Me.rdbUserPwd.Text = "With User ID && Password"
        Me.rdbUserPwd.UseVisualStyleBackColor = true
        '
        'RadLabel4
        '
        Me.RadLabel4.AutoSize = false
        Me.RadLabel4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel4.Location = New System.Drawing.Point(9, 4)
        Me.RadLabel4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(341, 36)
        Me.RadLabel4.TabIndex = 5
        Me.RadLabel4.Text = "Please enter the required details as on Income-tax portal."
        '
        'pnlMobile
        '
        Me.pnlMobile.Controls.Add(Me.btnSubmitOTP)
        Me.pnlMobile.Controls.Add(Me.RadLabel9)
        Me.pnlMobile.Controls.Add(Me.txtMobileNo)
        Me.pnlMobile.Controls.Add(Me.RadLabel7)
        Me.pnlMobile.Controls.Add(Me.txtTANMobile)
        Me.pnlMobile.Controls.Add(Me.RadLabel8)
        Me.pnlMobile.Location = New System.Drawing.Point(13, 70)
        Me.pnlMobile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlMobile.Name = "pnlMobile"
        Me.pnlMobile.Size = New System.Drawing.Size(396, 78)
        Me.pnlMobile.TabIndex = 13
        '
        'btnSubmitOTP
        '
        Me.btnSubmitOTP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnSubmitOTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(214,Byte),Integer), CType(CType(188,Byte),Integer), CType(CType(188,Byte),Integer))
        Me.btnSubmitOTP.Location = New System.Drawing.Point(141, 44)
        Me.btnSubmitOTP.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSubmitOTP.Name = "btnSubmitOTP"
        Me.btnSubmitOTP.Size = New System.Drawing.Size(100, 28)
        Me.btnSubmitOTP.TabIndex = 52
        Me.btnSubmitOTP.Text = "Submit OTP"
        Me.btnSubmitOTP.Visible = false
        '
        'RadLabel9
        '
        Me.RadLabel9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadLabel9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel9.ForeColor = System.Drawing.Color.Blue
        Me.RadLabel9.Location = New System.Drawing.Point(277, 54)
        Me.RadLabel9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel9.Name = "RadLabel9"
        Me.RadLabel9.Size = New System.Drawing.Size(102, 20)
        Me.RadLabel9.TabIndex = 13
        Me.RadLabel9.Text = "Resend OTP"
        Me.RadLabel9.Visible = false
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(189, 42)
        Me.txtMobileNo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(183, 22)
        Me.txtMobileNo.TabIndex = 12
        '
        'RadLabel7
        '
        Me.RadLabel7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel7.Location = New System.Drawing.Point(0, 11)
        Me.RadLabel7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(50, 20)
        Me.RadLabel7.TabIndex = 9
        Me.RadLabel7.Text = "TAN*"
        '
        'txtTANMobile
        '
        Me.txtTANMobile.Location = New System.Drawing.Point(189, 7)
        Me.txtTANMobile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTANMobile.Name = "txtTANMobile"
        Me.txtTANMobile.Size = New System.Drawing.Size(183, 22)
        Me.txtTANMobile.TabIndex = 10
        '
        'RadLabel8
        '
        Me.RadLabel8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel8.Location = New System.Drawing.Point(0, 44)
        Me.RadLabel8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Size = New System.Drawing.Size(176, 20)
        Me.RadLabel8.TabIndex = 11
        Me.RadLabel8.Text = "Mobile Num for OTP*"
        '
        'pnlUserIDPwd
        '
        Me.pnlUserIDPwd.Controls.Add(Me.RadLabel5)
        Me.pnlUserIDPwd.Controls.Add(Me.txtPwd)
        Me.pnlUserIDPwd.Controls.Add(Me.txtUserId)
        Me.pnlUserIDPwd.Controls.Add(Me.RadLabel6)
        Me.pnlUserIDPwd.Location = New System.Drawing.Point(12, 75)
        Me.pnlUserIDPwd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlUserIDPwd.Name = "pnlUserIDPwd"
        Me.pnlUserIDPwd.Size = New System.Drawing.Size(392, 75)
        Me.pnlUserIDPwd.TabIndex = 10
        '
        'RadLabel5
        '
        Me.RadLabel5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel5.Location = New System.Drawing.Point(4, 7)
        Me.RadLabel5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(166, 20)
        Me.RadLabel5.TabIndex = 6
        Me.RadLabel5.Text = "Enter your User ID*"
        '
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(195, 42)
        Me.txtPwd.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.txtPwd.Size = New System.Drawing.Size(183, 22)
        Me.txtPwd.TabIndex = 9
        '
        'txtUserId
        '
        Me.txtUserId.Location = New System.Drawing.Point(195, 4)
        Me.txtUserId.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(183, 22)
        Me.txtUserId.TabIndex = 7
        '
        'RadLabel6
        '
        Me.RadLabel6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel6.Location = New System.Drawing.Point(4, 44)
        Me.RadLabel6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(94, 20)
        Me.RadLabel6.TabIndex = 8
        Me.RadLabel6.Text = "Password*"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtcaptcha)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(39, 38)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(347, 148)
        Me.Panel1.TabIndex = 56
        Me.Panel1.Visible = false
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 4)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(239, 20)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Please enter the code in Box."
        '
        'txtcaptcha
        '
        Me.txtcaptcha.Location = New System.Drawing.Point(81, 114)
        Me.txtcaptcha.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtcaptcha.Name = "txtcaptcha"
        Me.txtcaptcha.Size = New System.Drawing.Size(164, 24)
        Me.txtcaptcha.TabIndex = 40
        Me.txtcaptcha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(4, 26)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(334, 81)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = false
        '
        'dtpTocsi
        '
        Me.dtpTocsi.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTocsi.Location = New System.Drawing.Point(253, 6)
        Me.dtpTocsi.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpTocsi.Name = "dtpTocsi"
        Me.dtpTocsi.Size = New System.Drawing.Size(135, 22)
        Me.dtpTocsi.TabIndex = 55
        Me.dtpTocsi.Value = New Date(2018, 8, 22, 0, 0, 0, 0)
        '
        'dtpFromCsi
        '
        Me.dtpFromCsi.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromCsi.Location = New System.Drawing.Point(67, 6)
        Me.dtpFromCsi.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpFromCsi.Name = "dtpFromCsi"
        Me.dtpFromCsi.Size = New System.Drawing.Size(132, 22)
        Me.dtpFromCsi.TabIndex = 54
        Me.dtpFromCsi.Value = New Date(2018, 8, 22, 0, 0, 0, 0)
        '
        'RadLabel2
        '
        Me.RadLabel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel2.Location = New System.Drawing.Point(219, 7)
        Me.RadLabel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(26, 20)
        Me.RadLabel2.TabIndex = 53
        Me.RadLabel2.Text = "To"
        '
        'RadLabel1
        '
        Me.RadLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel1.Location = New System.Drawing.Point(11, 7)
        Me.RadLabel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(48, 20)
        Me.RadLabel1.TabIndex = 52
        Me.RadLabel1.Text = "From"
        '
        'btnok
        '
        Me.btnok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnok.BackColor = System.Drawing.Color.FromArgb(CType(CType(214,Byte),Integer), CType(CType(188,Byte),Integer), CType(CType(188,Byte),Integer))
        Me.btnok.Location = New System.Drawing.Point(151, 213)
        Me.btnok.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(100, 28)
        Me.btnok.TabIndex = 51
        Me.btnok.Text = "OK"
        '
        'WB
        '
        Me.WB.Location = New System.Drawing.Point(389, 0)
        Me.WB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.WB.MinimumSize = New System.Drawing.Size(27, 25)
        Me.WB.Name = "WB"
        Me.WB.ScriptErrorsSuppressed = true
        Me.WB.Size = New System.Drawing.Size(27, 207)
        Me.WB.TabIndex = 53
        Me.WB.Visible = false
        '
        'plswait
        '
        Me.plswait.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.plswait.Location = New System.Drawing.Point(21, 262)
        Me.plswait.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.plswait.Name = "plswait"
        Me.plswait.Size = New System.Drawing.Size(96, 20)
        Me.plswait.TabIndex = 52
        Me.plswait.Text = "Pls wait....."
        Me.plswait.Visible = false
        '
        'pg1
        '
        Me.pg1.Location = New System.Drawing.Point(129, 262)
        Me.pg1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pg1.Name = "pg1"
        Me.pg1.Size = New System.Drawing.Size(268, 18)
        Me.pg1.TabIndex = 51
        Me.pg1.Visible = false
        '
        'Timer1
        '
        Me.Timer1.Enabled = true
        Me.Timer1.Interval = 500
        '
        'Timer2
        '
        Me.Timer2.Enabled = true
        '
        'PnlbrowseCsi
        '
        Me.PnlbrowseCsi.Controls.Add(Me.btnReset)
        Me.PnlbrowseCsi.Controls.Add(Me.btnContinue)
        Me.PnlbrowseCsi.Controls.Add(Me.txtBrowseCsiFile)
        Me.PnlbrowseCsi.Controls.Add(Me.btnBrowseCsiFile)
        Me.PnlbrowseCsi.Controls.Add(Me.RadLabel3)
        Me.PnlbrowseCsi.Location = New System.Drawing.Point(4, 6)
        Me.PnlbrowseCsi.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PnlbrowseCsi.Name = "PnlbrowseCsi"
        Me.PnlbrowseCsi.Size = New System.Drawing.Size(411, 282)
        Me.PnlbrowseCsi.TabIndex = 53
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(140, 135)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(128, 28)
        Me.btnReset.TabIndex = 57
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = true
        '
        'btnContinue
        '
        Me.btnContinue.Enabled = false
        Me.btnContinue.Location = New System.Drawing.Point(272, 135)
        Me.btnContinue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(128, 28)
        Me.btnContinue.TabIndex = 56
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.UseVisualStyleBackColor = true
        '
        'txtBrowseCsiFile
        '
        Me.txtBrowseCsiFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtBrowseCsiFile.AutoSize = false
        Me.txtBrowseCsiFile.Location = New System.Drawing.Point(11, 58)
        Me.txtBrowseCsiFile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtBrowseCsiFile.Multiline = true
        Me.txtBrowseCsiFile.Name = "txtBrowseCsiFile"
        Me.txtBrowseCsiFile.ReadOnly = true
        Me.txtBrowseCsiFile.Size = New System.Drawing.Size(393, 70)
        Me.txtBrowseCsiFile.TabIndex = 55
        '
        'btnBrowseCsiFile
        '
        Me.btnBrowseCsiFile.Location = New System.Drawing.Point(9, 135)
        Me.btnBrowseCsiFile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnBrowseCsiFile.Name = "btnBrowseCsiFile"
        Me.btnBrowseCsiFile.Size = New System.Drawing.Size(128, 28)
        Me.btnBrowseCsiFile.TabIndex = 54
        Me.btnBrowseCsiFile.Text = "Browse Csi File"
        Me.btnBrowseCsiFile.UseVisualStyleBackColor = true
        '
        'RadLabel3
        '
        Me.RadLabel3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RadLabel3.Location = New System.Drawing.Point(11, 30)
        Me.RadLabel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(211, 20)
        Me.RadLabel3.TabIndex = 53
        Me.RadLabel3.Text = "Select Downloded Csi File"
        '
        'Timer3
        '
        Me.Timer3.Interval = 10000
        '
        'Timer4
        '
        Me.Timer4.Interval = 10000
        '
        'frmCSIDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(434, 306)
        Me.Controls.Add(Me.PnlCaptcha)
        Me.Controls.Add(Me.plswait)
        Me.Controls.Add(Me.pg1)
        Me.Controls.Add(Me.PnlbrowseCsi)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmCSIDownload"
        Me.RootElement.ApplyShapeToControl = true
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CSI File Download"
        Me.PnlCaptcha.ResumeLayout(false)
        Me.PnlCaptcha.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        CType(Me.RadLabel4,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlMobile.ResumeLayout(false)
        Me.pnlMobile.PerformLayout
        CType(Me.btnSubmitOTP,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RadLabel9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RadLabel7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RadLabel8,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlUserIDPwd.ResumeLayout(false)
        Me.pnlUserIDPwd.PerformLayout
        CType(Me.RadLabel5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RadLabel6,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtcaptcha,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RadLabel2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RadLabel1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.btnok,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.plswait,System.ComponentModel.ISupportInitialize).EndInit
        Me.PnlbrowseCsi.ResumeLayout(false)
        Me.PnlbrowseCsi.PerformLayout
        CType(Me.txtBrowseCsiFile,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RadLabel3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents PnlCaptcha As System.Windows.Forms.Panel
    Friend WithEvents btnok As Telerik.WinControls.UI.RadButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtcaptcha As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents plswait As Telerik.WinControls.UI.RadLabel
    Friend WithEvents pg1 As System.Windows.Forms.ProgressBar
    Friend WithEvents WB As System.Windows.Forms.WebBrowser
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents dtpTocsi As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFromCsi As System.Windows.Forms.DateTimePicker
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlbrowseCsi As System.Windows.Forms.Panel
    Friend WithEvents btnBrowseCsiFile As System.Windows.Forms.Button
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtBrowseCsiFile As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtUserId As System.Windows.Forms.TextBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents pnlUserIDPwd As System.Windows.Forms.Panel
    Friend WithEvents rdbUserPwd As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMobile As System.Windows.Forms.RadioButton
    Friend WithEvents pnlMobile As System.Windows.Forms.Panel
    Friend WithEvents txtMobileNo As System.Windows.Forms.TextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTANMobile As System.Windows.Forms.TextBox
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnSubmitOTP As Telerik.WinControls.UI.RadButton
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents chkRemb As System.Windows.Forms.CheckBox
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents lblUnableToFetch As System.Windows.Forms.Label
End Class
