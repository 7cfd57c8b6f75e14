<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmrevisedselection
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
        Me.grpselection = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.rddelete = New System.Windows.Forms.RadioButton()
        Me.rdadd = New System.Windows.Forms.RadioButton()
        Me.Rdupdate = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.rdblank = New System.Windows.Forms.RadioButton()
        Me.rdall = New System.Windows.Forms.RadioButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.btnclose = New Telerik.WinControls.UI.RadButton()
        CType(Me.grpselection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpselection.SuspendLayout()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpselection
        '
        Me.grpselection.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.grpselection.Controls.Add(Me.RadioButton6)
        Me.grpselection.Controls.Add(Me.rddelete)
        Me.grpselection.Controls.Add(Me.rdadd)
        Me.grpselection.Controls.Add(Me.Rdupdate)
        Me.grpselection.Controls.Add(Me.RadioButton5)
        Me.grpselection.Controls.Add(Me.RadioButton4)
        Me.grpselection.HeaderText = "Select the option as per requirement"
        Me.grpselection.Location = New System.Drawing.Point(12, 12)
        Me.grpselection.Name = "grpselection"
        Me.grpselection.Size = New System.Drawing.Size(311, 41)
        Me.grpselection.TabIndex = 0
        Me.grpselection.TabStop = False
        Me.grpselection.Text = "Select the option as per requirement"
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(6, 143)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(198, 17)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "ALL RECORDS ARE TO BE DELETED"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'rddelete
        '
        Me.rddelete.AutoSize = True
        Me.rddelete.Location = New System.Drawing.Point(173, 18)
        Me.rddelete.Name = "rddelete"
        Me.rddelete.Size = New System.Drawing.Size(69, 17)
        Me.rddelete.TabIndex = 2
        Me.rddelete.TabStop = True
        Me.rddelete.Text = "DELETED"
        Me.rddelete.UseVisualStyleBackColor = True
        '
        'rdadd
        '
        Me.rdadd.AutoSize = True
        Me.rdadd.Location = New System.Drawing.Point(89, 18)
        Me.rdadd.Name = "rdadd"
        Me.rdadd.Size = New System.Drawing.Size(62, 17)
        Me.rdadd.TabIndex = 1
        Me.rdadd.TabStop = True
        Me.rdadd.Text = "ADDED"
        Me.rdadd.UseVisualStyleBackColor = True
        '
        'Rdupdate
        '
        Me.Rdupdate.AutoSize = True
        Me.Rdupdate.Location = New System.Drawing.Point(6, 18)
        Me.Rdupdate.Name = "Rdupdate"
        Me.Rdupdate.Size = New System.Drawing.Size(73, 17)
        Me.Rdupdate.TabIndex = 0
        Me.Rdupdate.TabStop = True
        Me.Rdupdate.Text = "UPDATED"
        Me.Rdupdate.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(6, 120)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(198, 17)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "ALL RECORDS ARE TO BE DELETED"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(6, 97)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.Controls.Add(Me.rdblank)
        Me.GroupBox1.Controls.Add(Me.rdall)
        Me.GroupBox1.HeaderText = "Select the action "
        Me.GroupBox1.Location = New System.Drawing.Point(12, 59)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(311, 63)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select the action "
        '
        'rdblank
        '
        Me.rdblank.AutoSize = True
        Me.rdblank.Location = New System.Drawing.Point(123, 27)
        Me.rdblank.Name = "rdblank"
        Me.rdblank.Size = New System.Drawing.Size(121, 17)
        Me.rdblank.TabIndex = 1
        Me.rdblank.TabStop = True
        Me.rdblank.Text = "WHICH ARE BLANK"
        Me.rdblank.UseVisualStyleBackColor = True
        '
        'rdall
        '
        Me.rdall.AutoSize = True
        Me.rdall.Location = New System.Drawing.Point(25, 27)
        Me.rdall.Name = "rdall"
        Me.rdall.Size = New System.Drawing.Size(42, 17)
        Me.rdall.TabIndex = 0
        Me.rdall.TabStop = True
        Me.rdall.Text = "ALL"
        Me.rdall.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(4, 132)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 30)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Update Status"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(100, 132)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(159, 30)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Proceed with data updation"
        '
        'btnclose
        '
        Me.btnclose.Location = New System.Drawing.Point(265, 132)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(97, 30)
        Me.btnclose.TabIndex = 4
        Me.btnclose.Text = "Close"
        '
        'Frmrevisedselection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 169)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpselection)
        Me.Name = "Frmrevisedselection"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Select Records "
        CType(Me.grpselection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpselection.ResumeLayout(False)
        Me.grpselection.PerformLayout()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpselection As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents rddelete As System.Windows.Forms.RadioButton
    Friend WithEvents rdadd As System.Windows.Forms.RadioButton
    Friend WithEvents Rdupdate As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents rdblank As System.Windows.Forms.RadioButton
    Friend WithEvents rdall As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnclose As Telerik.WinControls.UI.RadButton
End Class
