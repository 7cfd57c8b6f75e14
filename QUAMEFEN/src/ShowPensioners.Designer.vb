<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowPensioners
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

    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtsearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnHelp As Telerik.WinControls.UI.RadButton
    Friend WithEvents DgvEmpSalary As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel

    'The form's designer layout is not in the repository: every declared control is created here, named,
    'labelled from its name and placed in the plainest way (tool bars docked, the rest in rows, scrolling).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClear = New Telerik.WinControls.UI.RadButton()
        Me.btnGo = New Telerik.WinControls.UI.RadButton()
        Me.TlsSearchType = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtsearch = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.btnNew = New Telerik.WinControls.UI.RadButton()
        Me.btnDelete = New Telerik.WinControls.UI.RadButton()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.BtnHelp = New Telerik.WinControls.UI.RadButton()
        Me.DgvEmpSalary = New Telerik.WinControls.UI.RadGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.SuspendLayout()
        Me.Panel5.Name = "Panel5"
        Me.Panel1.Name = "Panel1"
        Me.btnClear.Name = "btnClear" : Me.btnClear.Text = "Clear"
        Me.btnGo.Name = "btnGo" : Me.btnGo.Text = "Go"
        Me.TlsSearchType.Name = "TlsSearchType"
        Me.txtsearch.Name = "txtsearch"
        Me.Label11.Name = "Label11" : Me.Label11.Text = "Search by"
        Me.btnNew.Name = "btnNew" : Me.btnNew.Text = "New"
        Me.btnDelete.Name = "btnDelete" : Me.btnDelete.Text = "Delete"
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close"
        Me.BtnHelp.Name = "BtnHelp" : Me.BtnHelp.Text = "Help"
        Me.DgvEmpSalary.Name = "DgvEmpSalary"
        Me.Panel2.Name = "Panel2"
        Me.RadPanel1.Name = "RadPanel1"
        Dim y0 As Integer = 5
        Me.Panel5.Location = New System.Drawing.Point(5, y0 + 0) : Me.Panel5.Size = New System.Drawing.Size(130, 24)
        Me.Panel1.Location = New System.Drawing.Point(141, y0 + 0) : Me.Panel1.Size = New System.Drawing.Size(130, 24)
        Me.btnClear.Location = New System.Drawing.Point(277, y0 + 0) : Me.btnClear.Size = New System.Drawing.Size(110, 24)
        Me.btnGo.Location = New System.Drawing.Point(393, y0 + 0) : Me.btnGo.Size = New System.Drawing.Size(110, 24)
        Me.TlsSearchType.Location = New System.Drawing.Point(509, y0 + 0) : Me.TlsSearchType.Size = New System.Drawing.Size(130, 21)
        Me.txtsearch.Location = New System.Drawing.Point(645, y0 + 0) : Me.txtsearch.Size = New System.Drawing.Size(130, 21)
        Me.Label11.Location = New System.Drawing.Point(781, y0 + 0) : Me.Label11.Size = New System.Drawing.Size(130, 21)
        Me.btnNew.Location = New System.Drawing.Point(5, y0 + 28) : Me.btnNew.Size = New System.Drawing.Size(110, 24)
        Me.btnDelete.Location = New System.Drawing.Point(121, y0 + 28) : Me.btnDelete.Size = New System.Drawing.Size(110, 24)
        Me.btnClose.Location = New System.Drawing.Point(237, y0 + 28) : Me.btnClose.Size = New System.Drawing.Size(110, 24)
        Me.BtnHelp.Location = New System.Drawing.Point(353, y0 + 28) : Me.BtnHelp.Size = New System.Drawing.Size(110, 24)
        Me.DgvEmpSalary.Location = New System.Drawing.Point(5, y0 + 56) : Me.DgvEmpSalary.Size = New System.Drawing.Size(960, 180)
        Me.Panel2.Location = New System.Drawing.Point(5, y0 + 240) : Me.Panel2.Size = New System.Drawing.Size(130, 24)
        Me.RadPanel1.Location = New System.Drawing.Point(141, y0 + 240) : Me.RadPanel1.Size = New System.Drawing.Size(130, 24)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.TlsSearchType)
        Me.Controls.Add(Me.txtsearch)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.BtnHelp)
        Me.Controls.Add(Me.DgvEmpSalary)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.RadPanel1)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 324)
        Me.Name = "ShowPensioners"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
