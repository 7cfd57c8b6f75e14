<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetCaptcha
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
        Me.WB = New System.Windows.Forms.WebBrowser()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PnlCaptcha.SuspendLayout()
        CType(Me.btnok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtcaptcha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.plswait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlCaptcha
        '
        Me.PnlCaptcha.Controls.Add(Me.btnok)
        Me.PnlCaptcha.Controls.Add(Me.PictureBox1)
        Me.PnlCaptcha.Controls.Add(Me.Label6)
        Me.PnlCaptcha.Controls.Add(Me.txtcaptcha)
        Me.PnlCaptcha.Location = New System.Drawing.Point(6, 8)
        Me.PnlCaptcha.Name = "PnlCaptcha"
        Me.PnlCaptcha.Size = New System.Drawing.Size(285, 137)
        Me.PnlCaptcha.TabIndex = 43
        '
        'btnok
        '
        Me.btnok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnok.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnok.Location = New System.Drawing.Point(96, 109)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(75, 23)
        Me.btnok.TabIndex = 51
        Me.btnok.Text = "OK"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(10, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(251, 66)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(35, -2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 17)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Please enter the code in Box."
        '
        'txtcaptcha
        '
        Me.txtcaptcha.Location = New System.Drawing.Point(62, 85)
        Me.txtcaptcha.Name = "txtcaptcha"
        Me.txtcaptcha.Size = New System.Drawing.Size(163, 20)
        Me.txtcaptcha.TabIndex = 40
        '
        'plswait
        '
        Me.plswait.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plswait.Location = New System.Drawing.Point(16, 148)
        Me.plswait.Name = "plswait"
        Me.plswait.Size = New System.Drawing.Size(77, 17)
        Me.plswait.TabIndex = 52
        Me.plswait.Text = "Pls wait....."
        Me.plswait.Visible = False
        '
        'pg1
        '
        Me.pg1.Location = New System.Drawing.Point(10, 167)
        Me.pg1.Name = "pg1"
        Me.pg1.Size = New System.Drawing.Size(280, 23)
        Me.pg1.TabIndex = 51
        Me.pg1.Visible = False
        '
        'WB
        '
        Me.WB.Location = New System.Drawing.Point(264, 5)
        Me.WB.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WB.Name = "WB"
        Me.WB.ScriptErrorsSuppressed = True
        Me.WB.Size = New System.Drawing.Size(20, 177)
        Me.WB.TabIndex = 53
        Me.WB.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'frmGetCaptcha
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(292, 196)
        Me.Controls.Add(Me.WB)
        Me.Controls.Add(Me.plswait)
        Me.Controls.Add(Me.pg1)
        Me.Controls.Add(Me.PnlCaptcha)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGetCaptcha"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CSI File Download"
        Me.PnlCaptcha.ResumeLayout(False)
        Me.PnlCaptcha.PerformLayout()
        CType(Me.btnok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtcaptcha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.plswait, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents WB As System.Windows.Forms.WebBrowser
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
End Class
