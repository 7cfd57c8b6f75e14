<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreport16A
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
        Me.CRV16AAll = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CRV16AAll
        '
        Me.CRV16AAll.ActiveViewIndex = -1
        Me.CRV16AAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CRV16AAll.DisplayGroupTree = False
        Me.CRV16AAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CRV16AAll.Location = New System.Drawing.Point(0, 0)
        Me.CRV16AAll.Name = "CRV16AAll"
        Me.CRV16AAll.SelectionFormula = ""
        Me.CRV16AAll.ShowGroupTreeButton = False
        Me.CRV16AAll.Size = New System.Drawing.Size(647, 514)
        Me.CRV16AAll.TabIndex = 0
        Me.CRV16AAll.ViewTimeSelectionFormula = ""
        '
        'frmreport16A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(647, 514)
        Me.Controls.Add(Me.CRV16AAll)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmreport16A"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.Text = "frmreport16A"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CRV16AAll As CrystalDecisions.Windows.Forms.CrystalReportViewer

End Class
