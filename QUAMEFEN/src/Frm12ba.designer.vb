<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm12ba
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents DgvPerquisites As Telerik.WinControls.UI.RadGridView
    Private WithEvents PnlTop As Telerik.WinControls.UI.RadPanel
    Private WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Private WithEvents PnlBottom As Telerik.WinControls.UI.RadPanel
    Private WithEvents txtName As Telerik.WinControls.UI.RadTextBox
    Private WithEvents LblName As Telerik.WinControls.UI.RadLabel
    Private WithEvents lbPan As Telerik.WinControls.UI.RadLabel
    Private WithEvents ChkEmpCompany As Telerik.WinControls.UI.RadCheckBox
    Private WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Private WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Private WithEvents txtDate As Telerik.WinControls.UI.RadTextBox
    Private WithEvents txtTaxpaid As Telerik.WinControls.UI.RadTextBox
    Private WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Private WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Private WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Private WithEvents TlSSave As Telerik.WinControls.UI.CommandBarButton
    Private WithEvents TlSClose As Telerik.WinControls.UI.CommandBarButton
    Private WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Private WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel

    'The designer layout of this form is not in the repository: every declared control is created here and placed
    'where the code uses it (command bar on top, list grid below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DgvPerquisites = New Telerik.WinControls.UI.RadGridView()
        Me.DgvPerquisites.Name = "DgvPerquisites"
        Me.PnlTop = New Telerik.WinControls.UI.RadPanel()
        Me.PnlTop.Name = "PnlTop"
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label1.Name = "Label1"
        Me.PnlBottom = New Telerik.WinControls.UI.RadPanel()
        Me.PnlBottom.Name = "PnlBottom"
        Me.txtName = New Telerik.WinControls.UI.RadTextBox()
        Me.txtName.Name = "txtName"
        Me.LblName = New Telerik.WinControls.UI.RadLabel()
        Me.LblName.Name = "LblName"
        Me.lbPan = New Telerik.WinControls.UI.RadLabel()
        Me.lbPan.Name = "lbPan"
        Me.ChkEmpCompany = New Telerik.WinControls.UI.RadCheckBox()
        Me.ChkEmpCompany.Name = "ChkEmpCompany"
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3.Name = "Label3"
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2.Name = "Label2"
        Me.txtDate = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDate.Name = "txtDate"
        Me.txtTaxpaid = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxpaid.Name = "txtTaxpaid"
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.TlSSave = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlSSave.Name = "TlSSave"
        Me.TlSClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlSClose.Name = "TlSClose"
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel1.Name = "RadPanel1"
        Me.SuspendLayout()
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.RadPanel1.Controls.Add(Me.DgvPerquisites)
        Me.RadPanel1.Controls.Add(Me.PnlBottom)
        Me.RadPanel1.Controls.Add(Me.PnlTop)
        Me.RadPanel1.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.TlSSave)
        Me.CommandBarStripElement1.Items.Add(Me.TlSClose)
        Me.PnlTop.Controls.Add(Me.LblName)
        Me.PnlTop.Controls.Add(Me.txtName)
        Me.PnlTop.Controls.Add(Me.lbPan)
        Me.PnlTop.Controls.Add(Me.ChkEmpCompany)
        Me.PnlBottom.Controls.Add(Me.Label1)
        Me.PnlBottom.Controls.Add(Me.txtDate)
        Me.PnlBottom.Controls.Add(Me.Label2)
        Me.PnlBottom.Controls.Add(Me.txtTaxpaid)
        Me.PnlBottom.Controls.Add(Me.Label3)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DgvPerquisites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TlSSave.Text = "Save"
        Me.TlSClose.Text = "Close"
        Me.LblName.Text = "Employee"
        Me.LblName.Location = New System.Drawing.Point(10, 10)
        Me.LblName.AutoSize = True
        Me.txtName.Location = New System.Drawing.Point(90, 8)
        Me.txtName.Size = New System.Drawing.Size(300, 22)
        Me.lbPan.Location = New System.Drawing.Point(400, 10)
        Me.lbPan.AutoSize = True
        Me.ChkEmpCompany.Text = "Employer is a company"
        Me.ChkEmpCompany.Location = New System.Drawing.Point(520, 9)
        Me.ChkEmpCompany.AutoSize = True
        Me.Label1.Text = "Date"
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.AutoSize = True
        Me.txtDate.Location = New System.Drawing.Point(90, 8)
        Me.txtDate.Size = New System.Drawing.Size(120, 22)
        Me.Label2.Text = "Tax paid by employer on non-monetary perquisites"
        Me.Label2.Location = New System.Drawing.Point(230, 10)
        Me.Label2.AutoSize = True
        Me.txtTaxpaid.Location = New System.Drawing.Point(560, 8)
        Me.txtTaxpaid.Size = New System.Drawing.Size(120, 22)
        Me.Label3.Text = "(dd/mm/yyyy)"
        Me.Label3.Location = New System.Drawing.Point(90, 34)
        Me.Label3.AutoSize = True
        Me.PnlTop.Height = 40
        Me.PnlBottom.Height = 60
        Me.RadTitleBar1.Text = "Form 12BA"
        Me.Text = "Form 12BA"
        Me.ClientSize = New System.Drawing.Size(900, 640)
        Me.DgvPerquisites.AllowAddNewRow = False
        For Each c As String() In {({"ColSNo", "S.No."}), ({"ColNatureofperquisites", "Nature of perquisites"}), ({"ColValueofperquisite", "Value of perquisite as per rules"}), ({"ColAmountRecovered", "Amount, if any, recovered from the employee"}), ({"ColAmountofperquisite", "Amount of perquisite chargeable to tax"}), ({"ColOrderNo", "Order"})} : Me.DgvPerquisites.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn(c(0)) With {.HeaderText = c(1), .Width = If(c(0) = "ColNatureofperquisites", 330, 130)}) : Next
        Me.DgvPerquisites.Columns("ColSNo").ReadOnly = True : Me.DgvPerquisites.Columns("ColNatureofperquisites").ReadOnly = True : Me.DgvPerquisites.Columns("ColOrderNo").IsVisible = False
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
