<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportType15GH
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

    'Written from the field list and the handlers (the designer code was not in the repository).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar() With {.Name = "RadTitleBar1", .Text = "Import Form 15G/15H"}
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel() With {.Name = "RadPanel1", .Dock = System.Windows.Forms.DockStyle.Fill}
        Me.Panel1 = New Telerik.WinControls.UI.RadPanel() With {.Name = "Panel1", .Dock = System.Windows.Forms.DockStyle.Bottom, .Height = 36}
        Me.Label1 = New System.Windows.Forms.Label() With {.Name = "Label1", .AutoSize = True, .Text = "Import the declarations from", .Location = New System.Drawing.Point(12, 12)}
        Me.rdbXML = New System.Windows.Forms.RadioButton() With {.Name = "rdbXML", .Text = "XML file", .Checked = True, .AutoSize = True, .Location = New System.Drawing.Point(30, 38)}
        Me.rdbZip = New System.Windows.Forms.RadioButton() With {.Name = "rdbZip", .Text = "ZIP file", .AutoSize = True, .Location = New System.Drawing.Point(30, 62)}
        Me.btnOK = New Telerik.WinControls.UI.RadButton() With {.Name = "btnOK", .Text = "OK"}
        Me.BtnCancel = New Telerik.WinControls.UI.RadButton() With {.Name = "BtnCancel", .Text = "Cancel"}
        Me.SuspendLayout()
        Me.btnOK.SetBounds(110, 6, 80, 24)
        Me.BtnCancel.SetBounds(196, 6, 80, 24)
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnOK, Me.BtnCancel})
        Me.RadPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.rdbXML, Me.rdbZip})
        Me.ClientSize = New System.Drawing.Size(290, 130)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ImportType15GH"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Form 15G/15H"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents rdbXML As System.Windows.Forms.RadioButton
    Friend WithEvents rdbZip As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
