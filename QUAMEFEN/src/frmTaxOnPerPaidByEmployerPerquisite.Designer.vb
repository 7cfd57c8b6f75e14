<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxOnPerPaidByEmployerPerquisite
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPerquisiteValue = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEmployerTaxPaid = New Telerik.WinControls.UI.RadTextBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtExemption10CC = New Telerik.WinControls.UI.RadTextBox()
        Me.MILabel2 = New System.Windows.Forms.Label()
        Me.MILabel1 = New System.Windows.Forms.Label()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.Panel1.SuspendLayout()
        CType(Me.txtPerquisiteValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmployerTaxPaid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExemption10CC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtPerquisiteValue)
        Me.Panel1.Controls.Add(Me.txtEmployerTaxPaid)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtExemption10CC)
        Me.Panel1.Controls.Add(Me.MILabel2)
        Me.Panel1.Controls.Add(Me.MILabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(704, 438)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(466, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Taxable value"
        '
        'txtPerquisiteValue
        '
        Me.txtPerquisiteValue.Location = New System.Drawing.Point(547, 63)
        Me.txtPerquisiteValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue.MaxLength = 15
        Me.txtPerquisiteValue.Name = "txtPerquisiteValue"
        Me.txtPerquisiteValue.Size = New System.Drawing.Size(140, 20)
        Me.txtPerquisiteValue.TabIndex = 3
        Me.txtPerquisiteValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue.ThemeName = "ValrelixETDS"
        '
        'txtEmployerTaxPaid
        '
        Me.txtEmployerTaxPaid.Location = New System.Drawing.Point(547, 10)
        Me.txtEmployerTaxPaid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEmployerTaxPaid.MaxLength = 15
        Me.txtEmployerTaxPaid.Name = "txtEmployerTaxPaid"
        Me.txtEmployerTaxPaid.Size = New System.Drawing.Size(140, 20)
        Me.txtEmployerTaxPaid.TabIndex = 1
        Me.txtEmployerTaxPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEmployerTaxPaid.ThemeName = "ValrelixETDS"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(187, 380)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        '
        'txtExemption10CC
        '
        Me.txtExemption10CC.Location = New System.Drawing.Point(547, 35)
        Me.txtExemption10CC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExemption10CC.MaxLength = 15
        Me.txtExemption10CC.Name = "txtExemption10CC"
        Me.txtExemption10CC.Size = New System.Drawing.Size(140, 20)
        Me.txtExemption10CC.TabIndex = 2
        Me.txtExemption10CC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExemption10CC.ThemeName = "ValrelixETDS"
        '
        'MILabel2
        '
        Me.MILabel2.AutoSize = True
        Me.MILabel2.Location = New System.Drawing.Point(10, 35)
        Me.MILabel2.Name = "MILabel2"
        Me.MILabel2.Size = New System.Drawing.Size(166, 13)
        Me.MILabel2.TabIndex = 1
        Me.MILabel2.Text = "Exemption U/S 10 (10CC)(if any)"
        '
        'MILabel1
        '
        Me.MILabel1.AutoSize = True
        Me.MILabel1.Location = New System.Drawing.Point(10, 10)
        Me.MILabel1.Name = "MILabel1"
        Me.MILabel1.Size = New System.Drawing.Size(233, 13)
        Me.MILabel1.TabIndex = 0
        Me.MILabel1.Text = "Tax paid by employer on behalf of employee"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cancelButton.Location = New System.Drawing.Point(442, 380)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 66
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(356, 380)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 65
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(272, 380)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 64
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'frmTaxOnPerPaidByEmployerPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(704, 438)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmTaxOnPerPaidByEmployerPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tax on perquisite paid by employer"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtPerquisiteValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmployerTaxPaid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExemption10CC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MILabel2 As System.Windows.Forms.Label
    Friend WithEvents MILabel1 As System.Windows.Forms.Label
    Friend WithEvents txtExemption10CC As Telerik.WinControls.UI.RadTextBox
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtEmployerTaxPaid As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPerquisiteValue As Telerik.WinControls.UI.RadTextBox
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
End Class
