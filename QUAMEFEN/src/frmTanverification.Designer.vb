<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTanverification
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
        Me.btnok = New Telerik.WinControls.UI.RadButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.txtcaptcha = New Telerik.WinControls.UI.RadTextBox()
        Me.plswait = New Telerik.WinControls.UI.RadLabel()
        Me.pg1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.pnlMobile = New System.Windows.Forms.Panel()
        Me.btnSubmitOTP = New Telerik.WinControls.UI.RadButton()
        Me.lblResendOtp = New Telerik.WinControls.UI.RadLabel()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.PnlCaptcha.SuspendLayout()
        CType(Me.btnok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtcaptcha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.plswait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMobile.SuspendLayout()
        CType(Me.btnSubmitOTP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblResendOtp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlCaptcha
        '
        Me.PnlCaptcha.Controls.Add(Me.btnok)
        Me.PnlCaptcha.Controls.Add(Me.PictureBox1)
        Me.PnlCaptcha.Controls.Add(Me.Label6)
        Me.PnlCaptcha.Controls.Add(Me.txtcaptcha)
        Me.PnlCaptcha.Location = New System.Drawing.Point(4, -25)
        Me.PnlCaptcha.Name = "PnlCaptcha"
        Me.PnlCaptcha.Size = New System.Drawing.Size(254, 29)
        Me.PnlCaptcha.TabIndex = 43
        Me.PnlCaptcha.Visible = False
        '
        'btnok
        '
        Me.btnok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnok.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnok.Location = New System.Drawing.Point(98, -5)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(75, 23)
        Me.btnok.TabIndex = 51
        Me.btnok.Text = "OK"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(53, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(163, 46)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(35, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 17)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Please enter the code in Box."
        '
        'txtcaptcha
        '
        Me.txtcaptcha.Location = New System.Drawing.Point(53, 74)
        Me.txtcaptcha.Name = "txtcaptcha"
        Me.txtcaptcha.Size = New System.Drawing.Size(163, 20)
        Me.txtcaptcha.TabIndex = 40
        '
        'plswait
        '
        Me.plswait.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.plswait.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plswait.Location = New System.Drawing.Point(4, 84)
        Me.plswait.Name = "plswait"
        Me.plswait.Size = New System.Drawing.Size(77, 17)
        Me.plswait.TabIndex = 52
        Me.plswait.Text = "Pls wait....."
        '
        'pg1
        '
        Me.pg1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pg1.Location = New System.Drawing.Point(87, 86)
        Me.pg1.Name = "pg1"
        Me.pg1.Size = New System.Drawing.Size(200, 10)
        Me.pg1.TabIndex = 51
        Me.pg1.Visible = False
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.Location = New System.Drawing.Point(7, 3)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(282, 92)
        Me.lblMessage.TabIndex = 54
        Me.lblMessage.Text = "Checking details"
        Me.lblMessage.Visible = False
        '
        'pnlMobile
        '
        Me.pnlMobile.Controls.Add(Me.btnSubmitOTP)
        Me.pnlMobile.Controls.Add(Me.lblResendOtp)
        Me.pnlMobile.Controls.Add(Me.txtMobileNo)
        Me.pnlMobile.Controls.Add(Me.RadLabel8)
        Me.pnlMobile.Location = New System.Drawing.Point(6, 20)
        Me.pnlMobile.Name = "pnlMobile"
        Me.pnlMobile.Size = New System.Drawing.Size(283, 63)
        Me.pnlMobile.TabIndex = 55
        '
        'btnSubmitOTP
        '
        Me.btnSubmitOTP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSubmitOTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnSubmitOTP.Location = New System.Drawing.Point(106, 36)
        Me.btnSubmitOTP.Name = "btnSubmitOTP"
        Me.btnSubmitOTP.Size = New System.Drawing.Size(75, 23)
        Me.btnSubmitOTP.TabIndex = 52
        Me.btnSubmitOTP.Text = "Submit OTP"
        Me.btnSubmitOTP.Visible = False
        '
        'lblResendOtp
        '
        Me.lblResendOtp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblResendOtp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResendOtp.ForeColor = System.Drawing.Color.Blue
        Me.lblResendOtp.Location = New System.Drawing.Point(198, 29)
        Me.lblResendOtp.Name = "lblResendOtp"
        Me.lblResendOtp.Size = New System.Drawing.Size(82, 17)
        Me.lblResendOtp.TabIndex = 13
        Me.lblResendOtp.Text = "Resend OTP"
        Me.lblResendOtp.Visible = False
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(142, 4)
        Me.txtMobileNo.MaxLength = 10
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(138, 20)
        Me.txtMobileNo.TabIndex = 12
        '
        'RadLabel8
        '
        Me.RadLabel8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel8.Location = New System.Drawing.Point(1, 6)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Size = New System.Drawing.Size(141, 17)
        Me.RadLabel8.TabIndex = 11
        Me.RadLabel8.Text = "Mobile Num for OTP*"
        '
        'frmTanverification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(294, 105)
        Me.Controls.Add(Me.pnlMobile)
        Me.Controls.Add(Me.plswait)
        Me.Controls.Add(Me.pg1)
        Me.Controls.Add(Me.PnlCaptcha)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTanverification"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tan Verification"
        Me.PnlCaptcha.ResumeLayout(False)
        Me.PnlCaptcha.PerformLayout()
        CType(Me.btnok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtcaptcha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.plswait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMobile.ResumeLayout(False)
        Me.pnlMobile.PerformLayout()
        CType(Me.btnSubmitOTP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblResendOtp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PnlCaptcha As System.Windows.Forms.Panel
    Friend WithEvents btnok As Telerik.WinControls.UI.RadButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtcaptcha As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents plswait As Telerik.WinControls.UI.RadLabel
    Friend WithEvents pg1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents pnlMobile As System.Windows.Forms.Panel
    Friend WithEvents btnSubmitOTP As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblResendOtp As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtMobileNo As System.Windows.Forms.TextBox
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
End Class
