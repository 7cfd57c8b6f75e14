<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMedicalFacilityOutsideIndiaPerquisite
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
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtTaxableAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTaxableAmount3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTravelExpenditure = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTaxableAmount2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAmountApproved2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureAbroadStay = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAmount1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountApproved1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkIfGrossTotalExceeds = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMedicalTreatmentAbroad = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAmount3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTravelExpenditure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountApproved2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureAbroadStay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountApproved1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMedicalTreatmentAbroad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtTaxableAmount)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtTaxableAmount3)
        Me.Panel1.Controls.Add(Me.txtTravelExpenditure)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtTaxableAmount2)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtAmountApproved2)
        Me.Panel1.Controls.Add(Me.txtExpenditureAbroadStay)
        Me.Panel1.Controls.Add(Me.txtTaxableAmount1)
        Me.Panel1.Controls.Add(Me.txtAmountApproved1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.chkIfGrossTotalExceeds)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtMedicalTreatmentAbroad)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 480)
        Me.Panel1.TabIndex = 0
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(554, 402)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 185
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(468, 402)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 184
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(384, 402)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 183
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(297, 402)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        '
        'txtTaxableAmount
        '
        Me.txtTaxableAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAmount.Enabled = False
        Me.txtTaxableAmount.Location = New System.Drawing.Point(689, 130)
        Me.txtTaxableAmount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAmount.MaxLength = 15
        Me.txtTaxableAmount.Name = "txtTaxableAmount"
        Me.txtTaxableAmount.Size = New System.Drawing.Size(140, 20)
        Me.txtTaxableAmount.TabIndex = 9
        Me.txtTaxableAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAmount.ThemeName = "ValrelixETDS"
        CType(Me.txtTaxableAmount.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        CType(Me.txtTaxableAmount.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(540, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Value of perquisite"
        '
        'txtTaxableAmount3
        '
        Me.txtTaxableAmount3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAmount3.Enabled = False
        Me.txtTaxableAmount3.Location = New System.Drawing.Point(689, 102)
        Me.txtTaxableAmount3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAmount3.MaxLength = 15
        Me.txtTaxableAmount3.Name = "txtTaxableAmount3"
        Me.txtTaxableAmount3.Size = New System.Drawing.Size(140, 20)
        Me.txtTaxableAmount3.TabIndex = 8
        Me.txtTaxableAmount3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAmount3.ThemeName = "ValrelixETDS"
        CType(Me.txtTaxableAmount3.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        CType(Me.txtTaxableAmount3.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'txtTravelExpenditure
        '
        Me.txtTravelExpenditure.BackColor = System.Drawing.Color.White
        Me.txtTravelExpenditure.Location = New System.Drawing.Point(314, 102)
        Me.txtTravelExpenditure.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTravelExpenditure.MaxLength = 15
        Me.txtTravelExpenditure.Name = "txtTravelExpenditure"
        Me.txtTravelExpenditure.Size = New System.Drawing.Size(140, 20)
        Me.txtTravelExpenditure.TabIndex = 7
        Me.txtTravelExpenditure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTravelExpenditure.ThemeName = "ValrelixETDS"
        CType(Me.txtTravelExpenditure.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.White
        CType(Me.txtTravelExpenditure.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 109)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(117, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Expenditure on travel"
        '
        'txtTaxableAmount2
        '
        Me.txtTaxableAmount2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAmount2.Enabled = False
        Me.txtTaxableAmount2.Location = New System.Drawing.Point(689, 74)
        Me.txtTaxableAmount2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAmount2.MaxLength = 15
        Me.txtTaxableAmount2.Name = "txtTaxableAmount2"
        Me.txtTaxableAmount2.Size = New System.Drawing.Size(140, 20)
        Me.txtTaxableAmount2.TabIndex = 6
        Me.txtTaxableAmount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAmount2.ThemeName = "ValrelixETDS"
        CType(Me.txtTaxableAmount2.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        CType(Me.txtTaxableAmount2.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(149, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Expenditure on stay abroad"
        '
        'txtAmountApproved2
        '
        Me.txtAmountApproved2.BackColor = System.Drawing.Color.White
        Me.txtAmountApproved2.Location = New System.Drawing.Point(499, 74)
        Me.txtAmountApproved2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountApproved2.MaxLength = 15
        Me.txtAmountApproved2.Name = "txtAmountApproved2"
        Me.txtAmountApproved2.Size = New System.Drawing.Size(140, 20)
        Me.txtAmountApproved2.TabIndex = 5
        Me.txtAmountApproved2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountApproved2.ThemeName = "ValrelixETDS"
        CType(Me.txtAmountApproved2.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.White
        CType(Me.txtAmountApproved2.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'txtExpenditureAbroadStay
        '
        Me.txtExpenditureAbroadStay.BackColor = System.Drawing.Color.White
        Me.txtExpenditureAbroadStay.Location = New System.Drawing.Point(314, 74)
        Me.txtExpenditureAbroadStay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureAbroadStay.MaxLength = 15
        Me.txtExpenditureAbroadStay.Name = "txtExpenditureAbroadStay"
        Me.txtExpenditureAbroadStay.Size = New System.Drawing.Size(140, 20)
        Me.txtExpenditureAbroadStay.TabIndex = 4
        Me.txtExpenditureAbroadStay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureAbroadStay.ThemeName = "ValrelixETDS"
        CType(Me.txtExpenditureAbroadStay.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.White
        CType(Me.txtExpenditureAbroadStay.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'txtTaxableAmount1
        '
        Me.txtTaxableAmount1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAmount1.Enabled = False
        Me.txtTaxableAmount1.Location = New System.Drawing.Point(689, 46)
        Me.txtTaxableAmount1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAmount1.MaxLength = 15
        Me.txtTaxableAmount1.Name = "txtTaxableAmount1"
        Me.txtTaxableAmount1.Size = New System.Drawing.Size(140, 20)
        Me.txtTaxableAmount1.TabIndex = 3
        Me.txtTaxableAmount1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAmount1.ThemeName = "ValrelixETDS"
        CType(Me.txtTaxableAmount1.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        CType(Me.txtTaxableAmount1.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'txtAmountApproved1
        '
        Me.txtAmountApproved1.BackColor = System.Drawing.Color.White
        Me.txtAmountApproved1.Location = New System.Drawing.Point(499, 46)
        Me.txtAmountApproved1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountApproved1.MaxLength = 15
        Me.txtAmountApproved1.Name = "txtAmountApproved1"
        Me.txtAmountApproved1.Size = New System.Drawing.Size(140, 20)
        Me.txtAmountApproved1.TabIndex = 2
        Me.txtAmountApproved1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountApproved1.ThemeName = "ValrelixETDS"
        CType(Me.txtAmountApproved1.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.White
        CType(Me.txtAmountApproved1.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(221, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Expenditure on medical treatment abroad"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(715, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Taxable amount"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(500, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Amount approved by RBI"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(310, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Amount spent by employer"
        '
        'chkIfGrossTotalExceeds
        '
        Me.chkIfGrossTotalExceeds.AutoSize = True
        Me.chkIfGrossTotalExceeds.Location = New System.Drawing.Point(266, 8)
        Me.chkIfGrossTotalExceeds.Name = "chkIfGrossTotalExceeds"
        Me.chkIfGrossTotalExceeds.Size = New System.Drawing.Size(15, 14)
        Me.chkIfGrossTotalExceeds.TabIndex = 0
        Me.chkIfGrossTotalExceeds.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(253, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Select if gross total income exceeds Rs. 2,00,000"
        '
        'txtMedicalTreatmentAbroad
        '
        Me.txtMedicalTreatmentAbroad.BackColor = System.Drawing.Color.White
        Me.txtMedicalTreatmentAbroad.Location = New System.Drawing.Point(314, 46)
        Me.txtMedicalTreatmentAbroad.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMedicalTreatmentAbroad.MaxLength = 15
        Me.txtMedicalTreatmentAbroad.Name = "txtMedicalTreatmentAbroad"
        Me.txtMedicalTreatmentAbroad.Size = New System.Drawing.Size(140, 20)
        Me.txtMedicalTreatmentAbroad.TabIndex = 1
        Me.txtMedicalTreatmentAbroad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMedicalTreatmentAbroad.ThemeName = "ValrelixETDS"
        CType(Me.txtMedicalTreatmentAbroad.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).BackColor = System.Drawing.Color.White
        CType(Me.txtMedicalTreatmentAbroad.GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        '
        'frmMedicalFacilityOutsideIndiaPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(860, 480)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmMedicalFacilityOutsideIndiaPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Medical facility outside India"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAmount3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTravelExpenditure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountApproved2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureAbroadStay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountApproved1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMedicalTreatmentAbroad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtMedicalTreatmentAbroad As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTaxableAmount3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTravelExpenditure As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTaxableAmount2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAmountApproved2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureAbroadStay As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableAmount1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountApproved1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkIfGrossTotalExceeds As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
End Class
