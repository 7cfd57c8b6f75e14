<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProgress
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
    'Plain layout (the designer file holds only the declarations): every declared control is created
    'and named; tool items go on the form's strip, pages on its page view, the other controls in rows.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PnlLogin = New Telerik.WinControls.UI.RadPanel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.PictureBox1 = New PictureBox()
        Me.RoundRectShape1 = New Telerik.WinControls.RoundRectShape()
        Me.SplitContainer1 = New SplitContainer()
        Me.Button1 = New Button()
        Me.Label2 = New Label()
        Me.Label1 = New Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        Me.PnlLogin.Name = "PnlLogin"
        Me.RadLabel1.Name = "RadLabel1"
        Me.PictureBox1.Name = "PictureBox1"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.Button1.Name = "Button1"
        Me.Label2.Name = "Label2"
        Me.Label1.Name = "Label1"
        Dim pnlBody As New System.Windows.Forms.Panel() With {.Dock = System.Windows.Forms.DockStyle.Fill, .AutoScroll = True}
        Me.RadLabel1.SetBounds(10, 10, 240, 24)
        Me.RadLabel1.Text = "Label1"
        Me.PictureBox1.SetBounds(10, 40, 990, 200)
        Me.Button1.SetBounds(10, 250, 240, 24)
        Me.Button1.Text = "Button1"
        Me.Label2.SetBounds(260, 250, 240, 24)
        Me.Label2.Text = "Label2"
        Me.Label1.SetBounds(510, 250, 240, 24)
        Me.Label1.Text = "Label1"
        pnlBody.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadLabel1, Me.PictureBox1, Me.Button1, Me.Label2, Me.Label1})
        Me.PnlLogin.SetBounds(10, 280, 0, 0)
        Me.PnlLogin.Visible = False
        pnlBody.Controls.Add(Me.PnlLogin)
        Me.SplitContainer1.SetBounds(10, 280, 0, 0)
        Me.SplitContainer1.Visible = False
        pnlBody.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(pnlBody)
        Me.ClientSize = New System.Drawing.Size(1030, 340)
        Me.Name = "FrmProgress"
        Me.Text = "Frm Progress"
        Me.ResumeLayout(False)
    End Sub


    Friend WithEvents PnlLogin As Telerik.WinControls.UI.RadPanel

    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents RoundRectShape1 As Telerik.WinControls.RoundRectShape
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Button1 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Timer1 As Timer
End Class
