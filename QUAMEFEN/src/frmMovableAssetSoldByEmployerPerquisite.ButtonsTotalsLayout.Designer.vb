Partial Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()

        '
        'AddNewRowLabel
        '
        Me.AddNewRowLabel.TabStop = True
        Me.AddNewRowLabel.Text = "+ Add New"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(619, 440)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 196
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(533, 440)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 194
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(449, 440)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 193
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'CheckBoxMain
        '
        Me.CheckBoxMain.AutoSize = True
        Me.CheckBoxMain.Location = New System.Drawing.Point(12, 7)
        Me.CheckBoxMain.Name = "CheckBoxMain"
        Me.CheckBoxMain.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxMain.TabIndex = 0
        Me.CheckBoxMain.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(367, 440)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 192
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 325
        Me.Label2.Text = "S.No"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(130, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 15)
        Me.Label1.TabIndex = 326
        Me.Label1.Text = "Particulars"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(500, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 50)
        Me.Label4.TabIndex = 328
        Me.Label4.Text = "No. of completed year for which asset was used by employer"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(909, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 34)
        Me.Label6.TabIndex = 330
        Me.Label6.Text = "Taxable value of perquisite"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(778, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 15)
        Me.Label5.TabIndex = 329
        Me.Label5.Text = "Amount recovered"
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(907, 93)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 172
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'totalLabel
        '
        Me.totalLabel.AutoSize = True
        Me.totalLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalLabel.Location = New System.Drawing.Point(338, 98)
        Me.totalLabel.Name = "totalLabel"
        Me.totalLabel.Size = New System.Drawing.Size(34, 15)
        Me.totalLabel.TabIndex = 331
        Me.totalLabel.Text = "Total"
        '
        'txtAmoRecTotal
        '
        Me.txtAmoRecTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRecTotal.Enabled = False
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(783, 93)
        Me.txtAmoRecTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRecTotal.MaxLength = 15
        Me.txtAmoRecTotal.Name = "txtAmoRecTotal"
        Me.txtAmoRecTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRecTotal.TabIndex = 171
        Me.txtAmoRecTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRecTotal.ThemeName = "ValrelixETDS"
        '
        'txtSalaryTotal
        '
        Me.txtSalaryTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalaryTotal.Enabled = False
        Me.txtSalaryTotal.Location = New System.Drawing.Point(378, 93)
        Me.txtSalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalaryTotal.MaxLength = 15
        Me.txtSalaryTotal.Name = "txtSalaryTotal"
        Me.txtSalaryTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtSalaryTotal.TabIndex = 170
        Me.txtSalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalaryTotal.ThemeName = "ValrelixETDS"
        '
        'frmMovableAssetSoldByEmployerPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(1064, 483)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmMovableAssetSoldByEmployerPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Type of assets"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        DirectCast(Me.txtSumNoOfYears, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtSumDepreciatedValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        DirectCast(Me.txtAssetCostEmployer13, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer12, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer16, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer24, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer14, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer17, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer11, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer10, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer9, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer23, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer22, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer8, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer7, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer21, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer15, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer18, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer20, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer19, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAssetCostEmployer1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid24, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid23, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid22, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid21, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid20, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid19, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid18, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid17, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid16, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid15, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid14, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid13, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid12, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid11, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid10, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid9, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid8, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid7, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtRentPaid1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided24, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided23, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided22, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided21, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided20, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided19, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided18, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided17, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided16, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided15, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided14, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided13, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided12, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided11, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided10, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided9, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided8, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided7, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ddFacilityProvided1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears13, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP13, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears12, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP24, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP12, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP16, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec24, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears16, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears24, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP14, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP24, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP17, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears14, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears17, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears11, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP11, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec13, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears10, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec16, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP10, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec14, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec17, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP23, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP13, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears9, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP22, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP9, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP16, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec23, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP14, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec22, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP17, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears23, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP23, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears22, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears8, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP22, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP8, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears7, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP7, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP21, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec21, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears21, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP21, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP15, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP18, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears15, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears18, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec15, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP20, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec18, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP19, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP15, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec20, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTP18, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec19, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears20, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP20, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears19, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP19, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtNoOfYears1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.NOP1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtSalaryTotal, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
