<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMedicalFacilityIndiaPerquisite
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
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.txtEmployerHospital = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionerApproved = New Telerik.WinControls.UI.RadTextBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtTaxableAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMedicalInsurance = New Telerik.WinControls.UI.RadTextBox()
        Me.txtReimbursement = New Telerik.WinControls.UI.RadTextBox()
        Me.txtGovernmentHospital = New Telerik.WinControls.UI.RadTextBox()
        Me.MILabel7 = New System.Windows.Forms.Label()
        Me.MILabel6 = New System.Windows.Forms.Label()
        Me.MILabel5 = New System.Windows.Forms.Label()
        Me.MILabel3 = New System.Windows.Forms.Label()
        Me.MILabel2 = New System.Windows.Forms.Label()
        Me.MILabel1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmployerHospital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionerApproved, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMedicalInsurance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReimbursement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGovernmentHospital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.txtEmployerHospital)
        Me.Panel1.Controls.Add(Me.txtCommissionerApproved)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtTaxableAmount)
        Me.Panel1.Controls.Add(Me.txtMedicalInsurance)
        Me.Panel1.Controls.Add(Me.txtReimbursement)
        Me.Panel1.Controls.Add(Me.txtGovernmentHospital)
        Me.Panel1.Controls.Add(Me.MILabel7)
        Me.Panel1.Controls.Add(Me.MILabel6)
        Me.Panel1.Controls.Add(Me.MILabel5)
        Me.Panel1.Controls.Add(Me.MILabel3)
        Me.Panel1.Controls.Add(Me.MILabel2)
        Me.Panel1.Controls.Add(Me.MILabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(781, 480)
        Me.Panel1.TabIndex = 0
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(483, 425)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 182
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(397, 425)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 181
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(313, 425)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 180
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'txtEmployerHospital
        '
        Me.txtEmployerHospital.Location = New System.Drawing.Point(624, 10)
        Me.txtEmployerHospital.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEmployerHospital.MaxLength = 15
        Me.txtEmployerHospital.Name = "txtEmployerHospital"
        Me.txtEmployerHospital.Size = New System.Drawing.Size(140, 20)
        Me.txtEmployerHospital.TabIndex = 1
        Me.txtEmployerHospital.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEmployerHospital.ThemeName = "ValrelixETDS"
        '
        'txtCommissionerApproved
        '
        Me.txtCommissionerApproved.Location = New System.Drawing.Point(624, 60)
        Me.txtCommissionerApproved.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionerApproved.MaxLength = 15
        Me.txtCommissionerApproved.Name = "txtCommissionerApproved"
        Me.txtCommissionerApproved.Size = New System.Drawing.Size(140, 20)
        Me.txtCommissionerApproved.TabIndex = 3
        Me.txtCommissionerApproved.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionerApproved.ThemeName = "ValrelixETDS"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(228, 425)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        '
        'txtTaxableAmount
        '
        Me.txtTaxableAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAmount.Enabled = False
        Me.txtTaxableAmount.Location = New System.Drawing.Point(624, 136)
        Me.txtTaxableAmount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAmount.MaxLength = 15
        Me.txtTaxableAmount.Name = "txtTaxableAmount"
        Me.txtTaxableAmount.Size = New System.Drawing.Size(140, 20)
        Me.txtTaxableAmount.TabIndex = 7
        Me.txtTaxableAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAmount.ThemeName = "ValrelixETDS"
        '
        'txtMedicalInsurance
        '
        Me.txtMedicalInsurance.BackColor = System.Drawing.Color.White
        Me.txtMedicalInsurance.Location = New System.Drawing.Point(624, 111)
        Me.txtMedicalInsurance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMedicalInsurance.MaxLength = 15
        Me.txtMedicalInsurance.Name = "txtMedicalInsurance"
        Me.txtMedicalInsurance.Size = New System.Drawing.Size(140, 20)
        Me.txtMedicalInsurance.TabIndex = 6
        Me.txtMedicalInsurance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMedicalInsurance.ThemeName = "ValrelixETDS"
        '
        'txtReimbursement
        '
        Me.txtReimbursement.Location = New System.Drawing.Point(624, 86)
        Me.txtReimbursement.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtReimbursement.MaxLength = 15
        Me.txtReimbursement.Name = "txtReimbursement"
        Me.txtReimbursement.Size = New System.Drawing.Size(140, 20)
        Me.txtReimbursement.TabIndex = 5
        Me.txtReimbursement.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtReimbursement.ThemeName = "ValrelixETDS"
        '
        'txtGovernmentHospital
        '
        Me.txtGovernmentHospital.Location = New System.Drawing.Point(624, 35)
        Me.txtGovernmentHospital.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtGovernmentHospital.MaxLength = 15
        Me.txtGovernmentHospital.Name = "txtGovernmentHospital"
        Me.txtGovernmentHospital.Size = New System.Drawing.Size(140, 20)
        Me.txtGovernmentHospital.TabIndex = 2
        Me.txtGovernmentHospital.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGovernmentHospital.ThemeName = "ValrelixETDS"
        '
        'MILabel7
        '
        Me.MILabel7.AutoSize = True
        Me.MILabel7.Location = New System.Drawing.Point(10, 136)
        Me.MILabel7.Name = "MILabel7"
        Me.MILabel7.Size = New System.Drawing.Size(104, 13)
        Me.MILabel7.TabIndex = 6
        Me.MILabel7.Text = "Value of perquisite"
        '
        'MILabel6
        '
        Me.MILabel6.AutoSize = True
        Me.MILabel6.Location = New System.Drawing.Point(10, 111)
        Me.MILabel6.Name = "MILabel6"
        Me.MILabel6.Size = New System.Drawing.Size(216, 13)
        Me.MILabel6.TabIndex = 5
        Me.MILabel6.Text = "Expenditure on group medical insurance"
        '
        'MILabel5
        '
        Me.MILabel5.AutoSize = True
        Me.MILabel5.Location = New System.Drawing.Point(10, 86)
        Me.MILabel5.Name = "MILabel5"
        Me.MILabel5.Size = New System.Drawing.Size(231, 13)
        Me.MILabel5.TabIndex = 4
        Me.MILabel5.Text = "Treatment/reimbursement other than above"
        '
        'MILabel3
        '
        Me.MILabel3.AutoSize = True
        Me.MILabel3.Location = New System.Drawing.Point(10, 60)
        Me.MILabel3.Name = "MILabel3"
        Me.MILabel3.Size = New System.Drawing.Size(365, 13)
        Me.MILabel3.TabIndex = 2
        Me.MILabel3.Text = "Treatment of specified diseases in hospital approved by commissioner"
        '
        'MILabel2
        '
        Me.MILabel2.AutoSize = True
        Me.MILabel2.Location = New System.Drawing.Point(10, 35)
        Me.MILabel2.Name = "MILabel2"
        Me.MILabel2.Size = New System.Drawing.Size(483, 13)
        Me.MILabel2.TabIndex = 1
        Me.MILabel2.Text = "Hospital maintained by Government/Local authority or hospital approved by the gover" &
    "nment"
        '
        'MILabel1
        '
        Me.MILabel1.AutoSize = True
        Me.MILabel1.Location = New System.Drawing.Point(10, 10)
        Me.MILabel1.Name = "MILabel1"
        Me.MILabel1.Size = New System.Drawing.Size(196, 13)
        Me.MILabel1.TabIndex = 0
        Me.MILabel1.Text = "Hospital maintained by the employer"
        '
        'frmMedicalFacilityIndiaPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(781, 480)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmMedicalFacilityIndiaPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Medical facility in India"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmployerHospital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionerApproved, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMedicalInsurance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReimbursement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGovernmentHospital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MILabel7 As System.Windows.Forms.Label
    Friend WithEvents MILabel6 As System.Windows.Forms.Label
    Friend WithEvents MILabel5 As System.Windows.Forms.Label
    Friend WithEvents MILabel3 As System.Windows.Forms.Label
    Friend WithEvents MILabel2 As System.Windows.Forms.Label
    Friend WithEvents MILabel1 As System.Windows.Forms.Label
    Friend WithEvents txtTaxableAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMedicalInsurance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtReimbursement As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGovernmentHospital As Telerik.WinControls.UI.RadTextBox
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtEmployerHospital As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionerApproved As Telerik.WinControls.UI.RadTextBox
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
End Class
