<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReview
    Inherits System.Windows.Forms.Form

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
        Me.Pnlprb = New System.Windows.Forms.Panel()
        Me.Pbr1 = New System.Windows.Forms.ProgressBar()
        Me.lblwait = New System.Windows.Forms.Label()
        Me.Pnlprb.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnlprb
        '
        Me.Pnlprb.Controls.Add(Me.Pbr1)
        Me.Pnlprb.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pnlprb.Location = New System.Drawing.Point(0, 0)
        Me.Pnlprb.Name = "Pnlprb"
        Me.Pnlprb.Size = New System.Drawing.Size(537, 17)
        Me.Pnlprb.TabIndex = 0
        '
        'Pbr1
        '
        Me.Pbr1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pbr1.ForeColor = System.Drawing.Color.Blue
        Me.Pbr1.Location = New System.Drawing.Point(0, 0)
        Me.Pbr1.Name = "Pbr1"
        Me.Pbr1.Size = New System.Drawing.Size(537, 15)
        Me.Pbr1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.Pbr1.TabIndex = 0
        '
        'lblwait
        '
        Me.lblwait.AutoSize = True
        Me.lblwait.BackColor = System.Drawing.Color.Transparent
        Me.lblwait.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwait.ForeColor = System.Drawing.Color.Blue
        Me.lblwait.Location = New System.Drawing.Point(12, 27)
        Me.lblwait.Name = "lblwait"
        Me.lblwait.Size = New System.Drawing.Size(222, 15)
        Me.lblwait.TabIndex = 1
        Me.lblwait.Text = "Please wait pre default review in process"
        '
        'frmReview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(537, 50)
        Me.Controls.Add(Me.lblwait)
        Me.Controls.Add(Me.Pnlprb)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Pnlprb.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pnlprb As System.Windows.Forms.Panel
    Friend WithEvents lblwait As System.Windows.Forms.Label
    Friend WithEvents Pbr1 As System.Windows.Forms.ProgressBar
End Class
