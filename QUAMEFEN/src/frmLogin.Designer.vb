<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.txtUser = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPassword = New Telerik.WinControls.UI.RadTextBox()
        Me.EventLog1 = New System.Diagnostics.EventLog()
        Me.cmdCancel = New Telerik.WinControls.UI.RadButton()
        Me.ChkRemMe = New Telerik.WinControls.UI.RadCheckBox()
        Me.LinkForgot = New System.Windows.Forms.LinkLabel()
        Me.cmdSign = New Telerik.WinControls.UI.RadButton()
        CType(Me.txtUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChkRemMe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtUser
        '
        Me.txtUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtUser.Location = New System.Drawing.Point(133, 76)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(200, 20)
        Me.txtUser.TabIndex = 0
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtPassword.Location = New System.Drawing.Point(133, 120)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtPassword.TabIndex = 1
        '
        'EventLog1
        '
        Me.EventLog1.SynchronizingObject = Me
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.ForeColor = System.Drawing.Color.White
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(204, 163)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(71, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        '
        'ChkRemMe
        '
        Me.ChkRemMe.BackColor = System.Drawing.Color.Transparent
        Me.ChkRemMe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkRemMe.ForeColor = System.Drawing.Color.Black
        Me.ChkRemMe.Location = New System.Drawing.Point(289, 168)
        Me.ChkRemMe.Name = "ChkRemMe"
        Me.ChkRemMe.Size = New System.Drawing.Size(95, 16)
        Me.ChkRemMe.TabIndex = 6
        Me.ChkRemMe.Text = "Remember Me"
        '
        'LinkForgot
        '
        Me.LinkForgot.AutoSize = True
        Me.LinkForgot.BackColor = System.Drawing.Color.Transparent
        Me.LinkForgot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkForgot.ForeColor = System.Drawing.Color.Black
        Me.LinkForgot.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkForgot.LinkColor = System.Drawing.Color.Black
        Me.LinkForgot.Location = New System.Drawing.Point(129, 145)
        Me.LinkForgot.Name = "LinkForgot"
        Me.LinkForgot.Size = New System.Drawing.Size(101, 13)
        Me.LinkForgot.TabIndex = 7
        Me.LinkForgot.TabStop = True
        Me.LinkForgot.Text = "Forgot Password"
        Me.LinkForgot.VisitedLinkColor = System.Drawing.Color.Black
        '
        'cmdSign
        '
        Me.cmdSign.BackColor = System.Drawing.Color.Transparent
        Me.cmdSign.BackgroundImage = CType(resources.GetObject("cmdSign.BackgroundImage"), System.Drawing.Image)
        Me.cmdSign.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSign.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSign.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSign.ForeColor = System.Drawing.Color.White
        Me.cmdSign.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSign.Location = New System.Drawing.Point(127, 163)
        Me.cmdSign.Name = "cmdSign"
        Me.cmdSign.Size = New System.Drawing.Size(71, 25)
        Me.cmdSign.TabIndex = 2
        Me.cmdSign.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        '
        'frmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(410, 208)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdSign)
        Me.Controls.Add(Me.LinkForgot)
        Me.Controls.Add(Me.ChkRemMe)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUser)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLogin"
        Me.RootElement.ApplyShapeToControl = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.txtUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChkRemMe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUser As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmdCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents EventLog1 As System.Diagnostics.EventLog
    Friend WithEvents ChkRemMe As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LinkForgot As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdSign As Telerik.WinControls.UI.RadButton
End Class
