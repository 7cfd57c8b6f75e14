Partial Class CyleVan_FrmUserRegistration
	Inherits Telerik.WinControls.UI.RadForm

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
