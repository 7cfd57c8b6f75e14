<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommutedPension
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IsGratutyReceived = New System.Windows.Forms.CheckBox()
        Me.txtCommutedPensionReceived = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtPercentageOfCommutedPension = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtExemptedAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTaxableAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.txtCommutedPensionReceived, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPercentageOfCommutedPension, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExemptedAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAmt, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtTaxableAmt)
        Me.Panel2.Controls.Add(Me.txtExemptedAmt)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtPercentageOfCommutedPension)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.IsGratutyReceived)
        Me.Panel2.Controls.Add(Me.txtCommutedPensionReceived)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(745, 423)
        Me.Panel2.TabIndex = 66
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Select if gratuity received"
        '
        'IsGratutyReceived
        '
        Me.IsGratutyReceived.AutoSize = True
        Me.IsGratutyReceived.Location = New System.Drawing.Point(595, 76)
        Me.IsGratutyReceived.Name = "IsGratutyReceived"
        Me.IsGratutyReceived.Size = New System.Drawing.Size(15, 14)
        Me.IsGratutyReceived.TabIndex = 2
        Me.IsGratutyReceived.UseVisualStyleBackColor = True
        '
        'txtCommutedPensionReceived
        '
        Me.txtCommutedPensionReceived.Location = New System.Drawing.Point(595, 18)
        Me.txtCommutedPensionReceived.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommutedPensionReceived.MaxLength = 15
        Me.txtCommutedPensionReceived.Name = "txtCommutedPensionReceived"
        Me.txtCommutedPensionReceived.Size = New System.Drawing.Size(107, 20)
        Me.txtCommutedPensionReceived.TabIndex = 1
        Me.txtCommutedPensionReceived.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommutedPensionReceived.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Commuted pension received"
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
        'txtPercentageOfCommutedPension
        '
        Me.txtPercentageOfCommutedPension.Location = New System.Drawing.Point(595, 46)
        Me.txtPercentageOfCommutedPension.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPercentageOfCommutedPension.MaxLength = 15
        Me.txtPercentageOfCommutedPension.Name = "txtPercentageOfCommutedPension"
        Me.txtPercentageOfCommutedPension.Size = New System.Drawing.Size(107, 20)
        Me.txtPercentageOfCommutedPension.TabIndex = 86
        Me.txtPercentageOfCommutedPension.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPercentageOfCommutedPension.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 13)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Percentage of commuted pension"
        '
        'txtExemptedAmt
        '
        Me.txtExemptedAmt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExemptedAmt.Enabled = False
        Me.txtExemptedAmt.Location = New System.Drawing.Point(595, 101)
        Me.txtExemptedAmt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExemptedAmt.MaxLength = 15
        Me.txtExemptedAmt.Name = "txtExemptedAmt"
        Me.txtExemptedAmt.Size = New System.Drawing.Size(107, 20)
        Me.txtExemptedAmt.TabIndex = 88
        Me.txtExemptedAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExemptedAmt.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 13)
        Me.Label4.TabIndex = 89
        Me.Label4.Text = "Exempted amount"
        '
        'txtTaxableAmt
        '
        Me.txtTaxableAmt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAmt.Enabled = False
        Me.txtTaxableAmt.Location = New System.Drawing.Point(595, 132)
        Me.txtTaxableAmt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAmt.MaxLength = 15
        Me.txtTaxableAmt.Name = "txtTaxableAmt"
        Me.txtTaxableAmt.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableAmt.TabIndex = 90
        Me.txtTaxableAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAmt.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(479, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "Taxable amount"
        '
        'frmCommutedPension
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        CType(Me, Telerik.WinControls.UI.RadFormControlBase).BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(745, 463)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmCommutedPension"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Commuted pension"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.txtCommutedPensionReceived, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPercentageOfCommutedPension, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExemptedAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAmt, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents txtCommutedPensionReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IsGratutyReceived As System.Windows.Forms.CheckBox
    Friend WithEvents txtPercentageOfCommutedPension As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtExemptedAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTaxableAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Label
End Class
