<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexistinguserlogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexistinguserlogin))
        Me.optsign = New Telerik.WinControls.UI.RadRadioButton()
        Me.optvisitor = New Telerik.WinControls.UI.RadRadioButton()
        Me.lnkForgot = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtemail = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.txtpass = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.LblWrong = New Telerik.WinControls.UI.RadLabel()
        Me.lnkContinue = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New Telerik.WinControls.UI.RadPanel()
        Me.PictureBox2 = New Telerik.WinControls.UI.RadPanel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        CType(Me.optsign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optvisitor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtemail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtpass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblWrong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PictureBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optsign
        '
        Me.optsign.BackColor = System.Drawing.Color.Transparent
        Me.optsign.Location = New System.Drawing.Point(26, 19)
        Me.optsign.Name = "optsign"
        Me.optsign.Size = New System.Drawing.Size(178, 18)
        Me.optsign.TabIndex = 1
        Me.optsign.TabStop = True
        Me.optsign.Text = "Sign in with an existing account"
        Me.optsign.ToggleState = Telerik.WinControls.Enumerations.ToggleState.[On]
        '
        'optvisitor
        '
        Me.optvisitor.BackColor = System.Drawing.Color.Transparent
        Me.optvisitor.Location = New System.Drawing.Point(26, 169)
        Me.optvisitor.Name = "optvisitor"
        Me.optvisitor.Size = New System.Drawing.Size(117, 18)
        Me.optvisitor.TabIndex = 2
        Me.optvisitor.Text = "Register as a visitor"
        '
        'lnkForgot
        '
        Me.lnkForgot.AutoSize = True
        Me.lnkForgot.BackColor = System.Drawing.Color.Transparent
        Me.lnkForgot.ForeColor = System.Drawing.Color.Red
        Me.lnkForgot.Location = New System.Drawing.Point(331, 144)
        Me.lnkForgot.Name = "lnkForgot"
        Me.lnkForgot.Size = New System.Drawing.Size(98, 13)
        Me.lnkForgot.TabIndex = 3
        Me.lnkForgot.TabStop = True
        Me.lnkForgot.Text = "forgot password?"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.MediumSpringGreen
        Me.Label1.Location = New System.Drawing.Point(48, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(237, 18)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "(For users already registered on valrelix.com)"
        '
        'txtemail
        '
        Me.txtemail.Location = New System.Drawing.Point(162, 75)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(267, 20)
        Me.txtemail.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.SpringGreen
        Me.Label2.Location = New System.Drawing.Point(48, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(218, 18)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "(For users not registered on valrelix.com)"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(48, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 18)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Password:"
        '
        'txtpass
        '
        Me.txtpass.Location = New System.Drawing.Point(162, 114)
        Me.txtpass.Name = "txtpass"
        Me.txtpass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.txtpass.Size = New System.Drawing.Size(267, 20)
        Me.txtpass.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(48, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 18)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Your e-mail address:"
        '
        'LblWrong
        '
        Me.LblWrong.BackColor = System.Drawing.Color.Transparent
        Me.LblWrong.ForeColor = System.Drawing.Color.Maroon
        Me.LblWrong.Location = New System.Drawing.Point(210, 246)
        Me.LblWrong.Name = "LblWrong"
        Me.LblWrong.Size = New System.Drawing.Size(219, 18)
        Me.LblWrong.TabIndex = 11
        Me.LblWrong.Text = "(For users not registered for valrelix.com)"
        Me.LblWrong.Visible = False
        '
        'lnkContinue
        '
        Me.lnkContinue.BackColor = System.Drawing.Color.Transparent
        Me.lnkContinue.Image = CType(resources.GetObject("lnkContinue.Image"), System.Drawing.Image)
        Me.lnkContinue.Location = New System.Drawing.Point(45, 214)
        Me.lnkContinue.Name = "lnkContinue"
        Me.lnkContinue.Size = New System.Drawing.Size(83, 29)
        Me.lnkContinue.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Maroon
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Controls.Add(Me.LblWrong)
        Me.PictureBox1.Controls.Add(Me.Label4)
        Me.PictureBox1.Controls.Add(Me.txtpass)
        Me.PictureBox1.Controls.Add(Me.Label3)
        Me.PictureBox1.Controls.Add(Me.Label2)
        Me.PictureBox1.Controls.Add(Me.lnkContinue)
        Me.PictureBox1.Controls.Add(Me.txtemail)
        Me.PictureBox1.Controls.Add(Me.Label1)
        Me.PictureBox1.Controls.Add(Me.lnkForgot)
        Me.PictureBox1.Controls.Add(Me.optvisitor)
        Me.PictureBox1.Controls.Add(Me.optsign)
        Me.PictureBox1.Location = New System.Drawing.Point(131, 155)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(458, 286)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        CType(Me.PictureBox1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Maroon
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox2.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(719, 98)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        CType(Me.PictureBox2.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(721, 30)
        Me.RadTitleBar1.TabIndex = 15
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "frmexistinguserlogin"
        '
        'RadPanel1
        '
        Me.RadPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RadPanel1.BackgroundImage = CType(resources.GetObject("RadPanel1.BackgroundImage"), System.Drawing.Image)
        Me.RadPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RadPanel1.Controls.Add(Me.PictureBox2)
        Me.RadPanel1.Controls.Add(Me.PictureBox1)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.RadPanel1.Size = New System.Drawing.Size(721, 491)
        Me.RadPanel1.TabIndex = 16
        '
        'frmexistinguserlogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(721, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexistinguserlogin"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmexistinguserlogin"
        CType(Me.optsign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optvisitor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtemail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtpass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblWrong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PictureBox1.ResumeLayout(False)
        Me.PictureBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBox1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents optsign As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents optvisitor As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents lnkForgot As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtemail As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lnkContinue As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtpass As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblWrong As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PictureBox2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
