<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFileShow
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
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.LblValidIndicator = New Telerik.WinControls.UI.RadLabel()
        Me.WBWarning = New System.Windows.Forms.WebBrowser()
        Me.TabControl1 = New Telerik.WinControls.UI.RadPageView()
        Me.TabPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.TabPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        CType(Me.LblValidIndicator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 30)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(793, 434)
        Me.WebBrowser1.TabIndex = 4
        '
        'LblValidIndicator
        '
        Me.LblValidIndicator.AutoSize = False
        Me.LblValidIndicator.BackColor = System.Drawing.Color.Transparent
        Me.LblValidIndicator.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblValidIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblValidIndicator.Location = New System.Drawing.Point(0, 0)
        Me.LblValidIndicator.Name = "LblValidIndicator"
        Me.LblValidIndicator.Size = New System.Drawing.Size(793, 30)
        Me.LblValidIndicator.TabIndex = 3
        Me.LblValidIndicator.Text = "Label1"
        Me.LblValidIndicator.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WBWarning
        '
        Me.WBWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WBWarning.Location = New System.Drawing.Point(0, 0)
        Me.WBWarning.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WBWarning.Name = "WBWarning"
        Me.WBWarning.Size = New System.Drawing.Size(375, 331)
        Me.WBWarning.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedPage = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(814, 512)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.Text = "RadPageView1"
        CType(Me.TabControl1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.WebBrowser1)
        Me.TabPage1.Controls.Add(Me.LblValidIndicator)
        Me.TabPage1.Location = New System.Drawing.Point(10, 37)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(793, 464)
        Me.TabPage1.Text = "Filing Detail"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.WBWarning)
        Me.TabPage2.Location = New System.Drawing.Point(10, 37)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(375, 331)
        Me.TabPage2.Text = "Warning File"
        '
        'FrmFileShow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(814, 512)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFileShow"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Filling Details"
        CType(Me.LblValidIndicator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblValidIndicator As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents WBWarning As WebBrowser
    Friend WithEvents TabControl1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents TabPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage2 As Telerik.WinControls.UI.RadPageViewPage
End Class
