<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPdfMergeDialog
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
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.lblPdf24Q = New Telerik.WinControls.UI.RadLabel()
        Me.lblCombinePdf = New Telerik.WinControls.UI.RadLabel()
        Me.lblSmallPdf = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPdf24Q, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCombinePdf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSmallPdf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(17, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(494, 18)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "You can merge this report with Form 16- Part B by using following available tools" & _
            "/utilities"
        '
        'lblPdf24Q
        '
        Me.lblPdf24Q.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPdf24Q.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPdf24Q.Location = New System.Drawing.Point(74, 42)
        Me.lblPdf24Q.Name = "lblPdf24Q"
        Me.lblPdf24Q.Size = New System.Drawing.Size(59, 17)
        Me.lblPdf24Q.TabIndex = 26
        Me.lblPdf24Q.Text = " PDF 24Q"
        '
        'lblCombinePdf
        '
        Me.lblCombinePdf.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCombinePdf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCombinePdf.Location = New System.Drawing.Point(215, 42)
        Me.lblCombinePdf.Name = "lblCombinePdf"
        Me.lblCombinePdf.Size = New System.Drawing.Size(82, 17)
        Me.lblCombinePdf.TabIndex = 30
        Me.lblCombinePdf.Text = "Combine PDF"
        '
        'lblSmallPdf
        '
        Me.lblSmallPdf.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmallPdf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSmallPdf.Location = New System.Drawing.Point(377, 42)
        Me.lblSmallPdf.Name = "lblSmallPdf"
        Me.lblSmallPdf.Size = New System.Drawing.Size(64, 17)
        Me.lblSmallPdf.TabIndex = 32
        Me.lblSmallPdf.Text = "Small PDF"
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.Controls.Add(Me.lblSmallPdf)
        Me.GroupBox1.Controls.Add(Me.lblCombinePdf)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lblPdf24Q)
        Me.GroupBox1.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.HeaderText = ""
        Me.GroupBox1.Location = New System.Drawing.Point(7, 17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 76)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.ThemeName = "ValrelixETDS"
        '
        'FrmPdfMergeDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(547, 123)
        Me.Controls.Add(Me.GroupBox1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPdfMergeDialog"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pdf Merge"
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPdf24Q, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCombinePdf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSmallPdf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblPdf24Q As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblCombinePdf As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSmallPdf As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
End Class
