<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFilingTypeSelection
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
        Me.BtnOk = New Telerik.WinControls.UI.RadButton()
        Me.RdbAuto = New System.Windows.Forms.RadioButton()
        Me.RdbManual = New System.Windows.Forms.RadioButton()
        Me.VisualStudio2012LightTheme1 = New Telerik.WinControls.Themes.VisualStudio2012LightTheme()
        CType(Me.BtnOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnOk
        '
        Me.BtnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOk.ForeColor = System.Drawing.Color.Black
        Me.BtnOk.Location = New System.Drawing.Point(156, 72)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(75, 23)
        Me.BtnOk.TabIndex = 1
        Me.BtnOk.Text = "OK"
        Me.BtnOk.ThemeName = "ValrelixETDS"
        '
        'RdbAuto
        '
        Me.RdbAuto.AutoSize = True
        Me.RdbAuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RdbAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbAuto.Location = New System.Drawing.Point(27, 31)
        Me.RdbAuto.Name = "RdbAuto"
        Me.RdbAuto.Size = New System.Drawing.Size(160, 17)
        Me.RdbAuto.TabIndex = 0
        Me.RdbAuto.TabStop = True
        Me.RdbAuto.Text = "Auto generation of filing"
        Me.RdbAuto.UseVisualStyleBackColor = True
        '
        'RdbManual
        '
        Me.RdbManual.AutoSize = True
        Me.RdbManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RdbManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbManual.Location = New System.Drawing.Point(202, 31)
        Me.RdbManual.Name = "RdbManual"
        Me.RdbManual.Size = New System.Drawing.Size(177, 17)
        Me.RdbManual.TabIndex = 0
        Me.RdbManual.TabStop = True
        Me.RdbManual.Text = "Manual Generation of filing"
        Me.RdbManual.UseVisualStyleBackColor = True
        '
        'FrmFilingTypeSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(391, 122)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.RdbManual)
        Me.Controls.Add(Me.RdbAuto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFilingTypeSelection"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Filing Type"
        CType(Me.BtnOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents RdbAuto As System.Windows.Forms.RadioButton
    Friend WithEvents RdbManual As System.Windows.Forms.RadioButton
    Friend WithEvents VisualStudio2012LightTheme1 As Telerik.WinControls.Themes.VisualStudio2012LightTheme
End Class
