<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBulkUpdate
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

    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkSelectAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CboSearchType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnRefresh As Telerik.WinControls.UI.RadButton
    Friend WithEvents PnlBottom As System.Windows.Forms.Panel
    Friend WithEvents PnlTop As System.Windows.Forms.Panel
    Friend WithEvents PnlMid As System.Windows.Forms.Panel
    Friend WithEvents PnlD As System.Windows.Forms.Panel
    Friend WithEvents ChkCh As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlG As System.Windows.Forms.Panel
    Friend WithEvents PnlF As System.Windows.Forms.Panel
    Friend WithEvents PnlE As System.Windows.Forms.Panel
    Friend WithEvents PnlI As System.Windows.Forms.Panel
    Friend WithEvents Pnlh As System.Windows.Forms.Panel
    Friend WithEvents btnChallan As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TbConMain As Telerik.WinControls.UI.RadPageView
    Friend WithEvents TbpChallan As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TbpTransaction As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents DgvChSelect As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvBulk As Telerik.WinControls.UI.RadGridView
    Friend WithEvents lblTrans As System.Windows.Forms.Label
    ' Laid out plainly from the names the code uses: challans to pick on one page, their
    ' transactions on the other, search above, Continue (btnClose) below.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PnlTop = New System.Windows.Forms.Panel() : Me.PnlMid = New System.Windows.Forms.Panel() : Me.PnlBottom = New System.Windows.Forms.Panel()
        Me.PnlD = New System.Windows.Forms.Panel() : Me.PnlE = New System.Windows.Forms.Panel() : Me.PnlF = New System.Windows.Forms.Panel()
        Me.PnlG = New System.Windows.Forms.Panel() : Me.Pnlh = New System.Windows.Forms.Panel() : Me.PnlI = New System.Windows.Forms.Panel()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel() : Me.RadPropertyGrid1 = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel() : Me.Label3 = New Telerik.WinControls.UI.RadLabel() : Me.Label4 = New Telerik.WinControls.UI.RadLabel() : Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.lblTrans = New System.Windows.Forms.Label()
        Me.CboSearchType = New Telerik.WinControls.UI.RadDropDownList() : Me.txtSearch = New Telerik.WinControls.UI.RadTextBox()
        Me.btnGo = New Telerik.WinControls.UI.RadButton() : Me.btnRefresh = New Telerik.WinControls.UI.RadButton() : Me.btnChallan = New Telerik.WinControls.UI.RadButton()
        Me.btnOk = New Telerik.WinControls.UI.RadButton() : Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.ChkCh = New Telerik.WinControls.UI.RadCheckBox() : Me.ChkSelectAll = New Telerik.WinControls.UI.RadCheckBox()
        Me.TbConMain = New Telerik.WinControls.UI.RadPageView() : Me.TbpChallan = New Telerik.WinControls.UI.RadPageViewPage() : Me.TbpTransaction = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DgvChSelect = New Telerik.WinControls.UI.RadGridView() : Me.DgvBulk = New Telerik.WinControls.UI.RadGridView()
        Me.SuspendLayout()
        Me.PnlTop.Name = "PnlTop" : Me.PnlTop.Dock = System.Windows.Forms.DockStyle.Top : Me.PnlTop.Height = 110
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Search by" : Me.Label3.Location = New System.Drawing.Point(5, 8)
        Me.CboSearchType.Name = "CboSearchType" : Me.CboSearchType.Location = New System.Drawing.Point(80, 5) : Me.CboSearchType.Size = New System.Drawing.Size(150, 22)
        Me.CboSearchType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        For Each item As String In {"All", "Challan No.", "Deductee Name", "PAN", "Section Code", "Date of Payment", "Date of Deduction", "Amount Paid", "Tax Deposited", "Rate"}
            Me.CboSearchType.Items.Add(item)
        Next
        Me.txtSearch.Name = "txtSearch" : Me.txtSearch.Location = New System.Drawing.Point(235, 5) : Me.txtSearch.Size = New System.Drawing.Size(150, 22)
        Me.btnGo.Name = "btnGo" : Me.btnGo.Text = "Go" : Me.btnGo.Location = New System.Drawing.Point(390, 5) : Me.btnGo.Size = New System.Drawing.Size(60, 24)
        Me.btnRefresh.Name = "btnRefresh" : Me.btnRefresh.Text = "Refresh" : Me.btnRefresh.Location = New System.Drawing.Point(455, 5) : Me.btnRefresh.Size = New System.Drawing.Size(70, 24)
        Me.Label5.Name = "Label5" : Me.Label5.Text = "Please select the challan for which you want to change deductee" : Me.Label5.Location = New System.Drawing.Point(5, 40)
        Me.RadPanel1.Name = "RadPanel1" : Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Right : Me.RadPanel1.Width = 300
        Me.RadPropertyGrid1.Name = "RadPropertyGrid1" : Me.RadPropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.Add(Me.RadPropertyGrid1)
        Me.PnlTop.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.CboSearchType, Me.txtSearch, Me.btnGo, Me.btnRefresh, Me.Label5, Me.RadPanel1})
        Me.PnlD.Name = "PnlD" : Me.PnlD.Dock = System.Windows.Forms.DockStyle.Top : Me.PnlD.Height = 32
        Me.ChkCh.Name = "ChkCh" : Me.ChkCh.Text = "Check All" : Me.ChkCh.Location = New System.Drawing.Point(5, 6)
        Me.Label4.Name = "Label4" : Me.Label4.Location = New System.Drawing.Point(120, 8)
        Me.btnChallan.Name = "btnChallan" : Me.btnChallan.Text = "Select" : Me.btnChallan.Location = New System.Drawing.Point(330, 4) : Me.btnChallan.Size = New System.Drawing.Size(80, 24)
        Me.PnlD.Controls.AddRange(New System.Windows.Forms.Control() {Me.ChkCh, Me.Label4, Me.btnChallan})
        Me.DgvChSelect.Name = "DgvChSelect" : Me.DgvChSelect.Dock = System.Windows.Forms.DockStyle.Fill : Me.DgvChSelect.AllowAddNewRow = False
        Me.TbpChallan.Name = "TbpChallan" : Me.TbpChallan.Text = "Challan"
        Me.TbpChallan.Controls.Add(Me.DgvChSelect) : Me.TbpChallan.Controls.Add(Me.PnlD)
        Me.PnlE.Name = "PnlE" : Me.PnlE.Dock = System.Windows.Forms.DockStyle.Top : Me.PnlE.Height = 32
        Me.ChkSelectAll.Name = "ChkSelectAll" : Me.ChkSelectAll.Text = "Check All" : Me.ChkSelectAll.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1" : Me.Label1.Location = New System.Drawing.Point(120, 8)
        Me.PnlE.Controls.AddRange(New System.Windows.Forms.Control() {Me.ChkSelectAll, Me.Label1})
        Me.DgvBulk.Name = "DgvBulk" : Me.DgvBulk.Dock = System.Windows.Forms.DockStyle.Fill : Me.DgvBulk.AllowAddNewRow = False
        Me.TbpTransaction.Name = "TbpTransaction" : Me.TbpTransaction.Text = "Transaction"
        Me.TbpTransaction.Controls.Add(Me.DgvBulk) : Me.TbpTransaction.Controls.Add(Me.PnlE)
        Me.TbConMain.Name = "TbConMain" : Me.TbConMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbConMain.Pages.Add(Me.TbpChallan) : Me.TbConMain.Pages.Add(Me.TbpTransaction)
        Me.PnlMid.Name = "PnlMid" : Me.PnlMid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlMid.Controls.Add(Me.TbConMain)
        Me.PnlBottom.Name = "PnlBottom" : Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom : Me.PnlBottom.Height = 34
        Me.Pnlh.Name = "Pnlh" : Me.Pnlh.Dock = System.Windows.Forms.DockStyle.Right : Me.Pnlh.Width = 200
        Me.btnOk.Name = "btnOk" : Me.btnOk.Text = "OK" : Me.btnOk.Location = New System.Drawing.Point(5, 5) : Me.btnOk.Size = New System.Drawing.Size(90, 24)
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Continue" : Me.btnClose.Location = New System.Drawing.Point(100, 5) : Me.btnClose.Size = New System.Drawing.Size(90, 24)
        Me.Pnlh.Controls.Add(Me.btnOk) : Me.Pnlh.Controls.Add(Me.btnClose)
        Me.lblTrans.Name = "lblTrans" : Me.lblTrans.AutoSize = True : Me.lblTrans.Location = New System.Drawing.Point(5, 10)
        Me.PnlF.Name = "PnlF" : Me.PnlG.Name = "PnlG" : Me.PnlI.Name = "PnlI"
        Me.PnlF.Visible = False : Me.PnlG.Visible = False : Me.PnlI.Visible = False
        Me.PnlBottom.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTrans, Me.Pnlh, Me.PnlF, Me.PnlG, Me.PnlI})
        Me.Controls.Add(Me.PnlMid) : Me.Controls.Add(Me.PnlBottom) : Me.Controls.Add(Me.PnlTop)
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Name = "FrmBulkUpdate"
        Me.Text = "Bulk Update"
        Me.ResumeLayout(False)
    End Sub
End Class
