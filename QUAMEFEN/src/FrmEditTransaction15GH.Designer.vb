Partial Public Class FrmEditTransaction15GH
    'Written from the field list (FrmEditTransaction15GH.vb) and the handlers; the designer code was not in the repository.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar() With {.Name = "RadCommandBar1"}
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement() With {.Name = "CommandBarStripElement1"}
        Me.CommandBarStripElement2 = New Telerik.WinControls.UI.CommandBarStripElement() With {.Name = "CommandBarStripElement2"}
        Me.TlsCmbQuarter = New Telerik.WinControls.UI.CommandBarDropDownList() With {.Name = "TlsCmbQuarter"}
        Me.TlsNewDed = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsNewDed", .Text = "New"}
        Me.TlsEditDed = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsEditDed", .Text = "Edit"}
        Me.TlsDeleteDed = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsDeleteDed", .Text = "Delete"}
        Me.TlsBtnFind = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsBtnFind", .Text = "Find"}
        Me.ToolStripButtonRefresh = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButtonRefresh", .Text = "Refresh"}
        Me.TlsBtnPrint = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsBtnPrint", .Text = "Print"}
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButton2", .Text = "Change Type"}
        Me.TlsDrpDownImport = New Telerik.WinControls.UI.CommandBarDropDownButton() With {.Name = "TlsDrpDownImport", .Text = "Import"}
        Me.Imp15GHToolStripMenuItem1 = New Telerik.WinControls.UI.RadMenuItem("Form 15G/15H") With {.Name = "Imp15GHToolStripMenuItem1"}
        Me.ImpDetails15GHToolStripMenuItem1 = New Telerik.WinControls.UI.RadMenuItem("Form 15G/15H Details") With {.Name = "ImpDetails15GHToolStripMenuItem1"}
        Me.TlsDrpDownExport = New Telerik.WinControls.UI.CommandBarDropDownButton() With {.Name = "TlsDrpDownExport", .Text = "Export"}
        Me.ExportStructure15GHToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem("Structure") With {.Name = "ExportStructure15GHToolStripMenuItem"}
        Me.ExportWithData15GHToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem("With Data") With {.Name = "ExportWithData15GHToolStripMenuItem"}
        Me.CommandBarButtonGenerateXML = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButtonGenerateXML", .Text = "Generate 15G XML"}
        Me.CommandBarButtonGenerate15H = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButtonGenerate15H", .Text = "Generate 15H XML"}
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton1", .Text = "Acknowledgement"}
        Me.CommandBarButton3 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton3", .Text = "Attach Files"}
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButton1", .Text = "Close"}
        Me.CommandBarButton2 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton2", .Text = "Exit"}
        Me.lblFormType = New Telerik.WinControls.UI.RadLabel() With {.Name = "lblFormType", .Text = "REGULAR RETURN FORM 15G/H"}
        Me.Panel3 = New System.Windows.Forms.Panel() With {.Name = "Panel3", .Dock = System.Windows.Forms.DockStyle.Top, .Height = 24}
        Me.PanelFind = New System.Windows.Forms.Panel() With {.Name = "PanelFind", .Dock = System.Windows.Forms.DockStyle.Top, .Height = 36, .Visible = False}
        Me.Panel4 = New System.Windows.Forms.Panel() With {.Name = "Panel4", .Dock = System.Windows.Forms.DockStyle.Fill}
        Me.GenerateSelectionQuery1 = New WindowsControlLibrary1.GenerateSelectionQuery() With {.Name = "GenerateSelectionQuery1", .Location = New System.Drawing.Point(3, 3)}
        Me.Button1 = New Telerik.WinControls.UI.RadButton() With {.Name = "Button1", .Text = "Find"}
        Me.Label1 = New Telerik.WinControls.UI.RadLabel() With {.Name = "Label1", .Text = "X"}
        Me.Dgv_Deductee = New Telerik.WinControls.UI.RadGridView() With {.Name = "Dgv_Deductee", .Dock = System.Windows.Forms.DockStyle.Fill, .ReadOnly = True}
        Me.Panel1 = New System.Windows.Forms.Panel() With {.Name = "Panel1", .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle, .Visible = False}
        Me.Panel2 = New System.Windows.Forms.Panel() With {.Name = "Panel2", .Dock = System.Windows.Forms.DockStyle.Top, .Height = 34}
        Me.Label3 = New Telerik.WinControls.UI.RadLabel() With {.Name = "Label3", .Text = "Search by"}
        Me.CmbSearch = New Telerik.WinControls.UI.RadDropDownList() With {.Name = "CmbSearch"}
        Me.txtSearch = New Telerik.WinControls.UI.RadTextBox() With {.Name = "txtSearch"}
        Me.BtnGo = New Telerik.WinControls.UI.RadButton() With {.Name = "BtnGo", .Text = "Go"}
        Me.LstDedType = New Telerik.WinControls.UI.RadGridView() With {.Name = "LstDedType", .Dock = System.Windows.Forms.DockStyle.Fill}
        Me.Label2 = New Telerik.WinControls.UI.RadLabel() With {.Name = "Label2", .Text = "Change to"}
        Me.CmbDeducteeType = New Telerik.WinControls.UI.RadDropDownList() With {.Name = "CmbDeducteeType"}
        Me.CbxAll = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "CbxAll", .Text = "Select all"}
        Me.btnSave = New Telerik.WinControls.UI.RadButton() With {.Name = "btnSave", .Text = "Save"}
        Me.btnClose = New Telerik.WinControls.UI.RadButton() With {.Name = "btnClose", .Text = "Close"}
        Me.pnlAcknowledgement = New Telerik.WinControls.UI.RadPanel() With {.Name = "pnlAcknowledgement", .Visible = False}
        Me.gbAcknowledgement = New Telerik.WinControls.UI.RadGroupBox() With {.Name = "gbAcknowledgement", .Text = "Acknowledgement Numbers", .Dock = System.Windows.Forms.DockStyle.Fill}
        Me.lblFirst = New Telerik.WinControls.UI.RadLabel() With {.Name = "lblFirst", .Text = "Quarter 1"}
        Me.lblSecond = New Telerik.WinControls.UI.RadLabel() With {.Name = "lblSecond", .Text = "Quarter 2"}
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel1", .Text = "Quarter 3"}
        Me.Label4 = New Telerik.WinControls.UI.RadLabel() With {.Name = "Label4", .Text = "Quarter 4"}
        Me.txtFirstQ = New Telerik.WinControls.UI.RadTextBox() With {.Name = "txtFirstQ"}
        Me.txtSecondQ = New Telerik.WinControls.UI.RadTextBox() With {.Name = "txtSecondQ"}
        Me.txtThirdQ = New Telerik.WinControls.UI.RadTextBox() With {.Name = "txtThirdQ"}
        Me.txtFourthQ = New Telerik.WinControls.UI.RadTextBox() With {.Name = "txtFourthQ"}
        Me.butOk = New Telerik.WinControls.UI.RadButton() With {.Name = "butOk", .Text = "OK"}
        Me.butCancel = New Telerik.WinControls.UI.RadButton() With {.Name = "butCancel", .Text = "Cancel"}
        Me.SuspendLayout()
        Me.TlsCmbQuarter.Items.Add("Quarter-1") : Me.TlsCmbQuarter.Items.Add("Quarter-2") : Me.TlsCmbQuarter.Items.Add("Quarter-3") : Me.TlsCmbQuarter.Items.Add("Quarter-4")
        Me.TlsDrpDownImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Imp15GHToolStripMenuItem1, Me.ImpDetails15GHToolStripMenuItem1})
        Me.TlsDrpDownExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportStructure15GHToolStripMenuItem, Me.ExportWithData15GHToolStripMenuItem})
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsCmbQuarter, Me.TlsNewDed, Me.TlsEditDed, Me.TlsDeleteDed, Me.TlsBtnFind, Me.ToolStripButtonRefresh, Me.TlsBtnPrint, Me.ToolStripButton2, Me.TlsDrpDownImport, Me.TlsDrpDownExport})
        Me.CommandBarStripElement2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommandBarButtonGenerateXML, Me.CommandBarButtonGenerate15H, Me.CommandBarButton1, Me.CommandBarButton3, Me.ToolStripButton1, Me.CommandBarButton2})
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarRowElement2.Strips.Add(Me.CommandBarStripElement2)
        Me.RadCommandBar1.Rows.AddRange(Me.CommandBarRowElement1, Me.CommandBarRowElement2)
        Me.lblFormType.Location = New System.Drawing.Point(6, 3)
        Me.Panel3.Controls.Add(Me.lblFormType)
        Me.Button1.SetBounds(610, 5, 80, 24)
        Me.Label1.SetBounds(700, 8, 20, 18)
        Me.Panel4.Controls.AddRange(New System.Windows.Forms.Control() {Me.GenerateSelectionQuery1, Me.Button1, Me.Label1})
        Me.PanelFind.Controls.Add(Me.Panel4)
        Me.Label3.SetBounds(4, 8, 60, 18) : Me.CmbSearch.SetBounds(70, 5, 120, 22) : Me.txtSearch.SetBounds(196, 5, 160, 22) : Me.BtnGo.SetBounds(362, 5, 50, 24)
        Me.CmbSearch.Items.AddRange(New String() {"All", "Name", "PAN"})
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.CmbSearch, Me.txtSearch, Me.BtnGo})
        Me.LstDedType.AllowAddNewRow = False
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewCheckBoxColumn() With {.Name = "Select", .HeaderText = ""})
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "DeducteeName", .HeaderText = "Name", .Width = 180})
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "PAN", .HeaderText = "PAN", .Width = 100})
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "DeducteeType", .HeaderText = "Type", .Width = 90})
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "DeducteeID", .HeaderText = "ID", .IsVisible = False})
        Me.Label2.SetBounds(4, 8, 60, 18) : Me.CmbDeducteeType.SetBounds(70, 5, 110, 22) : Me.CbxAll.SetBounds(190, 7, 80, 18)
        Me.btnSave.SetBounds(280, 5, 70, 24) : Me.btnClose.SetBounds(356, 5, 70, 24)
        Me.CmbDeducteeType.Items.AddRange(New String() {"Form 15G", "Form 15H"})
        Dim PnlTypeButtons As New System.Windows.Forms.Panel() With {.Dock = System.Windows.Forms.DockStyle.Bottom, .Height = 34}
        PnlTypeButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.CmbDeducteeType, Me.CbxAll, Me.btnSave, Me.btnClose})
        Me.Panel1.SetBounds(223, 80, 520, 380)
        Me.Panel1.Controls.Add(Me.LstDedType) : Me.Panel1.Controls.Add(Me.Panel2) : Me.Panel1.Controls.Add(PnlTypeButtons)
        Me.lblFirst.SetBounds(10, 26, 70, 18) : Me.txtFirstQ.SetBounds(90, 24, 180, 22)
        Me.lblSecond.SetBounds(10, 52, 70, 18) : Me.txtSecondQ.SetBounds(90, 50, 180, 22)
        Me.RadLabel1.SetBounds(10, 78, 70, 18) : Me.txtThirdQ.SetBounds(90, 76, 180, 22)
        Me.Label4.SetBounds(10, 104, 70, 18) : Me.txtFourthQ.SetBounds(90, 102, 180, 22)
        Me.butOk.SetBounds(90, 132, 80, 24) : Me.butCancel.SetBounds(180, 132, 80, 24)
        Me.gbAcknowledgement.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFirst, Me.txtFirstQ, Me.lblSecond, Me.txtSecondQ, Me.RadLabel1, Me.txtThirdQ, Me.Label4, Me.txtFourthQ, Me.butOk, Me.butCancel})
        Me.pnlAcknowledgement.SetBounds(400, 60, 290, 170)
        Me.pnlAcknowledgement.Controls.Add(Me.gbAcknowledgement)
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.pnlAcknowledgement)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Dgv_Deductee)
        Me.Controls.Add(Me.PanelFind)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.KeyPreview = True
        Me.Name = "FrmEditTransaction15GH"
        Me.Text = "Form 15G/15H Transactions"
        Me.ResumeLayout(False)
    End Sub
End Class
