<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIntCalLateFee24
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
        Me.lblAmtTax = New Telerik.WinControls.UI.RadLabel()
        Me.btnGetamount = New Telerik.WinControls.UI.RadButton()
        Me.txtTaxAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.duedtOfDedu = New WinFormsStandIn.DateTimePicker()
        Me.duedtOfPymt = New WinFormsStandIn.DateTimePicker()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTotalTDS = New Telerik.WinControls.UI.RadTextBox()
        Me.txtNoOfTDS = New Telerik.WinControls.UI.RadTextBox()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        CType(Me.lblAmtTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnGetamount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalTDS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOfTDS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAmtTax
        '
        Me.lblAmtTax.Location = New System.Drawing.Point(15, 86)
        Me.lblAmtTax.Name = "lblAmtTax"
        Me.lblAmtTax.Size = New System.Drawing.Size(178, 18)
        Me.lblAmtTax.TabIndex = 3
        Me.lblAmtTax.Text = "Amount of tax deducted/collected"
        '
        'btnGetamount
        '
        Me.btnGetamount.Location = New System.Drawing.Point(287, 174)
        Me.btnGetamount.Name = "btnGetamount"
        Me.btnGetamount.Size = New System.Drawing.Size(71, 23)
        Me.btnGetamount.TabIndex = 7
        Me.btnGetamount.Text = "Get Amount"
        '
        'txtTaxAmt
        '
        Me.txtTaxAmt.BackColor = System.Drawing.Color.White
        Me.txtTaxAmt.Location = New System.Drawing.Point(332, 86)
        Me.txtTaxAmt.Name = "txtTaxAmt"
        Me.txtTaxAmt.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxAmt.TabIndex = 5
        Me.txtTaxAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = False
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(11, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(438, 23)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Late fee"
        Me.Label4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(364, 174)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(71, 23)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.duedtOfDedu)
        Me.RadPanel1.Controls.Add(Me.duedtOfPymt)
        Me.RadPanel1.Controls.Add(Me.Label4)
        Me.RadPanel1.Controls.Add(Me.RadLabel2)
        Me.RadPanel1.Controls.Add(Me.RadLabel1)
        Me.RadPanel1.Controls.Add(Me.RadLabel7)
        Me.RadPanel1.Controls.Add(Me.RadLabel3)
        Me.RadPanel1.Controls.Add(Me.lblAmtTax)
        Me.RadPanel1.Controls.Add(Me.btnClose)
        Me.RadPanel1.Controls.Add(Me.txtTotalTDS)
        Me.RadPanel1.Controls.Add(Me.btnGetamount)
        Me.RadPanel1.Controls.Add(Me.txtNoOfTDS)
        Me.RadPanel1.Controls.Add(Me.txtTaxAmt)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(460, 212)
        Me.RadPanel1.TabIndex = 12
        '
        'duedtOfDedu
        '
        Me.duedtOfDedu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.duedtOfDedu.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.duedtOfDedu.Location = New System.Drawing.Point(332, 58)
        Me.duedtOfDedu.Name = "duedtOfDedu"
        Me.duedtOfDedu.Size = New System.Drawing.Size(107, 20)
        Me.duedtOfDedu.TabIndex = 2
        Me.duedtOfDedu.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'duedtOfPymt
        '
        Me.duedtOfPymt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.duedtOfPymt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.duedtOfPymt.Location = New System.Drawing.Point(332, 32)
        Me.duedtOfPymt.Name = "duedtOfPymt"
        Me.duedtOfPymt.Size = New System.Drawing.Size(107, 20)
        Me.duedtOfPymt.TabIndex = 1
        Me.duedtOfPymt.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(15, 59)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(157, 18)
        Me.RadLabel2.TabIndex = 1
        Me.RadLabel2.Text = "Actual date of filing the return"
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(15, 33)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(149, 18)
        Me.RadLabel1.TabIndex = 1
        Me.RadLabel1.Text = "Due date of filing  the return"
        '
        'RadLabel7
        '
        Me.RadLabel7.Location = New System.Drawing.Point(15, 138)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(91, 18)
        Me.RadLabel7.TabIndex = 3
        Me.RadLabel7.Text = "Late fee u/s 234E"
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(15, 112)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(267, 18)
        Me.RadLabel3.TabIndex = 3
        Me.RadLabel3.Text = "Delay in filing of TDS/TCS statement ( in no. of days)"
        '
        'txtTotalTDS
        '
        Me.txtTotalTDS.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.txtTotalTDS.Location = New System.Drawing.Point(332, 138)
        Me.txtTotalTDS.Name = "txtTotalTDS"
        Me.txtTotalTDS.ReadOnly = True
        Me.txtTotalTDS.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalTDS.TabIndex = 7
        Me.txtTotalTDS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNoOfTDS
        '
        Me.txtNoOfTDS.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.txtNoOfTDS.Location = New System.Drawing.Point(332, 112)
        Me.txtNoOfTDS.Name = "txtNoOfTDS"
        Me.txtNoOfTDS.ReadOnly = True
        Me.txtNoOfTDS.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfTDS.TabIndex = 7
        Me.txtNoOfTDS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(460, 30)
        Me.RadTitleBar1.TabIndex = 13
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Calculate Interest"
        '
        'FrmIntCalLateFee24
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(460, 242)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(460, 242)
        Me.Name = "FrmIntCalLateFee24"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calculate Interest"
        CType(Me.lblAmtTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnGetamount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalTDS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOfTDS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAmtTax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnGetamount As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtTaxAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents duedtOfPymt As System.Windows.Forms.DateTimePicker
    Friend WithEvents duedtOfDedu As System.Windows.Forms.DateTimePicker
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtNoOfTDS As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTotalTDS As Telerik.WinControls.UI.RadTextBox
End Class
