<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIntCal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIntCal))
        Me.lblDeduction = New Telerik.WinControls.UI.RadLabel()
        Me.lblDeposit = New Telerik.WinControls.UI.RadLabel()
        Me.lblAmtTax = New Telerik.WinControls.UI.RadLabel()
        Me.btnCalc = New Telerik.WinControls.UI.RadButton()
        Me.btnGetamount = New Telerik.WinControls.UI.RadButton()
        Me.txtTaxAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.lblInterest = New Telerik.WinControls.UI.RadLabel()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.txtDeductionDT = New System.Windows.Forms.MaskedTextBox()
        Me.txtDepositDt = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        CType(Me.lblDeduction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmtTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnGetamount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInterest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDeduction
        '
        Me.lblDeduction.Location = New System.Drawing.Point(55, 33)
        Me.lblDeduction.Name = "lblDeduction"
        Me.lblDeduction.Size = New System.Drawing.Size(97, 18)
        Me.lblDeduction.TabIndex = 1
        Me.lblDeduction.Text = "Date of deduction"
        '
        'lblDeposit
        '
        Me.lblDeposit.Location = New System.Drawing.Point(37, 60)
        Me.lblDeposit.Name = "lblDeposit"
        Me.lblDeposit.Size = New System.Drawing.Size(116, 18)
        Me.lblDeposit.TabIndex = 2
        Me.lblDeposit.Text = "Actual date of deposit"
        '
        'lblAmtTax
        '
        Me.lblAmtTax.Location = New System.Drawing.Point(75, 87)
        Me.lblAmtTax.Name = "lblAmtTax"
        Me.lblAmtTax.Size = New System.Drawing.Size(78, 18)
        Me.lblAmtTax.TabIndex = 3
        Me.lblAmtTax.Text = "Amount of tax"
        '
        'btnCalc
        '
        Me.btnCalc.Location = New System.Drawing.Point(55, 139)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(71, 23)
        Me.btnCalc.TabIndex = 8
        Me.btnCalc.Text = "Calc"
        '
        'btnGetamount
        '
        Me.btnGetamount.Location = New System.Drawing.Point(132, 139)
        Me.btnGetamount.Name = "btnGetamount"
        Me.btnGetamount.Size = New System.Drawing.Size(71, 23)
        Me.btnGetamount.TabIndex = 9
        Me.btnGetamount.Text = "Get Amount"
        '
        'txtTaxAmt
        '
        Me.txtTaxAmt.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.txtTaxAmt.Location = New System.Drawing.Point(171, 84)
        Me.txtTaxAmt.Name = "txtTaxAmt"
        Me.txtTaxAmt.ReadOnly = True
        Me.txtTaxAmt.Size = New System.Drawing.Size(100, 20)
        Me.txtTaxAmt.TabIndex = 7
        Me.txtTaxAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(107, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Calculate Interest"
        '
        'lblInterest
        '
        Me.lblInterest.Location = New System.Drawing.Point(84, 112)
        Me.lblInterest.Name = "lblInterest"
        Me.lblInterest.Size = New System.Drawing.Size(68, 18)
        Me.lblInterest.TabIndex = 4
        Me.lblInterest.Text = "Interest Amt"
        Me.lblInterest.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(209, 139)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(71, 23)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        '
        'txtDeductionDT
        '
        Me.txtDeductionDT.BackColor = System.Drawing.Color.White
        Me.txtDeductionDT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeductionDT.Location = New System.Drawing.Point(171, 30)
        Me.txtDeductionDT.Mask = "00/00/0000"
        Me.txtDeductionDT.Name = "txtDeductionDT"
        Me.txtDeductionDT.Size = New System.Drawing.Size(100, 20)
        Me.txtDeductionDT.TabIndex = 5
        Me.txtDeductionDT.ValidatingType = GetType(Date)
        '
        'txtDepositDt
        '
        Me.txtDepositDt.BackColor = System.Drawing.Color.White
        Me.txtDepositDt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDepositDt.Location = New System.Drawing.Point(171, 60)
        Me.txtDepositDt.Mask = "00/00/0000"
        Me.txtDepositDt.Name = "txtDepositDt"
        Me.txtDepositDt.Size = New System.Drawing.Size(100, 20)
        Me.txtDepositDt.TabIndex = 6
        Me.txtDepositDt.ValidatingType = GetType(Date)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 169)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(319, 97)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.Label4)
        Me.RadPanel1.Controls.Add(Me.Label1)
        Me.RadPanel1.Controls.Add(Me.lblDeduction)
        Me.RadPanel1.Controls.Add(Me.txtDepositDt)
        Me.RadPanel1.Controls.Add(Me.lblDeposit)
        Me.RadPanel1.Controls.Add(Me.txtDeductionDT)
        Me.RadPanel1.Controls.Add(Me.lblAmtTax)
        Me.RadPanel1.Controls.Add(Me.btnClose)
        Me.RadPanel1.Controls.Add(Me.btnCalc)
        Me.RadPanel1.Controls.Add(Me.lblInterest)
        Me.RadPanel1.Controls.Add(Me.btnGetamount)
        Me.RadPanel1.Controls.Add(Me.txtTaxAmt)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(330, 272)
        Me.RadPanel1.TabIndex = 12
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(330, 30)
        Me.RadTitleBar1.TabIndex = 13
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Calculate Interest"
        '
        'FrmIntCal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(330, 302)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(330, 302)
        Me.Name = "FrmIntCal"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calculate Interest"
        CType(Me.lblDeduction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmtTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnGetamount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInterest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDeduction As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDeposit As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblAmtTax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnCalc As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnGetamount As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtTaxAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblInterest As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtDeductionDT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDepositDt As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
End Class
