<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEditDeductee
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
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.TlsNewDed = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsNewDed", .Text = "New"}
        Me.TlsEditDed = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsEditDed", .Text = "Edit"}
        Me.TlsDeleteDed = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsDeleteDed", .Text = "Delete"}
        Me.TlsBtnFind = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsBtnFind", .Text = "Find"}
        Me.ToolStripButtonRefresh = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButtonRefresh", .Text = "Refresh"}
        Me.TlsBtnPrint = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "TlsBtnPrint", .Text = "Print"}
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButton2", .Text = "Change Type"}
        Me.TlsDrpDownImport = New Telerik.WinControls.UI.CommandBarDropDownButton() With {.Name = "TlsDrpDownImport", .Text = "Import"}
        Me.EmployeeToolStripMenuItem1 = New Telerik.WinControls.UI.RadMenuItem("Employee") With {.Name = "EmployeeToolStripMenuItem1"}
        Me.RecipientToolStripMenuItem1 = New Telerik.WinControls.UI.RadMenuItem("Recipient") With {.Name = "RecipientToolStripMenuItem1"}
        Me.TlsDrpDownExport = New Telerik.WinControls.UI.CommandBarDropDownButton() With {.Name = "TlsDrpDownExport", .Text = "Export"}
        Me.EmployeeToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem("Employee") With {.Name = "EmployeeToolStripMenuItem"}
        Me.EmployeeWithDataToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem("With Data") With {.Name = "EmployeeWithDataToolStripMenuItem"}
        Me.EmployeStructureToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem("Structure") With {.Name = "EmployeStructureToolStripMenuItem"}
        Me.RecipientToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem("Recipient") With {.Name = "RecipientToolStripMenuItem"}
        Me.RecipientWithDataToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem("With Data") With {.Name = "RecipientWithDataToolStripMenuItem"}
        Me.RecipientStructureToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem("Structure") With {.Name = "RecipientStructureToolStripMenuItem"}
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton1", .Text = "Active Deductees"}
        Me.CommandBarButton3 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton3", .Text = "Attach Files"}
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButton1", .Text = "Close"}
        Me.CommandBarButton2 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton2", .Text = "Exit"}
        Me.PanelFind = New System.Windows.Forms.Panel()
        Me.GenerateSelectionQuery1 = New WindowsControlLibrary1.GenerateSelectionQuery()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Dgv_Deductee = New Telerik.WinControls.UI.RadGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbDeducteeType = New Telerik.WinControls.UI.RadDropDownList()
        Me.CbxAll = New Telerik.WinControls.UI.RadCheckBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbSearch = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtSearch = New Telerik.WinControls.UI.RadTextBox()
        Me.BtnGo = New Telerik.WinControls.UI.RadButton()
        Me.LstDedType = New Telerik.WinControls.UI.RadGridView()
        Me.SuspendLayout()
        '
        'RadCommandBar1
        '
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.TlsDrpDownImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmployeeToolStripMenuItem1, Me.RecipientToolStripMenuItem1})
        Me.EmployeeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmployeeWithDataToolStripMenuItem, Me.EmployeStructureToolStripMenuItem})
        Me.RecipientToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecipientWithDataToolStripMenuItem, Me.RecipientStructureToolStripMenuItem})
        Me.TlsDrpDownExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmployeeToolStripMenuItem, Me.RecipientToolStripMenuItem})
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsNewDed, Me.TlsEditDed, Me.TlsDeleteDed, Me.TlsBtnFind, Me.ToolStripButtonRefresh, Me.TlsBtnPrint, Me.ToolStripButton2, Me.TlsDrpDownImport, Me.TlsDrpDownExport, Me.CommandBarButton1, Me.CommandBarButton3, Me.ToolStripButton1, Me.CommandBarButton2})
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        '
        'PanelFind: the search strip (GenerateSelectionQuery1 and its Find button)
        '
        Me.GenerateSelectionQuery1.Name = "GenerateSelectionQuery1"
        Me.GenerateSelectionQuery1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Find"
        Me.Button1.SetBounds(610, 5, 80, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "X"
        Me.Label1.SetBounds(700, 8, 20, 18)
        Me.PanelFind.Name = "PanelFind"
        Me.PanelFind.SetBounds(0, 40, 900, 36)
        Me.PanelFind.Visible = False
        Me.PanelFind.Controls.AddRange(New System.Windows.Forms.Control() {Me.GenerateSelectionQuery1, Me.Button1, Me.Label1})
        '
        'Dgv_Deductee
        '
        Me.Dgv_Deductee.Name = "Dgv_Deductee"
        Me.Dgv_Deductee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_Deductee.ReadOnly = True
        '
        'Panel1: change of deductee type for the ticked rows of LstDedType
        '
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Search by" : Me.Label3.SetBounds(4, 8, 60, 18)
        Me.CmbSearch.Name = "CmbSearch" : Me.CmbSearch.SetBounds(70, 5, 120, 22)
        Me.CmbSearch.Items.AddRange(New String() {"All", "Name", "PAN", "Type"})
        Me.txtSearch.Name = "txtSearch" : Me.txtSearch.SetBounds(196, 5, 160, 22)
        Me.BtnGo.Name = "BtnGo" : Me.BtnGo.Text = "Go" : Me.BtnGo.SetBounds(362, 5, 50, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Height = 34
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.CmbSearch, Me.txtSearch, Me.BtnGo})
        Me.LstDedType.Name = "LstDedType"
        Me.LstDedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstDedType.AllowAddNewRow = False
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewCheckBoxColumn() With {.Name = "Select", .HeaderText = ""})
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "DeducteeName", .HeaderText = "Name", .Width = 180})
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "PAN", .HeaderText = "PAN", .Width = 100})
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "DeducteeType", .HeaderText = "Type", .Width = 90})
        Me.LstDedType.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "DeducteeID", .HeaderText = "ID", .IsVisible = False})
        Me.Label2.Name = "Label2" : Me.Label2.Text = "Change to" : Me.Label2.SetBounds(4, 8, 60, 18)
        Me.CmbDeducteeType.Name = "CmbDeducteeType" : Me.CmbDeducteeType.SetBounds(70, 5, 110, 22)
        Me.CmbDeducteeType.Items.AddRange(New String() {"Employee", "Others", "Both"})
        Me.CbxAll.Name = "CbxAll" : Me.CbxAll.Text = "Select all" : Me.CbxAll.SetBounds(190, 7, 80, 18)
        Me.btnSave.Name = "btnSave" : Me.btnSave.Text = "Save" : Me.btnSave.SetBounds(280, 5, 70, 24)
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close" : Me.btnClose.SetBounds(356, 5, 70, 24)
        Dim PnlTypeButtons As New System.Windows.Forms.Panel() With {.Dock = System.Windows.Forms.DockStyle.Bottom, .Height = 34}
        PnlTypeButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.CmbDeducteeType, Me.CbxAll, Me.btnSave, Me.btnClose})
        Me.Panel1.Name = "Panel1"
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.SetBounds(223, 80, 520, 380)
        Me.Panel1.Visible = False
        Me.Panel1.Controls.Add(Me.LstDedType)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(PnlTypeButtons)
        '
        'FrmEditDeductee
        '
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Dgv_Deductee)
        Me.Controls.Add(Me.PanelFind)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.KeyPreview = True
        Me.Name = "FrmEditDeductee"
        Me.Text = "Deductee Details"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents GenerateSelectionQuery1 As WindowsControlLibrary1.GenerateSelectionQuery
    Friend WithEvents PanelFind As System.Windows.Forms.Panel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbDeducteeType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CbxAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents BtnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Dgv_Deductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsNewDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnFind As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButtonRefresh As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDrpDownImport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents EmployeeToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RecipientToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TlsDrpDownExport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents EmployeeToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents EmployeeWithDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents EmployeStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RecipientToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RecipientWithDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RecipientStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents LstDedType As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton3 As Telerik.WinControls.UI.CommandBarButton
End Class
