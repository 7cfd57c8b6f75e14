<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddNew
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddNew))
        Me.PnlChallanImmport = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripbtnAddChallan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripbtnImprtCh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripbtnExportexcelCh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripbtnClose = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.PnlImportDeductee = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripbtnAddDeductee = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripImportDD = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripExportEcelTransaction = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.PnlChallanImmport.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlImportDeductee.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlChallanImmport
        '
        Me.PnlChallanImmport.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.PnlChallanImmport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlChallanImmport.Controls.Add(Me.ToolStrip1)
        Me.PnlChallanImmport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlChallanImmport.Location = New System.Drawing.Point(6, 83)
        Me.PnlChallanImmport.Name = "PnlChallanImmport"
        Me.PnlChallanImmport.Size = New System.Drawing.Size(387, 30)
        Me.PnlChallanImmport.TabIndex = 0
        Me.PnlChallanImmport.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripbtnAddChallan, Me.ToolStripSeparator1, Me.ToolStripbtnImprtCh, Me.ToolStripSeparator2, Me.ToolStripbtnExportexcelCh, Me.ToolStripSeparator3, Me.ToolStripbtnClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(385, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripbtnAddChallan
        '
        Me.ToolStripbtnAddChallan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripbtnAddChallan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripbtnAddChallan.Image = CType(resources.GetObject("ToolStripbtnAddChallan.Image"), System.Drawing.Image)
        Me.ToolStripbtnAddChallan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripbtnAddChallan.Name = "ToolStripbtnAddChallan"
        Me.ToolStripbtnAddChallan.Size = New System.Drawing.Size(77, 22)
        Me.ToolStripbtnAddChallan.Text = "Add Challan"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripbtnImprtCh
        '
        Me.ToolStripbtnImprtCh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripbtnImprtCh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripbtnImprtCh.Image = CType(resources.GetObject("ToolStripbtnImprtCh.Image"), System.Drawing.Image)
        Me.ToolStripbtnImprtCh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripbtnImprtCh.Name = "ToolStripbtnImprtCh"
        Me.ToolStripbtnImprtCh.Size = New System.Drawing.Size(101, 22)
        Me.ToolStripbtnImprtCh.Text = "Imports Challan"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripbtnExportexcelCh
        '
        Me.ToolStripbtnExportexcelCh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripbtnExportexcelCh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripbtnExportexcelCh.Image = CType(resources.GetObject("ToolStripbtnExportexcelCh.Image"), System.Drawing.Image)
        Me.ToolStripbtnExportexcelCh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripbtnExportexcelCh.Name = "ToolStripbtnExportexcelCh"
        Me.ToolStripbtnExportexcelCh.Size = New System.Drawing.Size(118, 22)
        Me.ToolStripbtnExportexcelCh.Text = "Export Blank Sheet"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripbtnClose
        '
        Me.ToolStripbtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripbtnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripbtnClose.Image = CType(resources.GetObject("ToolStripbtnClose.Image"), System.Drawing.Image)
        Me.ToolStripbtnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripbtnClose.Name = "ToolStripbtnClose"
        Me.ToolStripbtnClose.Size = New System.Drawing.Size(41, 22)
        Me.ToolStripbtnClose.Text = "Close"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Add New Challan"
        '
        'PnlImportDeductee
        '
        Me.PnlImportDeductee.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.PnlImportDeductee.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlImportDeductee.Controls.Add(Me.ToolStrip2)
        Me.PnlImportDeductee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlImportDeductee.Location = New System.Drawing.Point(6, 26)
        Me.PnlImportDeductee.Name = "PnlImportDeductee"
        Me.PnlImportDeductee.Size = New System.Drawing.Size(419, 30)
        Me.PnlImportDeductee.TabIndex = 3
        Me.PnlImportDeductee.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripbtnAddDeductee, Me.ToolStripSeparator5, Me.ToolStripImportDD, Me.ToolStripSeparator6, Me.ToolStripExportEcelTransaction, Me.ToolStripSeparator7, Me.ToolStripButton4})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(417, 25)
        Me.ToolStrip2.TabIndex = 2
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripbtnAddDeductee
        '
        Me.ToolStripbtnAddDeductee.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripbtnAddDeductee.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripbtnAddDeductee.Image = CType(resources.GetObject("ToolStripbtnAddDeductee.Image"), System.Drawing.Image)
        Me.ToolStripbtnAddDeductee.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripbtnAddDeductee.Name = "ToolStripbtnAddDeductee"
        Me.ToolStripbtnAddDeductee.Size = New System.Drawing.Size(103, 22)
        Me.ToolStripbtnAddDeductee.Text = "Add Transaction"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripImportDD
        '
        Me.ToolStripImportDD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripImportDD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripImportDD.Image = CType(resources.GetObject("ToolStripImportDD.Image"), System.Drawing.Image)
        Me.ToolStripImportDD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripImportDD.Name = "ToolStripImportDD"
        Me.ToolStripImportDD.Size = New System.Drawing.Size(121, 22)
        Me.ToolStripImportDD.Text = "Import Transaction"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripExportEcelTransaction
        '
        Me.ToolStripExportEcelTransaction.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripExportEcelTransaction.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripExportEcelTransaction.Image = CType(resources.GetObject("ToolStripExportEcelTransaction.Image"), System.Drawing.Image)
        Me.ToolStripExportEcelTransaction.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripExportEcelTransaction.Name = "ToolStripExportEcelTransaction"
        Me.ToolStripExportEcelTransaction.Size = New System.Drawing.Size(118, 22)
        Me.ToolStripExportEcelTransaction.Text = "Export Blank Sheet"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(41, 22)
        Me.ToolStripButton4.Text = "Close"
        '
        'frmAddNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(430, 271)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PnlChallanImmport)
        Me.Controls.Add(Me.PnlImportDeductee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddNew"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ADD New Challan"
        Me.PnlChallanImmport.ResumeLayout(False)
        Me.PnlChallanImmport.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlImportDeductee.ResumeLayout(False)
        Me.PnlImportDeductee.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlChallanImmport As System.Windows.Forms.Panel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripbtnAddChallan As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripbtnImprtCh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripbtnExportexcelCh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripbtnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents PnlImportDeductee As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripbtnAddDeductee As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripImportDD As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripExportEcelTransaction As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
End Class
