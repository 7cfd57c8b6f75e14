<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmActiveDeductee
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

    'Written from the field list and the handlers (the designer code was not in the repository).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar() With {.Name = "RadCommandBar1"}
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement3 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement4 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement() With {.Name = "CommandBarStripElement1"}
        Me.CommandBarStripElement2 = New Telerik.WinControls.UI.CommandBarStripElement() With {.Name = "CommandBarStripElement2"}
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton1", .Text = "Activate"}
        Me.CommandBarButton3 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton3", .Text = "Deactivate"}
        Me.CommandBarButton4 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton4", .Text = "Merge Deductees"}
        Me.CommandBarButton5 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton5", .Text = "Change PAN"}
        Me.CommandBarButton2 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "CommandBarButton2", .Text = "Back"}
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel() With {.Name = "RadPanel1"}
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel2", .Text = "Show"}
        Me.CmbActive = New Telerik.WinControls.UI.RadDropDownList() With {.Name = "CmbActive"}
        Me.RadCheckBox1 = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "RadCheckBox1", .Text = "Select all"}
        Me.chkShow = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkShow", .Text = "Show all deductees in entry screens"}
        Me.RadPanel2 = New Telerik.WinControls.UI.RadPanel() With {.Name = "RadPanel2"}
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel1", .Text = "Search by"}
        Me.cmbsearch = New Telerik.WinControls.UI.RadDropDownList() With {.Name = "cmbsearch"}
        Me.txtsearch = New Telerik.WinControls.UI.RadTextBox() With {.Name = "txtsearch"}
        Me.btnGo = New Telerik.WinControls.UI.RadButton() With {.Name = "btnGo", .Text = "Go"}
        Me.DgActDeductee = New Telerik.WinControls.UI.RadGridView() With {.Name = "DgActDeductee"}
        Me.SuspendLayout()
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommandBarButton1, Me.CommandBarButton3, Me.CommandBarButton4, Me.CommandBarButton5})
        Me.CommandBarStripElement2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommandBarButton2})
        Me.CommandBarRowElement1.Strips.AddRange(Me.CommandBarStripElement1, Me.CommandBarStripElement2)
        Me.RadCommandBar1.Rows.AddRange(Me.CommandBarRowElement1, Me.CommandBarRowElement2, Me.CommandBarRowElement3, Me.CommandBarRowElement4)
        Me.CmbActive.Items.AddRange(New String() {"All Deductees", "Active Deductees", "Inactive Deductees"})
        Me.cmbsearch.Items.AddRange(New String() {"All", "Deductee Code", "Deductee Name", "PAN"})
        Me.RadLabel2.SetBounds(6, 8, 40, 18)
        Me.CmbActive.SetBounds(50, 5, 150, 22)
        Me.RadCheckBox1.SetBounds(210, 7, 90, 18)
        Me.chkShow.SetBounds(310, 7, 260, 18)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.Height = 32
        Me.RadPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadLabel2, Me.CmbActive, Me.RadCheckBox1, Me.chkShow})
        Me.RadLabel1.SetBounds(6, 8, 60, 18)
        Me.cmbsearch.SetBounds(70, 5, 130, 22)
        Me.txtsearch.SetBounds(206, 5, 200, 22)
        Me.btnGo.SetBounds(412, 4, 60, 24)
        Me.RadPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel2.Height = 32
        Me.RadPanel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadLabel1, Me.cmbsearch, Me.txtsearch, Me.btnGo})
        Me.DgActDeductee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgActDeductee.AllowAddNewRow = False
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.DgActDeductee)
        Me.Controls.Add(Me.RadPanel2)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.Name = "FrmActiveDeductee"
        Me.Text = "Active Deductees"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents DgActDeductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadCheckBox1 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CmbActive As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents cmbsearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtsearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents chkShow As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CommandBarButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton5 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement3 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement4 As Telerik.WinControls.UI.CommandBarRowElement
End Class
