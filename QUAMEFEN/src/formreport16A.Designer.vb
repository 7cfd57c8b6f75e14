<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formreport16A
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
        Me.CRV16A = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CRV16A
        '
        Me.CRV16A.ActiveViewIndex = -1
        Me.CRV16A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CRV16A.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CRV16A.Location = New System.Drawing.Point(0, 0)
        Me.CRV16A.Name = "CRV16A"
        Me.CRV16A.SelectionFormula = ""
        Me.CRV16A.ShowGroupTreeButton = False
        Me.CRV16A.ShowRefreshButton = False
        Me.CRV16A.Size = New System.Drawing.Size(795, 531)
        Me.CRV16A.TabIndex = 0
        Me.CRV16A.ViewTimeSelectionFormula = ""
        '
        'formreport16A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(795, 531)
        Me.Controls.Add(Me.CRV16A)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "formreport16A"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.Text = "formreport16A"
        Me.ThemeName = "ValrelixETDS"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CRV16A As CrystalDecisions.Windows.Forms.CrystalReportViewer
End Class
