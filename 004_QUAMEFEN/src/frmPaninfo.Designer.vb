<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaninfo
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

    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnModify As Telerik.WinControls.UI.RadButton
    Friend WithEvents TextBox4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnHelp As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblInvalidPan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblUpdatePan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblpanupdatecount2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DGDeducteePan As Telerik.WinControls.UI.RadGridView
    Public WithEvents DGUpdatePanGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel4 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents btnRevert As Telerik.WinControls.UI.RadButton

    'The form's designer layout is not in the repository: every declared control is created here, named,
    'labelled from its name and placed in the plainest way (tool bars docked, the rest in rows, scrolling).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnGo = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.btnModify = New Telerik.WinControls.UI.RadButton()
        Me.TextBox4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.ChkAll = New Telerik.WinControls.UI.RadCheckBox()
        Me.btnClear = New Telerik.WinControls.UI.RadButton()
        Me.txtSearch = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbSearch = New Telerik.WinControls.UI.RadDropDownList()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnHelp = New Telerik.WinControls.UI.RadButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblInvalidPan = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox3 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblUpdatePan = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.lblpanupdatecount2 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox6 = New Telerik.WinControls.UI.RadTextBox()
        Me.DGDeducteePan = New Telerik.WinControls.UI.RadGridView()
        Me.DGUpdatePanGrid = New Telerik.WinControls.UI.RadGridView()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPropertyGrid1 = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.RadPanel2 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel3 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel4 = New Telerik.WinControls.UI.RadPanel()
        Me.btnRevert = New Telerik.WinControls.UI.RadButton()
        Me.SuspendLayout()
        Me.btnGo.Name = "btnGo" : Me.btnGo.Text = "Go"
        Me.Label2.Name = "Label2" : Me.Label2.Text = "Label 2"
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Group Box 1"
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "Group Box 2"
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close"
        Me.btnSave.Name = "btnSave" : Me.btnSave.Text = "Save"
        Me.btnModify.Name = "btnModify" : Me.btnModify.Text = "Modify"
        Me.TextBox4.Name = "TextBox4"
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Label 3"
        Me.ChkAll.Name = "ChkAll" : Me.ChkAll.Text = "All"
        Me.btnClear.Name = "btnClear" : Me.btnClear.Text = "Clear"
        Me.txtSearch.Name = "txtSearch"
        Me.cmbSearch.Name = "cmbSearch"
        Me.Panel1.Name = "Panel1"
        Me.Label4.Name = "Label4" : Me.Label4.Text = "Label 4"
        Me.BtnHelp.Name = "BtnHelp" : Me.BtnHelp.Text = "Help"
        Me.Panel2.Name = "Panel2"
        Me.lblInvalidPan.Name = "lblInvalidPan" : Me.lblInvalidPan.Text = "Invalid Pan"
        Me.TextBox3.Name = "TextBox3"
        Me.lblUpdatePan.Name = "lblUpdatePan" : Me.lblUpdatePan.Text = "Update Pan"
        Me.Label6.Name = "Label6" : Me.Label6.Text = "Label 6"
        Me.lblpanupdatecount2.Name = "lblpanupdatecount2" : Me.lblpanupdatecount2.Text = "Panupdatecount 2"
        Me.TextBox6.Name = "TextBox6"
        Me.DGDeducteePan.Name = "DGDeducteePan"
        Me.DGUpdatePanGrid.Name = "DGUpdatePanGrid"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPropertyGrid1.Name = "RadPropertyGrid1"
        Me.RadPanel2.Name = "RadPanel2"
        Me.RadPanel3.Name = "RadPanel3"
        Me.RadPanel4.Name = "RadPanel4"
        Me.btnRevert.Name = "btnRevert" : Me.btnRevert.Text = "Revert"
        Dim y0 As Integer = 5
        Me.btnGo.Location = New System.Drawing.Point(5, y0 + 0) : Me.btnGo.Size = New System.Drawing.Size(110, 24)
        Me.Label2.Location = New System.Drawing.Point(121, y0 + 0) : Me.Label2.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox1.Location = New System.Drawing.Point(257, y0 + 0) : Me.GroupBox1.Size = New System.Drawing.Size(130, 24)
        Me.GroupBox2.Location = New System.Drawing.Point(393, y0 + 0) : Me.GroupBox2.Size = New System.Drawing.Size(130, 24)
        Me.btnClose.Location = New System.Drawing.Point(529, y0 + 0) : Me.btnClose.Size = New System.Drawing.Size(110, 24)
        Me.btnSave.Location = New System.Drawing.Point(645, y0 + 0) : Me.btnSave.Size = New System.Drawing.Size(110, 24)
        Me.btnModify.Location = New System.Drawing.Point(761, y0 + 0) : Me.btnModify.Size = New System.Drawing.Size(110, 24)
        Me.TextBox4.Location = New System.Drawing.Point(5, y0 + 28) : Me.TextBox4.Size = New System.Drawing.Size(130, 21)
        Me.Label3.Location = New System.Drawing.Point(141, y0 + 28) : Me.Label3.Size = New System.Drawing.Size(130, 21)
        Me.ChkAll.Location = New System.Drawing.Point(277, y0 + 28) : Me.ChkAll.Size = New System.Drawing.Size(130, 21)
        Me.btnClear.Location = New System.Drawing.Point(413, y0 + 28) : Me.btnClear.Size = New System.Drawing.Size(110, 24)
        Me.txtSearch.Location = New System.Drawing.Point(529, y0 + 28) : Me.txtSearch.Size = New System.Drawing.Size(130, 21)
        Me.cmbSearch.Location = New System.Drawing.Point(665, y0 + 28) : Me.cmbSearch.Size = New System.Drawing.Size(130, 21)
        Me.Panel1.Location = New System.Drawing.Point(801, y0 + 28) : Me.Panel1.Size = New System.Drawing.Size(130, 24)
        Me.Label4.Location = New System.Drawing.Point(5, y0 + 56) : Me.Label4.Size = New System.Drawing.Size(130, 21)
        Me.BtnHelp.Location = New System.Drawing.Point(141, y0 + 56) : Me.BtnHelp.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Location = New System.Drawing.Point(257, y0 + 56) : Me.Panel2.Size = New System.Drawing.Size(130, 24)
        Me.lblInvalidPan.Location = New System.Drawing.Point(393, y0 + 56) : Me.lblInvalidPan.Size = New System.Drawing.Size(130, 21)
        Me.TextBox3.Location = New System.Drawing.Point(529, y0 + 56) : Me.TextBox3.Size = New System.Drawing.Size(130, 21)
        Me.lblUpdatePan.Location = New System.Drawing.Point(665, y0 + 56) : Me.lblUpdatePan.Size = New System.Drawing.Size(130, 21)
        Me.Label6.Location = New System.Drawing.Point(801, y0 + 56) : Me.Label6.Size = New System.Drawing.Size(130, 21)
        Me.lblpanupdatecount2.Location = New System.Drawing.Point(5, y0 + 84) : Me.lblpanupdatecount2.Size = New System.Drawing.Size(130, 21)
        Me.TextBox6.Location = New System.Drawing.Point(141, y0 + 84) : Me.TextBox6.Size = New System.Drawing.Size(130, 21)
        Me.DGDeducteePan.Location = New System.Drawing.Point(5, y0 + 109) : Me.DGDeducteePan.Size = New System.Drawing.Size(960, 180)
        Me.DGUpdatePanGrid.Location = New System.Drawing.Point(5, y0 + 293) : Me.DGUpdatePanGrid.Size = New System.Drawing.Size(960, 180)
        Me.RadPanel1.Location = New System.Drawing.Point(5, y0 + 477) : Me.RadPanel1.Size = New System.Drawing.Size(130, 24)
        Me.RadPropertyGrid1.Location = New System.Drawing.Point(141, y0 + 477) : Me.RadPropertyGrid1.Size = New System.Drawing.Size(300, 150)
        Me.RadPanel2.Location = New System.Drawing.Point(447, y0 + 477) : Me.RadPanel2.Size = New System.Drawing.Size(130, 24)
        Me.RadPanel3.Location = New System.Drawing.Point(583, y0 + 477) : Me.RadPanel3.Size = New System.Drawing.Size(130, 24)
        Me.RadPanel4.Location = New System.Drawing.Point(719, y0 + 477) : Me.RadPanel4.Size = New System.Drawing.Size(130, 24)
        Me.btnRevert.Location = New System.Drawing.Point(855, y0 + 477) : Me.btnRevert.Size = New System.Drawing.Size(110, 24)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ChkAll)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.cmbSearch)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.BtnHelp)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblInvalidPan)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.lblUpdatePan)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblpanupdatecount2)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.DGDeducteePan)
        Me.Controls.Add(Me.DGUpdatePanGrid)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadPropertyGrid1)
        Me.Controls.Add(Me.RadPanel2)
        Me.Controls.Add(Me.RadPanel3)
        Me.Controls.Add(Me.RadPanel4)
        Me.Controls.Add(Me.btnRevert)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Name = "frmPaninfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
