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
    'captioned with the field it stands for and placed in the container that the code addresses.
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
        Me.Label2.Name = "Label2" : Me.Label2.Text = "Deductees"
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Update PAN"
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "Transactions of the Deductee"
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close"
        Me.btnSave.Name = "btnSave" : Me.btnSave.Text = "Save"
        Me.btnModify.Name = "btnModify" : Me.btnModify.Text = "Modify"
        Me.TextBox4.Name = "TextBox4"
        Me.Label3.Name = "Label3" : Me.Label3.Text = "New PAN"
        Me.ChkAll.Name = "ChkAll" : Me.ChkAll.Text = "Check All"
        Me.btnClear.Name = "btnClear" : Me.btnClear.Text = "Clear"
        Me.txtSearch.Name = "txtSearch"
        Me.cmbSearch.Name = "cmbSearch"
        Me.cmbSearch.Items.Add("All") : Me.cmbSearch.Items.Add("Name") : Me.cmbSearch.Items.Add("PAN")
        Me.Panel1.Name = "Panel1"
        Me.Label4.Name = "Label4" : Me.Label4.Text = "Search By"
        Me.BtnHelp.Name = "BtnHelp" : Me.BtnHelp.Text = "Help"
        Me.Panel2.Name = "Panel2"
        Me.lblInvalidPan.Name = "lblInvalidPan" : Me.lblInvalidPan.Text = "Invalid Pan No. (0)"
        Me.TextBox3.Name = "TextBox3"
        Me.lblUpdatePan.Name = "lblUpdatePan" : Me.lblUpdatePan.Text = "(0)"
        Me.Label6.Name = "Label6" : Me.Label6.Text = "Updated PAN"
        Me.lblpanupdatecount2.Name = "lblpanupdatecount2" : Me.lblpanupdatecount2.Text = "PAN updated more than once"
        Me.TextBox6.Name = "TextBox6"
        Me.DGDeducteePan.Name = "DGDeducteePan"
        Me.DGUpdatePanGrid.Name = "DGUpdatePanGrid"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPropertyGrid1.Name = "RadPropertyGrid1"
        Me.RadPanel2.Name = "RadPanel2"
        Me.RadPanel3.Name = "RadPanel3"
        Me.RadPanel4.Name = "RadPanel4"
        Me.btnRevert.Name = "btnRevert" : Me.btnRevert.Text = "Revert"
        'Search bar on top (Go and Clear in Panel1, which the search choice moves beside the search box),
        'the deductees' list, the file details on the right, and below the list GroupBox1 (new PAN and
        'the buttons that Desablecontrol/Enabledcontrol switch) beside GroupBox2 (the deductee's rows).
        Dim P = Function(x As Integer, y As Integer) New System.Drawing.Point(x, y)
        Dim Z = Function(w As Integer, h As Integer) New System.Drawing.Size(w, h)
        Me.RadPanel2.Location = P(0, 0) : Me.RadPanel2.Size = Z(1000, 34) : Me.RadPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = P(5, 7) : Me.Label4.Size = Z(65, 21)
        Me.cmbSearch.Location = P(72, 6) : Me.cmbSearch.Size = Z(100, 21)
        Me.txtSearch.Location = P(178, 6) : Me.txtSearch.Size = Z(160, 21)
        Me.Panel1.Location = P(178, 3) : Me.Panel1.Size = Z(150, 28)
        Me.btnGo.Location = P(2, 2) : Me.btnGo.Size = Z(70, 24)
        Me.btnClear.Location = P(76, 2) : Me.btnClear.Size = Z(70, 24)
        Me.TextBox3.Location = P(520, 6) : Me.TextBox3.Size = Z(20, 21) : Me.TextBox3.BackColor = System.Drawing.Color.Red
        Me.lblInvalidPan.Location = P(544, 7) : Me.lblInvalidPan.Size = Z(130, 21)
        Me.Label6.Location = P(680, 7) : Me.Label6.Size = Z(80, 21)
        Me.lblUpdatePan.Location = P(762, 7) : Me.lblUpdatePan.Size = Z(40, 21)
        Me.BtnHelp.Location = P(900, 5) : Me.BtnHelp.Size = Z(80, 24)
        Me.RadPanel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.cmbSearch, Me.txtSearch, Me.Panel1, Me.TextBox3, Me.lblInvalidPan, Me.Label6, Me.lblUpdatePan, Me.BtnHelp})
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnGo, Me.btnClear})
        Me.Label2.Location = P(5, 38) : Me.Label2.Size = Z(200, 21)
        Me.DGDeducteePan.Location = P(5, 60) : Me.DGDeducteePan.Size = Z(690, 250)
        Me.RadPanel1.Location = P(700, 38) : Me.RadPanel1.Size = Z(295, 607)
        Me.RadPropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.Add(Me.RadPropertyGrid1)
        Me.RadPanel4.Location = P(5, 315) : Me.RadPanel4.Size = Z(690, 300)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left : Me.GroupBox1.Size = Z(300, 300)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel4.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox2, Me.GroupBox1})
        Me.Label3.Location = P(10, 25) : Me.Label3.Size = Z(70, 21)
        Me.TextBox4.Location = P(85, 25) : Me.TextBox4.Size = Z(130, 21)
        Me.ChkAll.Location = P(85, 55) : Me.ChkAll.Size = Z(130, 21)
        Me.btnModify.Location = P(10, 90) : Me.btnModify.Size = Z(90, 24)
        Me.btnSave.Location = P(10, 90) : Me.btnSave.Size = Z(90, 24)
        Me.btnClose.Location = P(106, 90) : Me.btnClose.Size = Z(90, 24)
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.TextBox4, Me.ChkAll, Me.btnModify, Me.btnSave, Me.btnClose})
        Me.DGUpdatePanGrid.Location = P(5, 20) : Me.DGUpdatePanGrid.Size = Z(375, 240)
        Me.DGUpdatePanGrid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox2.Controls.Add(Me.DGUpdatePanGrid)
        Me.RadPanel3.Location = P(5, 617) : Me.RadPanel3.Size = Z(690, 30)
        Me.btnRevert.Location = P(560, 3) : Me.btnRevert.Size = Z(110, 24)
        Me.TextBox6.Location = P(5, 5) : Me.TextBox6.Size = Z(20, 21)
        Me.lblpanupdatecount2.Location = P(30, 6) : Me.lblpanupdatecount2.Size = Z(220, 21)
        Me.RadPanel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnRevert, Me.TextBox6, Me.lblpanupdatecount2})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadPanel1, Me.Label2, Me.DGDeducteePan, Me.RadPanel4, Me.RadPanel3, Me.RadPanel2})
        Me.Panel2.Visible = False
        Me.Controls.Add(Me.Panel2)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Name = "frmPaninfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
