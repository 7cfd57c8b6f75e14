Imports Telerik.WinControls.UI
Imports DataAccessLayer.ModCommon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmbankMaster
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

    'Required by the Telerik Form Designer
    Private components As System.ComponentModel.IContainer
    'Plain layout (the designer file holds only the declarations): every declared control is created
    'and named; tool items go on the form's strip, pages on its page view, the other controls in rows.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.TxtBankAddress = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtBankBranch = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtBankName = New Telerik.WinControls.UI.RadTextBox()
        Me.LblBankAddress = New Telerik.WinControls.UI.RadLabel()
        Me.LblBankBranch = New Telerik.WinControls.UI.RadLabel()
        Me.LblBankName = New Telerik.WinControls.UI.RadLabel()
        Me.LblBankBSRCode = New Telerik.WinControls.UI.RadLabel()
        Me.TxtBankBSRCode = New Telerik.WinControls.UI.RadTextBox()
        Me.ChkFind = New Telerik.WinControls.UI.RadCheckBox()
        Me.cboAddBsrcode = New Telerik.WinControls.UI.RadDropDownList()
        Me.btnNew = New Telerik.WinControls.UI.RadButton()
        Me.btnDelete = New Telerik.WinControls.UI.RadButton()
        Me.DGVBankMaster = New Telerik.WinControls.UI.RadGridView()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.SuspendLayout()
        Me.BtnClose.Name = "BtnClose"
        Me.Button1.Name = "Button1"
        Me.TxtBankAddress.Name = "TxtBankAddress"
        Me.TxtBankBranch.Name = "TxtBankBranch"
        Me.TxtBankName.Name = "TxtBankName"
        Me.LblBankAddress.Name = "LblBankAddress"
        Me.LblBankBranch.Name = "LblBankBranch"
        Me.LblBankName.Name = "LblBankName"
        Me.LblBankBSRCode.Name = "LblBankBSRCode"
        Me.TxtBankBSRCode.Name = "TxtBankBSRCode"
        Me.ChkFind.Name = "ChkFind"
        Me.cboAddBsrcode.Name = "cboAddBsrcode"
        Me.btnNew.Name = "btnNew"
        Me.btnDelete.Name = "btnDelete"
        Me.DGVBankMaster.Name = "DGVBankMaster"
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadPanel1.Name = "RadPanel1"
        Dim pnlBody As New System.Windows.Forms.Panel() With {.Dock = System.Windows.Forms.DockStyle.Fill, .AutoScroll = True}
        Me.BtnClose.SetBounds(10, 10, 240, 24)
        Me.BtnClose.Text = "Close"
        Me.Button1.SetBounds(260, 10, 240, 24)
        Me.Button1.Text = "Button1"
        Me.TxtBankAddress.SetBounds(510, 10, 240, 24)
        Me.TxtBankBranch.SetBounds(760, 10, 240, 24)
        Me.TxtBankName.SetBounds(10, 40, 240, 24)
        Me.LblBankAddress.SetBounds(260, 40, 240, 24)
        Me.LblBankAddress.Text = "Bank Address"
        Me.LblBankBranch.SetBounds(510, 40, 240, 24)
        Me.LblBankBranch.Text = "Bank Branch"
        Me.LblBankName.SetBounds(760, 40, 240, 24)
        Me.LblBankName.Text = "Bank Name"
        Me.LblBankBSRCode.SetBounds(10, 70, 240, 24)
        Me.LblBankBSRCode.Text = "Bank BSRCode"
        Me.TxtBankBSRCode.SetBounds(260, 70, 240, 24)
        Me.ChkFind.SetBounds(510, 70, 240, 24)
        Me.ChkFind.Text = "Find"
        Me.cboAddBsrcode.SetBounds(760, 70, 240, 24)
        Me.btnNew.SetBounds(10, 100, 240, 24)
        Me.btnNew.Text = "New"
        Me.btnDelete.SetBounds(260, 100, 240, 24)
        Me.btnDelete.Text = "Delete"
        Me.DGVBankMaster.SetBounds(10, 130, 990, 200)
        pnlBody.Controls.AddRange(New System.Windows.Forms.Control() {Me.BtnClose, Me.Button1, Me.TxtBankAddress, Me.TxtBankBranch, Me.TxtBankName, Me.LblBankAddress, Me.LblBankBranch, Me.LblBankName, Me.LblBankBSRCode, Me.TxtBankBSRCode, Me.ChkFind, Me.cboAddBsrcode, Me.btnNew, Me.btnDelete, Me.DGVBankMaster})
        Me.RadPanel1.SetBounds(10, 340, 0, 0)
        Me.RadPanel1.Visible = False
        pnlBody.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(pnlBody)
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Text = "frmbank Master"
        Me.Controls.Add(Me.RadTitleBar1)
        Me.ClientSize = New System.Drawing.Size(1030, 400)
        Me.Name = "frmbankMaster"
        Me.Text = "frmbank Master"
        Me.ResumeLayout(False)
    End Sub


    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtBankAddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtBankBranch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtBankName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblBankAddress As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankBranch As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankBSRCode As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtBankBSRCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ChkFind As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cboAddBsrcode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents DGVBankMaster As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
