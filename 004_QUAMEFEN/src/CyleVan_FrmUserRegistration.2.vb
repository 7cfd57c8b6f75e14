Partial Class CyleVan_FrmUserRegistration
	Inherits Telerik.WinControls.UI.RadForm
    'Plain layout (the designer file holds only the declarations): every declared control is created
    'and named; tool items go on the form's strip, pages on its page view, the other controls in rows.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me._Frame2_0 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtKey3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtKey2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtKey1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCountry = New Telerik.WinControls.UI.RadTextBox()
        Me.txtState = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEMail = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFax = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBusPh = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPinCode = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCity = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAddress2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAddress1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCompName = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDesignation = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLName = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFName = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Line1 = New Telerik.WinControls.UI.RadLabel()
        Me.Line2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.lblFirstName = New Telerik.WinControls.UI.RadLabel()
        Me._Frame2_1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtdob = New Telerik.WinControls.UI.RadTextBox()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.txtannivers = New Telerik.WinControls.UI.RadTextBox()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.txtmobph = New Telerik.WinControls.UI.RadTextBox()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.txtisd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.txtstd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.txtStreet = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.txtFlat = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.txtSalutation = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.pnlKey = New Telerik.WinControls.UI.RadPanel()
        Me.PictureBox2 = New Telerik.WinControls.UI.RadPanel()
        Me.chkup = New Telerik.WinControls.UI.RadCheckBox()
        Me.lnkSubmit = New System.Windows.Forms.LinkLabel()
        Me.lnkCancel = New System.Windows.Forms.LinkLabel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.SuspendLayout()
        Me.Label5.Name = "Label5"
        Me._Frame2_0.Name = "_Frame2_0"
        Me.txtKey3.Name = "txtKey3"
        Me.txtKey2.Name = "txtKey2"
        Me.txtKey1.Name = "txtKey1"
        Me.txtCountry.Name = "txtCountry"
        Me.txtState.Name = "txtState"
        Me.txtEMail.Name = "txtEMail"
        Me.txtFax.Name = "txtFax"
        Me.txtBusPh.Name = "txtBusPh"
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtCity.Name = "txtCity"
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtCompName.Name = "txtCompName"
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtLName.Name = "txtLName"
        Me.txtFName.Name = "txtFName"
        Me.Label1.Name = "Label1"
        Me.Line1.Name = "Line1"
        Me.Line2.Name = "Line2"
        Me.Label18.Name = "Label18"
        Me.Label12.Name = "Label12"
        Me.Label17.Name = "Label17"
        Me.Label16.Name = "Label16"
        Me.Label15.Name = "Label15"
        Me.Label14.Name = "Label14"
        Me.Label13.Name = "Label13"
        Me.Label11.Name = "Label11"
        Me.Label10.Name = "Label10"
        Me.Label9.Name = "Label9"
        Me.Label8.Name = "Label8"
        Me.lblFirstName.Name = "lblFirstName"
        Me._Frame2_1.Name = "_Frame2_1"
        Me.txtdob.Name = "txtdob"
        Me.Label25.Name = "Label25"
        Me.txtannivers.Name = "txtannivers"
        Me.Label24.Name = "Label24"
        Me.txtmobph.Name = "txtmobph"
        Me.Label23.Name = "Label23"
        Me.txtisd.Name = "txtisd"
        Me.Label22.Name = "Label22"
        Me.txtstd.Name = "txtstd"
        Me.Label21.Name = "Label21"
        Me.Label20.Name = "Label20"
        Me.txtStreet.Name = "txtStreet"
        Me.Label4.Name = "Label4"
        Me.txtFlat.Name = "txtFlat"
        Me.Label3.Name = "Label3"
        Me.txtSalutation.Name = "txtSalutation"
        Me.Label2.Name = "Label2"
        Me.pnlKey.Name = "pnlKey"
        Me.PictureBox2.Name = "PictureBox2"
        Me.chkup.Name = "chkup"
        Me.lnkSubmit.Name = "lnkSubmit"
        Me.lnkCancel.Name = "lnkCancel"
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadPanel1.Name = "RadPanel1"
        Dim pnlBody As New System.Windows.Forms.Panel() With {.Dock = System.Windows.Forms.DockStyle.Fill, .AutoScroll = True}
        Me.Label5.SetBounds(10, 10, 240, 24)
        Me.Label5.Text = "Label5"
        Me.txtKey3.SetBounds(260, 10, 240, 24)
        Me.txtKey2.SetBounds(510, 10, 240, 24)
        Me.txtKey1.SetBounds(760, 10, 240, 24)
        Me.txtCountry.SetBounds(10, 40, 240, 24)
        Me.txtState.SetBounds(260, 40, 240, 24)
        Me.txtEMail.SetBounds(510, 40, 240, 24)
        Me.txtFax.SetBounds(760, 40, 240, 24)
        Me.txtBusPh.SetBounds(10, 70, 240, 24)
        Me.txtPinCode.SetBounds(260, 70, 240, 24)
        Me.txtCity.SetBounds(510, 70, 240, 24)
        Me.txtAddress2.SetBounds(760, 70, 240, 24)
        Me.txtAddress1.SetBounds(10, 100, 240, 24)
        Me.txtCompName.SetBounds(260, 100, 240, 24)
        Me.txtDesignation.SetBounds(510, 100, 240, 24)
        Me.txtLName.SetBounds(760, 100, 240, 24)
        Me.txtFName.SetBounds(10, 130, 240, 24)
        Me.Label1.SetBounds(260, 130, 240, 24)
        Me.Label1.Text = "Label1"
        Me.Line1.SetBounds(510, 130, 240, 24)
        Me.Line1.Text = "Line1"
        Me.Line2.SetBounds(760, 130, 240, 24)
        Me.Line2.Text = "Line2"
        Me.Label18.SetBounds(10, 160, 240, 24)
        Me.Label18.Text = "Label18"
        Me.Label12.SetBounds(260, 160, 240, 24)
        Me.Label12.Text = "Label12"
        Me.Label17.SetBounds(510, 160, 240, 24)
        Me.Label17.Text = "Label17"
        Me.Label16.SetBounds(760, 160, 240, 24)
        Me.Label16.Text = "Label16"
        Me.Label15.SetBounds(10, 190, 240, 24)
        Me.Label15.Text = "Label15"
        Me.Label14.SetBounds(260, 190, 240, 24)
        Me.Label14.Text = "Label14"
        Me.Label13.SetBounds(510, 190, 240, 24)
        Me.Label13.Text = "Label13"
        Me.Label11.SetBounds(760, 190, 240, 24)
        Me.Label11.Text = "Label11"
        Me.Label10.SetBounds(10, 220, 240, 24)
        Me.Label10.Text = "Label10"
        Me.Label9.SetBounds(260, 220, 240, 24)
        Me.Label9.Text = "Label9"
        Me.Label8.SetBounds(510, 220, 240, 24)
        Me.Label8.Text = "Label8"
        Me.lblFirstName.SetBounds(760, 220, 240, 24)
        Me.lblFirstName.Text = "First Name"
        Me.txtdob.SetBounds(10, 250, 240, 24)
        Me.Label25.SetBounds(260, 250, 240, 24)
        Me.Label25.Text = "Label25"
        Me.txtannivers.SetBounds(510, 250, 240, 24)
        Me.Label24.SetBounds(760, 250, 240, 24)
        Me.Label24.Text = "Label24"
        Me.txtmobph.SetBounds(10, 280, 240, 24)
        Me.Label23.SetBounds(260, 280, 240, 24)
        Me.Label23.Text = "Label23"
        Me.txtisd.SetBounds(510, 280, 240, 24)
        Me.Label22.SetBounds(760, 280, 240, 24)
        Me.Label22.Text = "Label22"
        Me.txtstd.SetBounds(10, 310, 240, 24)
        Me.Label21.SetBounds(260, 310, 240, 24)
        Me.Label21.Text = "Label21"
        Me.Label20.SetBounds(510, 310, 240, 24)
        Me.Label20.Text = "Label20"
        Me.txtStreet.SetBounds(760, 310, 240, 24)
        Me.Label4.SetBounds(10, 340, 240, 24)
        Me.Label4.Text = "Label4"
        Me.txtFlat.SetBounds(260, 340, 240, 24)
        Me.Label3.SetBounds(510, 340, 240, 24)
        Me.Label3.Text = "Label3"
        Me.txtSalutation.SetBounds(760, 340, 240, 24)
        Me.Label2.SetBounds(10, 370, 240, 24)
        Me.Label2.Text = "Label2"
        Me.chkup.SetBounds(260, 370, 240, 24)
        Me.chkup.Text = "up"
        Me.lnkSubmit.SetBounds(510, 370, 240, 24)
        Me.lnkSubmit.Text = "lnk Submit"
        Me.lnkCancel.SetBounds(760, 370, 240, 24)
        Me.lnkCancel.Text = "lnk Cancel"
        pnlBody.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.txtKey3, Me.txtKey2, Me.txtKey1, Me.txtCountry, Me.txtState, Me.txtEMail, Me.txtFax, Me.txtBusPh, Me.txtPinCode, Me.txtCity, Me.txtAddress2, Me.txtAddress1, Me.txtCompName, Me.txtDesignation, Me.txtLName, Me.txtFName, Me.Label1, Me.Line1, Me.Line2, Me.Label18, Me.Label12, Me.Label17, Me.Label16, Me.Label15, Me.Label14, Me.Label13, Me.Label11, Me.Label10, Me.Label9, Me.Label8, Me.lblFirstName, Me.txtdob, Me.Label25, Me.txtannivers, Me.Label24, Me.txtmobph, Me.Label23, Me.txtisd, Me.Label22, Me.txtstd, Me.Label21, Me.Label20, Me.txtStreet, Me.Label4, Me.txtFlat, Me.Label3, Me.txtSalutation, Me.Label2, Me.chkup, Me.lnkSubmit, Me.lnkCancel})
        Me._Frame2_0.SetBounds(10, 400, 0, 0)
        Me._Frame2_0.Visible = False
        pnlBody.Controls.Add(Me._Frame2_0)
        Me._Frame2_1.SetBounds(10, 400, 0, 0)
        Me._Frame2_1.Visible = False
        pnlBody.Controls.Add(Me._Frame2_1)
        Me.pnlKey.SetBounds(10, 400, 0, 0)
        Me.pnlKey.Visible = False
        pnlBody.Controls.Add(Me.pnlKey)
        Me.PictureBox2.SetBounds(10, 400, 0, 0)
        Me.PictureBox2.Visible = False
        pnlBody.Controls.Add(Me.PictureBox2)
        Me.RadPanel1.SetBounds(10, 400, 0, 0)
        Me.RadPanel1.Visible = False
        pnlBody.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(pnlBody)
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Text = "Cyle Van Frm User Registration"
        Me.Controls.Add(Me.RadTitleBar1)
        Me.ClientSize = New System.Drawing.Size(1030, 460)
        Me.Name = "CyleVan_FrmUserRegistration"
        Me.Text = "Cyle Van Frm User Registration"
        Me.ResumeLayout(False)
    End Sub


    Public WithEvents Label5 As Telerik.WinControls.UI.RadLabel
	Public WithEvents _Frame2_0 As Telerik.WinControls.UI.RadGroupBox
	''' <summary>
	''' The product key is entered as three separate parts, txtKey1 to txtKey3.
	''' </summary>
	Public WithEvents txtKey3 As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtKey2 As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtKey1 As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtCountry As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtState As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtEMail As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtFax As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtBusPh As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtPinCode As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtCity As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtAddress2 As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtAddress1 As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtCompName As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtDesignation As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtLName As Telerik.WinControls.UI.RadTextBox
	Public WithEvents txtFName As Telerik.WinControls.UI.RadTextBox
	Public WithEvents Label1 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Line1 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Line2 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label18 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label12 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label17 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label16 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label15 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label14 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label13 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label11 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label10 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label9 As Telerik.WinControls.UI.RadLabel
	Public WithEvents Label8 As Telerik.WinControls.UI.RadLabel
	Public WithEvents lblFirstName As Telerik.WinControls.UI.RadLabel
	Public WithEvents _Frame2_1 As Telerik.WinControls.UI.RadGroupBox
    Public WithEvents txtdob As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtannivers As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtmobph As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtisd As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtstd As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtStreet As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtFlat As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtSalutation As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label2 As Telerik.WinControls.UI.RadLabel

    ''' <summary>
    ''' Cancel path for the dialog. It runs on the lnkCancel link's Click, so the dialog needs no
    ''' Cancel button.
    ''' </summary>
    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lnkCancel.Click
        ' The caller reads this value from ShowDialog to tell a cancel from a submit. It is set
        ' before Close so that ShowDialog returns Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' The cancellation is also kept in a shared flag, so code that never sees this dialog's
        ' result can still find out. It is set before the form closes, so it is already true when
        ' ShowDialog returns.
        CryptoCls.cancelflag = True
        ' Closing a modal dialog ends its ShowDialog call with the result set above.
        Me.Close()
    End Sub

End Class
