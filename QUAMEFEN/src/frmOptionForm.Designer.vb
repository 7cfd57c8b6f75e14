<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionForm))
        Me.rd2 = New Telerik.WinControls.UI.RadRadioButton()
        Me.rd1 = New Telerik.WinControls.UI.RadRadioButton()
        Me.rd3 = New Telerik.WinControls.UI.RadRadioButton()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.PictureBox1 = New Telerik.WinControls.UI.RadPanel()
        Me.PictureBox2 = New Telerik.WinControls.UI.RadPanel()
        Me.lnkContinue = New System.Windows.Forms.LinkLabel()
        Me.lnkProceed = New System.Windows.Forms.LinkLabel()
        Me.lnkCancel = New System.Windows.Forms.LinkLabel()
        Me.rdoContinue = New Telerik.WinControls.UI.RadRadioButton()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        CType(Me.rd2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rd3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdoContinue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rd2
        '
        Me.rd2.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd2.Location = New System.Drawing.Point(131, 164)
        Me.rd2.Name = "rd2"
        Me.rd2.Size = New System.Drawing.Size(428, 18)
        Me.rd2.TabIndex = 1
        Me.rd2.Text = "I wish to purchase CD key no. for Microsoft™ Visual Studio™ 2010."
        '
        'rd1
        '
        Me.rd1.BackColor = System.Drawing.Color.Transparent
        Me.rd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd1.Location = New System.Drawing.Point(24, 409)
        Me.rd1.Name = "rd1"
        Me.rd1.Size = New System.Drawing.Size(230, 18)
        Me.rd1.TabIndex = 1
        Me.rd1.Text = "Your Evaluation Period is expired."
        '
        'rd3
        '
        Me.rd3.AutoSize = False
        Me.rd3.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rd3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd3.Location = New System.Drawing.Point(131, 216)
        Me.rd3.Name = "rd3"
        Me.rd3.Size = New System.Drawing.Size(449, 37)
        Me.rd3.TabIndex = 1
        Me.rd3.Text = "I already have CD key No. and would like to activate Microsoft™ Visual Studio™ 2" & _
    "010."
        Me.rd3.TextWrap = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 383)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(453, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "You are currently using an evaluation version. Please register your copy."
        Me.Label1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(95, 121)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(531, 256)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        DirectCast(DirectCast(Me.PictureBox1, Telerik.WinControls.RadControl).GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox2.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(719, 98)
        Me.PictureBox2.TabIndex = 13
        Me.PictureBox2.TabStop = False
        DirectCast(DirectCast(Me.PictureBox2, Telerik.WinControls.RadControl).GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'lnkContinue
        '
        Me.lnkContinue.Image = CType(resources.GetObject("lnkContinue.Image"), System.Drawing.Image)
        Me.lnkContinue.Location = New System.Drawing.Point(274, 319)
        Me.lnkContinue.Name = "lnkContinue"
        Me.lnkContinue.Size = New System.Drawing.Size(153, 23)
        Me.lnkContinue.TabIndex = 14
        Me.lnkContinue.Visible = False
        '
        'lnkProceed
        '
        Me.lnkProceed.Image = CType(resources.GetObject("lnkProceed.Image"), System.Drawing.Image)
        Me.lnkProceed.Location = New System.Drawing.Point(428, 319)
        Me.lnkProceed.Name = "lnkProceed"
        Me.lnkProceed.Size = New System.Drawing.Size(81, 23)
        Me.lnkProceed.TabIndex = 15
        '
        'lnkCancel
        '
        Me.lnkCancel.Image = CType(resources.GetObject("lnkCancel.Image"), System.Drawing.Image)
        Me.lnkCancel.Location = New System.Drawing.Point(512, 319)
        Me.lnkCancel.Name = "lnkCancel"
        Me.lnkCancel.Size = New System.Drawing.Size(81, 23)
        Me.lnkCancel.TabIndex = 16
        '
        'rdoContinue
        '
        Me.rdoContinue.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoContinue.Location = New System.Drawing.Point(131, 287)
        Me.rdoContinue.Name = "rdoContinue"
        Me.rdoContinue.Size = New System.Drawing.Size(288, 18)
        Me.rdoContinue.TabIndex = 18
        Me.rdoContinue.TabStop = True
        Me.rdoContinue.Text = "I wish to continue with evaluation version...."
        Me.rdoContinue.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(721, 30)
        Me.RadTitleBar1.TabIndex = 19
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Microsoft™ Visual Studio™ 2010"
        '
        'RadPanel1
        '
        Me.RadPanel1.BackgroundImage = CType(resources.GetObject("RadPanel1.BackgroundImage"), System.Drawing.Image)
        Me.RadPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RadPanel1.Controls.Add(Me.rdoContinue)
        Me.RadPanel1.Controls.Add(Me.lnkCancel)
        Me.RadPanel1.Controls.Add(Me.lnkProceed)
        Me.RadPanel1.Controls.Add(Me.lnkContinue)
        Me.RadPanel1.Controls.Add(Me.Label1)
        Me.RadPanel1.Controls.Add(Me.rd3)
        Me.RadPanel1.Controls.Add(Me.rd1)
        Me.RadPanel1.Controls.Add(Me.rd2)
        Me.RadPanel1.Controls.Add(Me.PictureBox1)
        Me.RadPanel1.Controls.Add(Me.PictureBox2)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.RadPanel1.Size = New System.Drawing.Size(721, 438)
        Me.RadPanel1.TabIndex = 20
        '
        'frmOptionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(721, 468)
        Me.ControlBox = False
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptionForm"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Microsoft™ Visual Studio™ 2010"
        CType(Me.rd2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rd3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdoContinue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents rd2 As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents rd1 As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents rd3 As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PictureBox2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents lnkContinue As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkProceed As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCancel As System.Windows.Forms.LinkLabel
    Friend WithEvents rdoContinue As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
