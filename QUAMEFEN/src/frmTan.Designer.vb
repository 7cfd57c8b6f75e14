<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTan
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
        Me.plswait = New Telerik.WinControls.UI.RadLabel()
        Me.txtcaptcha = New Telerik.WinControls.UI.RadTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtname = New Telerik.WinControls.UI.RadTextBox()
        Me.lblname = New Telerik.WinControls.UI.RadLabel()
        Me.lblstate = New Telerik.WinControls.UI.RadLabel()
        Me.lblcategory = New Telerik.WinControls.UI.RadLabel()
        Me.btncancel = New Telerik.WinControls.UI.RadButton()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.btnsubmit = New Telerik.WinControls.UI.RadButton()
        Me.WB = New System.Windows.Forms.WebBrowser()
        Me.pg1 = New System.Windows.Forms.ProgressBar()
        Me.cmbdedoctor = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbstate = New Telerik.WinControls.UI.RadDropDownList()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.rdtan = New System.Windows.Forms.RadioButton()
        Me.rdname = New System.Windows.Forms.RadioButton()
        Me.Search = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        CType(Me.plswait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtcaptcha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtname, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblname, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblstate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblcategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btncancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnsubmit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbdedoctor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbstate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Search, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'plswait
        '
        Me.plswait.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plswait.Location = New System.Drawing.Point(11, 208)
        Me.plswait.Name = "plswait"
        Me.plswait.Size = New System.Drawing.Size(77, 17)
        Me.plswait.TabIndex = 64
        Me.plswait.Text = "Pls wait....."
        Me.plswait.ThemeName = "ValrelixETDS"
        '
        'txtcaptcha
        '
        Me.txtcaptcha.Location = New System.Drawing.Point(119, 180)
        Me.txtcaptcha.Name = "txtcaptcha"
        Me.txtcaptcha.Size = New System.Drawing.Size(178, 20)
        Me.txtcaptcha.TabIndex = 6
        Me.txtcaptcha.ThemeName = "ValrelixETDS"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(118, 132)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(178, 40)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'txtname
        '
        Me.txtname.Location = New System.Drawing.Point(118, 105)
        Me.txtname.Name = "txtname"
        Me.txtname.Size = New System.Drawing.Size(374, 20)
        Me.txtname.TabIndex = 5
        Me.txtname.ThemeName = "ValrelixETDS"
        '
        'lblname
        '
        Me.lblname.Location = New System.Drawing.Point(12, 108)
        Me.lblname.Name = "lblname"
        Me.lblname.Size = New System.Drawing.Size(36, 18)
        Me.lblname.TabIndex = 61
        Me.lblname.Text = "Name"
        Me.lblname.ThemeName = "ValrelixETDS"
        '
        'lblstate
        '
        Me.lblstate.Location = New System.Drawing.Point(12, 45)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(32, 18)
        Me.lblstate.TabIndex = 59
        Me.lblstate.Text = "State"
        Me.lblstate.ThemeName = "ValrelixETDS"
        '
        'lblcategory
        '
        Me.lblcategory.AutoSize = False
        Me.lblcategory.Location = New System.Drawing.Point(12, 6)
        Me.lblcategory.Name = "lblcategory"
        Me.lblcategory.Size = New System.Drawing.Size(98, 33)
        Me.lblcategory.TabIndex = 57
        Me.lblcategory.Text = "Select Category of deductor"
        Me.lblcategory.ThemeName = "ValrelixETDS"
        '
        'btncancel
        '
        Me.btncancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btncancel.Location = New System.Drawing.Point(398, 246)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(83, 23)
        Me.btncancel.TabIndex = 8
        Me.btncancel.Text = "Cancel"
        Me.btncancel.ThemeName = "ValrelixETDS"
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'btnsubmit
        '
        Me.btnsubmit.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnsubmit.Location = New System.Drawing.Point(292, 246)
        Me.btnsubmit.Name = "btnsubmit"
        Me.btnsubmit.Size = New System.Drawing.Size(75, 23)
        Me.btnsubmit.TabIndex = 7
        Me.btnsubmit.Text = "Submit"
        Me.btnsubmit.ThemeName = "ValrelixETDS"
        '
        'WB
        '
        Me.WB.Location = New System.Drawing.Point(303, 132)
        Me.WB.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WB.Name = "WB"
        Me.WB.ScriptErrorsSuppressed = True
        Me.WB.Size = New System.Drawing.Size(20, 93)
        Me.WB.TabIndex = 53
        Me.WB.Visible = False
        '
        'pg1
        '
        Me.pg1.Location = New System.Drawing.Point(15, 229)
        Me.pg1.Name = "pg1"
        Me.pg1.Size = New System.Drawing.Size(476, 9)
        Me.pg1.TabIndex = 54
        Me.pg1.Visible = False
        '
        'cmbdedoctor
        '
        Me.cmbdedoctor.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbdedoctor.Location = New System.Drawing.Point(119, 10)
        Me.cmbdedoctor.Name = "cmbdedoctor"
        Me.cmbdedoctor.Size = New System.Drawing.Size(377, 20)
        Me.cmbdedoctor.TabIndex = 0
        Me.cmbdedoctor.ThemeName = "ValrelixETDS"
        '
        'cmbstate
        '
        Me.cmbstate.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbstate.Location = New System.Drawing.Point(119, 40)
        Me.cmbstate.Name = "cmbstate"
        Me.cmbstate.Size = New System.Drawing.Size(377, 20)
        Me.cmbstate.TabIndex = 1
        Me.cmbstate.ThemeName = "ValrelixETDS"
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.Controls.Add(Me.rdtan)
        Me.GroupBox1.Controls.Add(Me.rdname)
        Me.GroupBox1.HeaderText = ""
        Me.GroupBox1.Location = New System.Drawing.Point(119, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(375, 32)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.ThemeName = "ValrelixETDS"
        '
        'rdtan
        '
        Me.rdtan.AutoSize = True
        Me.rdtan.Location = New System.Drawing.Point(221, 9)
        Me.rdtan.Name = "rdtan"
        Me.rdtan.Size = New System.Drawing.Size(45, 17)
        Me.rdtan.TabIndex = 4
        Me.rdtan.TabStop = True
        Me.rdtan.Text = "TAN"
        Me.rdtan.UseVisualStyleBackColor = True
        '
        'rdname
        '
        Me.rdname.AutoSize = True
        Me.rdname.Checked = True
        Me.rdname.Location = New System.Drawing.Point(23, 9)
        Me.rdname.Name = "rdname"
        Me.rdname.Size = New System.Drawing.Size(54, 17)
        Me.rdname.TabIndex = 3
        Me.rdname.TabStop = True
        Me.rdname.Text = "Name"
        Me.rdname.UseVisualStyleBackColor = True
        '
        'Search
        '
        Me.Search.Location = New System.Drawing.Point(12, 76)
        Me.Search.Name = "Search"
        Me.Search.Size = New System.Drawing.Size(39, 18)
        Me.Search.TabIndex = 68
        Me.Search.Text = "Search"
        Me.Search.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 147)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 18)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "Captcha"
        Me.Label1.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 183)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 18)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "Enter captcha code"
        Me.Label2.ThemeName = "ValrelixETDS"
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(508, 30)
        Me.RadTitleBar1.TabIndex = 71
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Search TAN"
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.lblcategory)
        Me.RadPanel1.Controls.Add(Me.Label2)
        Me.RadPanel1.Controls.Add(Me.pg1)
        Me.RadPanel1.Controls.Add(Me.Label1)
        Me.RadPanel1.Controls.Add(Me.WB)
        Me.RadPanel1.Controls.Add(Me.Search)
        Me.RadPanel1.Controls.Add(Me.btnsubmit)
        Me.RadPanel1.Controls.Add(Me.GroupBox1)
        Me.RadPanel1.Controls.Add(Me.btncancel)
        Me.RadPanel1.Controls.Add(Me.cmbstate)
        Me.RadPanel1.Controls.Add(Me.lblstate)
        Me.RadPanel1.Controls.Add(Me.cmbdedoctor)
        Me.RadPanel1.Controls.Add(Me.lblname)
        Me.RadPanel1.Controls.Add(Me.plswait)
        Me.RadPanel1.Controls.Add(Me.txtname)
        Me.RadPanel1.Controls.Add(Me.PictureBox1)
        Me.RadPanel1.Controls.Add(Me.txtcaptcha)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(508, 277)
        Me.RadPanel1.TabIndex = 72
        '
        'frmTan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(508, 307)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTan"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search TAN"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.plswait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtcaptcha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtname, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblname, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblstate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblcategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btncancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnsubmit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbdedoctor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbstate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Search, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents plswait As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtcaptcha As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtname As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblname As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblstate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblcategory As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btncancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnsubmit As Telerik.WinControls.UI.RadButton
    Friend WithEvents WB As System.Windows.Forms.WebBrowser
    Friend WithEvents pg1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmbdedoctor As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbstate As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents rdtan As System.Windows.Forms.RadioButton
    Friend WithEvents rdname As System.Windows.Forms.RadioButton
    Friend WithEvents Search As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
