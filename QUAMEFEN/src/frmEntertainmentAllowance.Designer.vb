<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntertainmentAllowance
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
        Me.txtBasicSalary0 = New Telerik.WinControls.UI.RadTextBox()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.MonthlyTATotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnnuallyTA0 = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyEATotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnnuallyEA0 = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyBasicSalaryTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyARTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtARAnnually0 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.txtBasicSalary0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyTATotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnnuallyTA0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyEATotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnnuallyEA0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyBasicSalaryTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyARTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtARAnnually0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.txtBasicSalary0)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.MonthlyTATotal)
        Me.Panel1.Controls.Add(Me.txtAnnuallyTA0)
        Me.Panel1.Controls.Add(Me.MonthlyEATotal)
        Me.Panel1.Controls.Add(Me.txtAnnuallyEA0)
        Me.Panel1.Controls.Add(Me.MonthlyBasicSalaryTotal)
        Me.Panel1.Controls.Add(Me.MonthlyARTotal)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtARAnnually0)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(744, 518)
        Me.Panel1.TabIndex = 0
        '
        'txtBasicSalary0
        '
        Me.txtBasicSalary0.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtBasicSalary0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary0.Enabled = False
        Me.txtBasicSalary0.Location = New System.Drawing.Point(229, 83)
        Me.txtBasicSalary0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary0.MaxLength = 15
        Me.txtBasicSalary0.Name = "txtBasicSalary0"
        Me.txtBasicSalary0.Size = New System.Drawing.Size(124, 20)
        Me.txtBasicSalary0.TabIndex = 2
        Me.txtBasicSalary0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary0.ThemeName = "ValrelixETDS"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(457, 445)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 12
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(371, 445)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 11
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(287, 445)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 10
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'MonthlyTATotal
        '
        Me.MonthlyTATotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MonthlyTATotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyTATotal.Enabled = False
        Me.MonthlyTATotal.Location = New System.Drawing.Point(543, 111)
        Me.MonthlyTATotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyTATotal.MaxLength = 15
        Me.MonthlyTATotal.Name = "MonthlyTATotal"
        Me.MonthlyTATotal.Size = New System.Drawing.Size(122, 20)
        Me.MonthlyTATotal.TabIndex = 8
        Me.MonthlyTATotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyTATotal.ThemeName = "ValrelixETDS"
        '
        'txtAnnuallyTA0
        '
        Me.txtAnnuallyTA0.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtAnnuallyTA0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnnuallyTA0.Enabled = False
        Me.txtAnnuallyTA0.Location = New System.Drawing.Point(543, 83)
        Me.txtAnnuallyTA0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnnuallyTA0.MaxLength = 15
        Me.txtAnnuallyTA0.Name = "txtAnnuallyTA0"
        Me.txtAnnuallyTA0.Size = New System.Drawing.Size(122, 20)
        Me.txtAnnuallyTA0.TabIndex = 4
        Me.txtAnnuallyTA0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnnuallyTA0.ThemeName = "ValrelixETDS"
        '
        'MonthlyEATotal
        '
        Me.MonthlyEATotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MonthlyEATotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyEATotal.Enabled = False
        Me.MonthlyEATotal.Location = New System.Drawing.Point(386, 111)
        Me.MonthlyEATotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyEATotal.MaxLength = 15
        Me.MonthlyEATotal.Name = "MonthlyEATotal"
        Me.MonthlyEATotal.Size = New System.Drawing.Size(121, 20)
        Me.MonthlyEATotal.TabIndex = 7
        Me.MonthlyEATotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyEATotal.ThemeName = "ValrelixETDS"
        '
        'txtAnnuallyEA0
        '
        Me.txtAnnuallyEA0.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtAnnuallyEA0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnnuallyEA0.Enabled = False
        Me.txtAnnuallyEA0.Location = New System.Drawing.Point(386, 83)
        Me.txtAnnuallyEA0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnnuallyEA0.MaxLength = 15
        Me.txtAnnuallyEA0.Name = "txtAnnuallyEA0"
        Me.txtAnnuallyEA0.Size = New System.Drawing.Size(121, 20)
        Me.txtAnnuallyEA0.TabIndex = 3
        Me.txtAnnuallyEA0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnnuallyEA0.ThemeName = "ValrelixETDS"
        '
        'MonthlyBasicSalaryTotal
        '
        Me.MonthlyBasicSalaryTotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MonthlyBasicSalaryTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyBasicSalaryTotal.Enabled = False
        Me.MonthlyBasicSalaryTotal.Location = New System.Drawing.Point(229, 111)
        Me.MonthlyBasicSalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyBasicSalaryTotal.MaxLength = 15
        Me.MonthlyBasicSalaryTotal.Name = "MonthlyBasicSalaryTotal"
        Me.MonthlyBasicSalaryTotal.Size = New System.Drawing.Size(124, 20)
        Me.MonthlyBasicSalaryTotal.TabIndex = 6
        Me.MonthlyBasicSalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyBasicSalaryTotal.ThemeName = "ValrelixETDS"
        '
        'MonthlyARTotal
        '
        Me.MonthlyARTotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MonthlyARTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyARTotal.Enabled = False
        Me.MonthlyARTotal.Location = New System.Drawing.Point(72, 111)
        Me.MonthlyARTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyARTotal.MaxLength = 15
        Me.MonthlyARTotal.Name = "MonthlyARTotal"
        Me.MonthlyARTotal.Size = New System.Drawing.Size(124, 20)
        Me.MonthlyARTotal.TabIndex = 5
        Me.MonthlyARTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyARTotal.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(548, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 12)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Taxable allowance"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.chkAuto)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(235, 25)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(112, 45)
        Me.Panel3.TabIndex = 19
        '
        'chkAuto
        '
        Me.chkAuto.AutoSize = True
        Me.chkAuto.Location = New System.Drawing.Point(36, 27)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(51, 17)
        Me.chkAuto.TabIndex = 0
        Me.chkAuto.Text = "Auto"
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Location = New System.Drawing.Point(-1, -1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(115, 23)
        Me.Panel4.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(18, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 18)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Basic salary"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(205, 445)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(389, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 41)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Exempted allowance (i.e. deduction u/s 16(ii))"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtARAnnually0
        '
        Me.txtARAnnually0.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtARAnnually0.Location = New System.Drawing.Point(72, 83)
        Me.txtARAnnually0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtARAnnually0.MaxLength = 15
        Me.txtARAnnually0.Name = "txtARAnnually0"
        Me.txtARAnnually0.Size = New System.Drawing.Size(124, 20)
        Me.txtARAnnually0.TabIndex = 1
        Me.txtARAnnually0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtARAnnually0.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(79, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 12)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Allowance received"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Total"
        '
        'frmEntertainmentAllowance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 518)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "frmEntertainmentAllowance"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entertainment allowance"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtBasicSalary0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyTATotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnnuallyTA0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyEATotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnnuallyEA0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyBasicSalaryTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyARTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtARAnnually0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtARAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
    Friend WithEvents MonthlyTATotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnnuallyTA0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyEATotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnnuallyEA0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyBasicSalaryTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyARTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary0 As Telerik.WinControls.UI.RadTextBox
End Class
