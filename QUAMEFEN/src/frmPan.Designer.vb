<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPan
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
        Me.btncancel = New Telerik.WinControls.UI.RadButton()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnsubmit = New Telerik.WinControls.UI.RadButton()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.pg1 = New System.Windows.Forms.ProgressBar()
        Me.WB = New System.Windows.Forms.WebBrowser()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtcaptcha = New Telerik.WinControls.UI.RadTextBox()
        Me.PnlCaptcha = New System.Windows.Forms.Panel()
        Me.btnok = New Telerik.WinControls.UI.RadButton()
        Me.lblfirst = New Telerik.WinControls.UI.RadLabel()
        Me.txtfisrt = New Telerik.WinControls.UI.RadTextBox()
        Me.txtmiddle = New Telerik.WinControls.UI.RadTextBox()
        Me.lblmiddle = New Telerik.WinControls.UI.RadLabel()
        Me.txtLast = New Telerik.WinControls.UI.RadTextBox()
        Me.lbllast = New Telerik.WinControls.UI.RadLabel()
        Me.txtdob = New Telerik.WinControls.UI.RadTextBox()
        Me.lbldob = New Telerik.WinControls.UI.RadLabel()
        Me.plswait = New Telerik.WinControls.UI.RadLabel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        CType(Me.btncancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnsubmit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtcaptcha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCaptcha.SuspendLayout()
        CType(Me.btnok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblfirst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtfisrt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtmiddle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblmiddle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbllast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbldob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.plswait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btncancel
        '
        Me.btncancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btncancel.Location = New System.Drawing.Point(174, 206)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(69, 23)
        Me.btncancel.TabIndex = 18
        Me.btncancel.Text = "Cancel"
        Me.btncancel.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(35, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 17)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Please enter the code in Box."
        Me.Label6.ThemeName = "ValrelixETDS"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Location = New System.Drawing.Point(66, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(166, 37)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'btnsubmit
        '
        Me.btnsubmit.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnsubmit.Location = New System.Drawing.Point(66, 206)
        Me.btnsubmit.Name = "btnsubmit"
        Me.btnsubmit.Size = New System.Drawing.Size(69, 23)
        Me.btnsubmit.TabIndex = 2
        Me.btnsubmit.Text = "Submit"
        Me.btnsubmit.ThemeName = "ValrelixETDS"
        '
        'Timer2
        '
        '
        'pg1
        '
        Me.pg1.Location = New System.Drawing.Point(10, 173)
        Me.pg1.Name = "pg1"
        Me.pg1.Size = New System.Drawing.Size(301, 23)
        Me.pg1.TabIndex = 39
        Me.pg1.Visible = False
        '
        'WB
        '
        Me.WB.Location = New System.Drawing.Point(336, 17)
        Me.WB.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WB.Name = "WB"
        Me.WB.ScriptErrorsSuppressed = True
        Me.WB.Size = New System.Drawing.Size(20, 177)
        Me.WB.TabIndex = 22
        Me.WB.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'txtcaptcha
        '
        Me.txtcaptcha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcaptcha.Location = New System.Drawing.Point(64, 72)
        Me.txtcaptcha.Name = "txtcaptcha"
        Me.txtcaptcha.Size = New System.Drawing.Size(132, 19)
        Me.txtcaptcha.TabIndex = 40
        Me.txtcaptcha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtcaptcha.ThemeName = "ValrelixETDS"
        '
        'PnlCaptcha
        '
        Me.PnlCaptcha.Controls.Add(Me.btnok)
        Me.PnlCaptcha.Controls.Add(Me.PictureBox1)
        Me.PnlCaptcha.Controls.Add(Me.Label6)
        Me.PnlCaptcha.Controls.Add(Me.txtcaptcha)
        Me.PnlCaptcha.Location = New System.Drawing.Point(23, 10)
        Me.PnlCaptcha.Name = "PnlCaptcha"
        Me.PnlCaptcha.Size = New System.Drawing.Size(288, 135)
        Me.PnlCaptcha.TabIndex = 42
        '
        'btnok
        '
        Me.btnok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnok.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnok.Location = New System.Drawing.Point(94, 104)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(75, 23)
        Me.btnok.TabIndex = 51
        Me.btnok.Text = "OK"
        Me.btnok.ThemeName = "ValrelixETDS"
        Me.btnok.Visible = False
        '
        'lblfirst
        '
        Me.lblfirst.Location = New System.Drawing.Point(24, 17)
        Me.lblfirst.Name = "lblfirst"
        Me.lblfirst.Size = New System.Drawing.Size(58, 18)
        Me.lblfirst.TabIndex = 43
        Me.lblfirst.Text = "First name"
        Me.lblfirst.ThemeName = "ValrelixETDS"
        '
        'txtfisrt
        '
        Me.txtfisrt.Location = New System.Drawing.Point(140, 17)
        Me.txtfisrt.Name = "txtfisrt"
        Me.txtfisrt.Size = New System.Drawing.Size(166, 20)
        Me.txtfisrt.TabIndex = 41
        Me.txtfisrt.ThemeName = "ValrelixETDS"
        '
        'txtmiddle
        '
        Me.txtmiddle.Location = New System.Drawing.Point(140, 53)
        Me.txtmiddle.Name = "txtmiddle"
        Me.txtmiddle.Size = New System.Drawing.Size(166, 20)
        Me.txtmiddle.TabIndex = 44
        Me.txtmiddle.ThemeName = "ValrelixETDS"
        '
        'lblmiddle
        '
        Me.lblmiddle.Location = New System.Drawing.Point(24, 53)
        Me.lblmiddle.Name = "lblmiddle"
        Me.lblmiddle.Size = New System.Drawing.Size(72, 18)
        Me.lblmiddle.TabIndex = 45
        Me.lblmiddle.Text = "Middle name"
        Me.lblmiddle.ThemeName = "ValrelixETDS"
        '
        'txtLast
        '
        Me.txtLast.Location = New System.Drawing.Point(140, 88)
        Me.txtLast.Name = "txtLast"
        Me.txtLast.Size = New System.Drawing.Size(166, 20)
        Me.txtLast.TabIndex = 46
        Me.txtLast.ThemeName = "ValrelixETDS"
        '
        'lbllast
        '
        Me.lbllast.Location = New System.Drawing.Point(24, 88)
        Me.lbllast.Name = "lbllast"
        Me.lbllast.Size = New System.Drawing.Size(57, 18)
        Me.lbllast.TabIndex = 47
        Me.lbllast.Text = "Last name"
        Me.lbllast.ThemeName = "ValrelixETDS"
        '
        'txtdob
        '
        Me.txtdob.Location = New System.Drawing.Point(140, 122)
        Me.txtdob.Name = "txtdob"
        Me.txtdob.Size = New System.Drawing.Size(166, 20)
        Me.txtdob.TabIndex = 48
        Me.txtdob.ThemeName = "ValrelixETDS"
        '
        'lbldob
        '
        Me.lbldob.Location = New System.Drawing.Point(24, 122)
        Me.lbldob.Name = "lbldob"
        Me.lbldob.Size = New System.Drawing.Size(69, 18)
        Me.lbldob.TabIndex = 49
        Me.lbldob.Text = "Date of Birth"
        Me.lbldob.ThemeName = "ValrelixETDS"
        '
        'plswait
        '
        Me.plswait.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plswait.Location = New System.Drawing.Point(16, 152)
        Me.plswait.Name = "plswait"
        Me.plswait.Size = New System.Drawing.Size(77, 17)
        Me.plswait.TabIndex = 50
        Me.plswait.Text = "Pls wait....."
        Me.plswait.ThemeName = "ValrelixETDS"
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(323, 30)
        Me.RadTitleBar1.TabIndex = 51
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Search Pan"
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.PnlCaptcha)
        Me.RadPanel1.Controls.Add(Me.plswait)
        Me.RadPanel1.Controls.Add(Me.pg1)
        Me.RadPanel1.Controls.Add(Me.btnsubmit)
        Me.RadPanel1.Controls.Add(Me.txtdob)
        Me.RadPanel1.Controls.Add(Me.btncancel)
        Me.RadPanel1.Controls.Add(Me.lbldob)
        Me.RadPanel1.Controls.Add(Me.lblfirst)
        Me.RadPanel1.Controls.Add(Me.txtLast)
        Me.RadPanel1.Controls.Add(Me.txtfisrt)
        Me.RadPanel1.Controls.Add(Me.lbllast)
        Me.RadPanel1.Controls.Add(Me.lblmiddle)
        Me.RadPanel1.Controls.Add(Me.txtmiddle)
        Me.RadPanel1.Controls.Add(Me.WB)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(323, 239)
        Me.RadPanel1.TabIndex = 52
        '
        'frmPan
        '
        Me.AcceptButton = Me.btnsubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(323, 269)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPan"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Pan"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.btncancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnsubmit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtcaptcha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlCaptcha.ResumeLayout(False)
        Me.PnlCaptcha.PerformLayout()
        CType(Me.btnok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblfirst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtfisrt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtmiddle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblmiddle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbllast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbldob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.plswait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btncancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnsubmit As Telerik.WinControls.UI.RadButton
    Friend WithEvents Timer2 As Timer
    Friend WithEvents pg1 As ProgressBar
    Friend WithEvents WB As WebBrowser
    Friend WithEvents Timer1 As Timer
    Friend WithEvents txtcaptcha As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PnlCaptcha As Panel
    Friend WithEvents lblfirst As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtfisrt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtmiddle As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblmiddle As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtLast As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lbllast As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtdob As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lbldob As Telerik.WinControls.UI.RadLabel
    Friend WithEvents plswait As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnok As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
