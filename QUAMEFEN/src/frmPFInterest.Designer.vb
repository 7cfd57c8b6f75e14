<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPFInterest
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rdnUnrecognized = New System.Windows.Forms.RadioButton()
        Me.rdnRecognized = New System.Windows.Forms.RadioButton()
        Me.InterestOnEmployersContributionRecognized = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EmployersContributionRecognized = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.InterestOnEmployersContributionRecognized, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmployersContributionRecognized, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(745, 463)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.rdnUnrecognized)
        Me.Panel2.Controls.Add(Me.rdnRecognized)
        Me.Panel2.Controls.Add(Me.InterestOnEmployersContributionRecognized)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.EmployersContributionRecognized)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(745, 423)
        Me.Panel2.TabIndex = 66
        '
        'rdnUnrecognized
        '
        Me.rdnUnrecognized.AutoSize = True
        Me.rdnUnrecognized.Enabled = False
        Me.rdnUnrecognized.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdnUnrecognized.Location = New System.Drawing.Point(244, 15)
        Me.rdnUnrecognized.Name = "rdnUnrecognized"
        Me.rdnUnrecognized.Size = New System.Drawing.Size(97, 17)
        Me.rdnUnrecognized.TabIndex = 94
        Me.rdnUnrecognized.Text = "Unrecognized"
        Me.rdnUnrecognized.UseVisualStyleBackColor = True
        Me.rdnUnrecognized.Visible = False
        '
        'rdnRecognized
        '
        Me.rdnRecognized.AutoSize = True
        Me.rdnRecognized.Checked = True
        Me.rdnRecognized.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdnRecognized.Location = New System.Drawing.Point(143, 15)
        Me.rdnRecognized.Name = "rdnRecognized"
        Me.rdnRecognized.Size = New System.Drawing.Size(85, 17)
        Me.rdnRecognized.TabIndex = 94
        Me.rdnRecognized.TabStop = True
        Me.rdnRecognized.Text = "Recognized"
        Me.rdnRecognized.UseVisualStyleBackColor = True
        '
        'InterestOnEmployersContributionRecognized
        '
        Me.InterestOnEmployersContributionRecognized.Location = New System.Drawing.Point(595, 68)
        Me.InterestOnEmployersContributionRecognized.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.InterestOnEmployersContributionRecognized.MaxLength = 15
        Me.InterestOnEmployersContributionRecognized.Name = "InterestOnEmployersContributionRecognized"
        Me.InterestOnEmployersContributionRecognized.Size = New System.Drawing.Size(107, 20)
        Me.InterestOnEmployersContributionRecognized.TabIndex = 2
        Me.InterestOnEmployersContributionRecognized.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InterestOnEmployersContributionRecognized.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 13)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Amount of interest credited in the account (in excess of specified limit)"
        '
        'EmployersContributionRecognized
        '
        Me.EmployersContributionRecognized.Location = New System.Drawing.Point(595, 40)
        Me.EmployersContributionRecognized.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.EmployersContributionRecognized.MaxLength = 15
        Me.EmployersContributionRecognized.Name = "EmployersContributionRecognized"
        Me.EmployersContributionRecognized.Size = New System.Drawing.Size(107, 20)
        Me.EmployersContributionRecognized.TabIndex = 1
        Me.EmployersContributionRecognized.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EmployersContributionRecognized.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(12, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 13)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Provident fund type:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(334, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Employer’s contribution to the fund (in excess of specified limit)"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cancelButton.Location = New System.Drawing.Point(457, 429)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 13
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(373, 429)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 12
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(289, 429)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 11
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(207, 429)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        '
        'frmPFInterest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(745, 463)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmPFInterest"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Provident fund type"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.InterestOnEmployersContributionRecognized, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmployersContributionRecognized, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EmployersContributionRecognized As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents InterestOnEmployersContributionRecognized As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rdnUnrecognized As System.Windows.Forms.RadioButton
    Friend WithEvents rdnRecognized As System.Windows.Forms.RadioButton
End Class
