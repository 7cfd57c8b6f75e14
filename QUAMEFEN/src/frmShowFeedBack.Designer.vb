<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowFeedBack
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowFeedBack))
        Me.MSFlexGrid1 = New System.Windows.Forms.DataGridView()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlsBtnNewFeedBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnReplyFeedBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnDeleteFeedBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnClose = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.picsize = New System.Windows.Forms.PictureBox()
        CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picsize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MSFlexGrid1
        '
        Me.MSFlexGrid1.AllowUserToAddRows = False
        Me.MSFlexGrid1.AllowUserToDeleteRows = False
        Me.MSFlexGrid1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.MSFlexGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MSFlexGrid1.Location = New System.Drawing.Point(0, 41)
        Me.MSFlexGrid1.Name = "MSFlexGrid1"
        Me.MSFlexGrid1.ReadOnly = True
        Me.MSFlexGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MSFlexGrid1.Size = New System.Drawing.Size(868, 315)
        Me.MSFlexGrid1.TabIndex = 4
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 373)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(868, 211)
        Me.RichTextBox1.TabIndex = 5
        Me.RichTextBox1.Text = ""
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.Tan
        Me.ToolStrip1.BackgroundImage = CType(resources.GetObject("ToolStrip1.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBtnNewFeedBack, Me.ToolStripSeparator1, Me.tlsBtnReplyFeedBack, Me.ToolStripSeparator2, Me.tlsBtnDeleteFeedBack, Me.ToolStripSeparator3, Me.tlsBtnRefresh, Me.ToolStripSeparator4, Me.tlsBtnClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(868, 38)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlsBtnNewFeedBack
        '
        Me.tlsBtnNewFeedBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tlsBtnNewFeedBack.ForeColor = System.Drawing.Color.Black
        Me.tlsBtnNewFeedBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnNewFeedBack.Name = "tlsBtnNewFeedBack"
        Me.tlsBtnNewFeedBack.Size = New System.Drawing.Size(118, 35)
        Me.tlsBtnNewFeedBack.Text = "New FeedBack"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'tlsBtnReplyFeedBack
        '
        Me.tlsBtnReplyFeedBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tlsBtnReplyFeedBack.ForeColor = System.Drawing.Color.Black
        Me.tlsBtnReplyFeedBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnReplyFeedBack.Name = "tlsBtnReplyFeedBack"
        Me.tlsBtnReplyFeedBack.Size = New System.Drawing.Size(127, 35)
        Me.tlsBtnReplyFeedBack.Text = "Reply FeedBack"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        '
        'tlsBtnDeleteFeedBack
        '
        Me.tlsBtnDeleteFeedBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tlsBtnDeleteFeedBack.ForeColor = System.Drawing.Color.Black
        Me.tlsBtnDeleteFeedBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnDeleteFeedBack.Name = "tlsBtnDeleteFeedBack"
        Me.tlsBtnDeleteFeedBack.Size = New System.Drawing.Size(59, 35)
        Me.tlsBtnDeleteFeedBack.Text = "Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 38)
        '
        'tlsBtnRefresh
        '
        Me.tlsBtnRefresh.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tlsBtnRefresh.ForeColor = System.Drawing.Color.Black
        Me.tlsBtnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnRefresh.Name = "tlsBtnRefresh"
        Me.tlsBtnRefresh.Size = New System.Drawing.Size(67, 35)
        Me.tlsBtnRefresh.Text = "Refresh"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 38)
        '
        'tlsBtnClose
        '
        Me.tlsBtnClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tlsBtnClose.ForeColor = System.Drawing.Color.Black
        Me.tlsBtnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnClose.Name = "tlsBtnClose"
        Me.tlsBtnClose.Size = New System.Drawing.Size(52, 35)
        Me.tlsBtnClose.Text = "Close"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(206, 214)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(326, 23)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Reading Data from Server................."
        Me.Label1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'picsize
        '
        Me.picsize.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.picsize.Location = New System.Drawing.Point(292, 363)
        Me.picsize.Name = "picsize"
        Me.picsize.Size = New System.Drawing.Size(221, 4)
        Me.picsize.TabIndex = 8
        Me.picsize.TabStop = False
        '
        'frmShowFeedBack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(868, 582)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picsize)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.MSFlexGrid1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmShowFeedBack"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "frmShowFeedBack"
        CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picsize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MSFlexGrid1 As DataGridView
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tlsBtnNewFeedBack As ToolStripButton
    Friend WithEvents tlsBtnReplyFeedBack As ToolStripButton
    Friend WithEvents tlsBtnDeleteFeedBack As ToolStripButton
    Friend WithEvents tlsBtnRefresh As ToolStripButton
    Friend WithEvents tlsBtnClose As ToolStripButton
    Friend WithEvents picsize As PictureBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
End Class
