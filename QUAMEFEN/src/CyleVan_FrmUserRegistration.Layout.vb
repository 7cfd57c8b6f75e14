' Builds the registration dialog's controls in code. Each declared control is created and named,
' then placed by explicit bounds inside a scrolling body panel that fills the form. The heading
' sits in _Frame2_0, the three key boxes and their dash separators in pnlKey, and the captioned
' fields, the update checkbox and the Submit and Cancel links in _Frame2_1. The body panel is
' added before the title bar; docking runs from the last-added control, so the title bar takes the
' top strip first and the body fills what remains below it. The cancel link closes the dialog with
' a Cancel result.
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
        ' Laid out as the user information form (FrmUserInfoDetails) lays out the same fields: the
        ' heading, the CD key in three parts left to right, then each field beside its caption.
        Me._Frame2_0.SetBounds(3, 4, 682, 38)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.AutoSize = False
        Me.Label5.Text = "User Registration"
        Me._Frame2_0.Controls.Add(Me.Label5)
        Me.pnlKey.SetBounds(37, 48, 420, 28)
        Me.Label1.SetBounds(3, 5, 90, 20)
        Me.Label1.Text = "CD Key No."
        Me.txtKey1.SetBounds(100, 3, 80, 22)
        Me.Line1.SetBounds(184, 5, 10, 20)
        Me.Line1.Text = "-"
        Me.txtKey2.SetBounds(198, 3, 80, 22)
        Me.Line2.SetBounds(282, 5, 10, 20)
        Me.Line2.Text = "-"
        Me.txtKey3.SetBounds(296, 3, 80, 22)
        Me.pnlKey.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtKey1, Me.Line1, Me.txtKey2, Me.Line2, Me.txtKey3})
        Me._Frame2_1.SetBounds(37, 82, 614, 370)
        Dim row As Action(Of System.Windows.Forms.Control, String, System.Windows.Forms.Control, Integer, Integer) =
            Sub(caption As System.Windows.Forms.Control, text As String, box As System.Windows.Forms.Control, left As Integer, top As Integer)
                caption.SetBounds(left, top + 2, 88, 20)
                caption.Text = text
                box.SetBounds(left + 91, top, 192, 22)
                Me._Frame2_1.Controls.AddRange(New System.Windows.Forms.Control() {caption, box})
            End Sub
        row(Me.Label12, "Email", Me.txtEMail, 10, 26)
        row(Me.Label2, "Salutation", Me.txtSalutation, 310, 26)
        row(Me.lblFirstName, "First Name", Me.txtFName, 10, 52)
        row(Me.Label8, "Last Name", Me.txtLName, 310, 52)
        row(Me.Label9, "Designation", Me.txtDesignation, 10, 78)
        row(Me.Label10, "Company name", Me.txtCompName, 310, 78)
        row(Me.Label3, "Flat/Door No.", Me.txtFlat, 10, 104)
        row(Me.Label4, "Street/Road No.", Me.txtStreet, 310, 104)
        row(Me.Label11, "Landmarks", Me.txtAddress1, 10, 130)
        row(Me.Label20, "Area/Locality", Me.txtAddress2, 310, 130)
        row(Me.Label13, "City", Me.txtCity, 10, 156)
        row(Me.Label15, "State", Me.txtState, 310, 156)
        row(Me.Label18, "Country", Me.txtCountry, 10, 182)
        row(Me.Label14, "Pin code", Me.txtPinCode, 310, 182)
        row(Me.Label21, "STD code", Me.txtstd, 10, 208)
        row(Me.Label22, "ISD code", Me.txtisd, 310, 208)
        row(Me.Label16, "Business Phone", Me.txtBusPh, 10, 234)
        row(Me.Label23, "Mobile Phone", Me.txtmobph, 310, 234)
        row(Me.Label17, "Fax (Optional)", Me.txtFax, 10, 260)
        row(Me.Label24, "Anniversary", Me.txtannivers, 310, 260)
        row(Me.Label25, "Birth Date", Me.txtdob, 10, 286)
        Me.chkup.SetBounds(10, 337, 220, 20)
        Me.chkup.Text = "Product updates from Valrelix"
        Me.lnkSubmit.SetBounds(440, 337, 79, 23)
        Me.lnkSubmit.Text = "Submit"
        Me.lnkCancel.SetBounds(526, 337, 79, 23)
        Me.lnkCancel.Text = "Cancel"
        Me._Frame2_1.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkup, Me.lnkSubmit, Me.lnkCancel})
        pnlBody.Controls.AddRange(New System.Windows.Forms.Control() {Me._Frame2_0, Me.pnlKey, Me._Frame2_1})
        Me.PictureBox2.SetBounds(10, 460, 0, 0)
        Me.PictureBox2.Visible = False
        pnlBody.Controls.Add(Me.PictureBox2)
        Me.RadPanel1.SetBounds(10, 460, 0, 0)
        Me.RadPanel1.Visible = False
        pnlBody.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(pnlBody)
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Text = "User Registration"
        Me.Controls.Add(Me.RadTitleBar1)
        Me.ClientSize = New System.Drawing.Size(688, 490)
        Me.Name = "CyleVan_FrmUserRegistration"
        Me.Text = "User Registration"
        Me.ResumeLayout(False)
    End Sub


    ''' <summary>
    ''' The heading text, docked to fill _Frame2_0.
    ''' </summary>
    Public WithEvents Label5 As Telerik.WinControls.UI.RadLabel
	Public WithEvents _Frame2_0 As Telerik.WinControls.UI.RadGroupBox
	''' <summary>
	''' The product key is entered as three separate parts, txtKey1 to txtKey3.
	''' </summary>
	Public WithEvents txtKey3 As Telerik.WinControls.UI.RadTextBox
	''' <summary>
	''' The middle part of the key; the parts sit left to right as txtKey1, txtKey2 and txtKey3, at
	''' x 100, 198 and 296 in pnlKey.
	''' </summary>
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
	''' <summary>
	''' Line1 and Line2 are captions that show only a dash between the key parts.
	''' </summary>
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
	''' <summary>
	''' Each field row here comes from the row helper: the caption goes at (left, top + 2) and is 88
	''' wide, and the box goes 91 to the right and is 192 wide. For the right column, left 310 puts
	''' the box's end at 310 + 91 + 192 = 593, inside this group box's 614 width. Rows step by 26,
	''' starting at top 26.
	''' </summary>
	Public WithEvents _Frame2_1 As Telerik.WinControls.UI.RadGroupBox
    ''' <summary>
    ''' Birth Date is the last row, at top 286, and has no right-hand partner.
    ''' </summary>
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
