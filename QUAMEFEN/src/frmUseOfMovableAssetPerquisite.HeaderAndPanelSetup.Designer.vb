Partial Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Last part of InitializeComponent (called from frmUseOfMovableAssetPerquisite's designer): the header labels, buttons and
    ''' totals the other parts leave unset, Panel1 on the form, and the closing EndInit/ResumeLayout calls.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(125, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 15)
        Me.Label1.TabIndex = 326
        Me.Label1.Text = "Description"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(759, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 31)
        Me.Label6.TabIndex = 330
        Me.Label6.Text = "Taxable value of perquisite"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(632, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 30)
        Me.Label5.TabIndex = 329
        Me.Label5.Text = "Amount recovered from employee"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(374, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 31)
        Me.Label4.TabIndex = 328
        Me.Label4.Text = "Actual cost of asset"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(760, 78)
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
        Me.totalLabel.Location = New System.Drawing.Point(317, 81)
        Me.totalLabel.Name = "totalLabel"
        Me.totalLabel.Size = New System.Drawing.Size(34, 15)
        Me.totalLabel.TabIndex = 331
        Me.totalLabel.Text = "Total"
        '
        'txtAmoRecTotal
        '
        Me.txtAmoRecTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRecTotal.Enabled = False
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(636, 78)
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
        Me.txtSalaryTotal.Location = New System.Drawing.Point(371, 78)
        Me.txtSalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalaryTotal.MaxLength = 15
        Me.txtSalaryTotal.Name = "txtSalaryTotal"
        Me.txtSalaryTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtSalaryTotal.TabIndex = 170
        Me.txtSalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalaryTotal.ThemeName = "ValrelixETDS"
        '
        'Panel1
        '
        '
        'frmUseOfMovableAssetPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(1145, 483)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmUseOfMovableAssetPerquisite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Use of movable asset"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.txtRentPaid13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaidTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalaryTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
