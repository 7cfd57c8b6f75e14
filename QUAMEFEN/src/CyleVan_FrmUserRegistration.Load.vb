' On load, this sets the form background, shows or hides the key entry controls according to
' flgRD1, then fills the form from the first row of UserRegistrationInfo. Each text field is shown
' upper-cased, and NULL columns are shown as empty text. The three key boxes take the
' hyphen-separated parts of CDKey, falling back to sTextFileKey1 to sTextFileKey3 for any blank
' part. The serial key is copied into sRKey. Any exception is swallowed, so the controls stay
' filled only up to the point of failure.
Option Compare Text
Imports System.Management
Imports QuameFen.GenerateSelectionQuary
Partial Friend Class CyleVan_FrmUserRegistration
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FrmUserRegistration_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strkey As String()
        ChangeBackGroundImage(Me)
        ' When flgRD1 is True the key boxes are disabled and pnlKey is hidden; otherwise they are
        ' enabled and shown.
        If flgRD1 = True Then
            txtKey1.Enabled = False
            txtKey2.Enabled = False
            txtKey3.Enabled = False
            pnlKey.Visible = False
        Else
            txtKey1.Enabled = True
            txtKey2.Enabled = True
            txtKey3.Enabled = True
            pnlKey.Visible = True
        End If
        Try


            Dim tblInform As DataTable = DataAccessLayer.ClsDLDataManager.getTable("SELECT CDKey,SerialKey,ActKey,EMail,Salutation,FName,LName,Designation,CompName,flat,street,landmark,area,City,State,PinCode,Country,STDCode,ISDCode,busphone,mobphone,Fax,aniversary,birth,produp FROM UserRegistrationInfo", True, False)
            ' With no rows nothing is filled, and sRKey keeps whatever value it already had.
            If tblInform.Rows.Count > 0 Then
                If IsDBNull(tblInform.Rows(0)("CDKey")) Then
                    ' A NULL CDKey splits into three one-space parts, so each of them is replaced
                    ' by its sTextFileKey fallback below.
                    strkey = Split(" - - ", "-")
                Else
                    ' The key is upper-cased and every "€" becomes "0" before splitting; for
                    ' example "ab€1-cd-ef" gives "AB01", "CD" and "EF". A key with fewer than two
                    ' hyphens leaves strkey with fewer than three parts, so strkey(1) or strkey(2)
                    ' throws and the catch skips the rest of the fill.
                    strkey = Split(Replace(UCase(tblInform.Rows(0)("CDKey")), "€", "0"), "-")
                End If
                ' A part counts as blank when it is empty after trimming.
                If Len(Trim(strkey(0))) < 1 Then strkey(0) = sTextFileKey1
                If Len(Trim(strkey(1))) < 1 Then strkey(1) = sTextFileKey2
                If Len(Trim(strkey(2))) < 1 Then strkey(2) = sTextFileKey3

                txtKey1.Text = Trim(strkey(0))
                txtKey2.Text = Trim(strkey(1))
                txtKey3.Text = Trim(strkey(2))
                ' Only the first row is used, even if the table returns several.
                txtSalutation.Text = IIf(IsDBNull(tblInform.Rows(0)("Salutation")), "", UCase(tblInform.Rows(0)("Salutation")))
                txtFName.Text = IIf(IsDBNull(tblInform.Rows(0)("FName")), "", UCase(tblInform.Rows(0)("FName")))
                txtLName.Text = IIf(IsDBNull(tblInform.Rows(0)("LName")), "", UCase(tblInform.Rows(0)("LName")))
                txtDesignation.Text = IIf(IsDBNull(tblInform.Rows(0)("Designation")), "", UCase(tblInform.Rows(0)("Designation")))
                txtCompName.Text = IIf(IsDBNull(tblInform.Rows(0)("CompName")), "", UCase(tblInform.Rows(0)("CompName")))
                txtFlat.Text = IIf(IsDBNull(tblInform.Rows(0)("flat")), "", UCase(tblInform.Rows(0)("flat")))
                txtStreet.Text = IIf(IsDBNull(tblInform.Rows(0)("street")), "", UCase(tblInform.Rows(0)("street")))
                txtAddress1.Text = IIf(IsDBNull(tblInform.Rows(0)("landmark")), "", UCase(tblInform.Rows(0)("landmark")))
                txtAddress2.Text = IIf(IsDBNull(tblInform.Rows(0)("area")), "", UCase(tblInform.Rows(0)("area")))
                txtCity.Text = IIf(IsDBNull(tblInform.Rows(0)("City")), "", UCase(tblInform.Rows(0)("City")))
                txtPinCode.Text = IIf(IsDBNull(tblInform.Rows(0)("PinCode")), "", UCase(tblInform.Rows(0)("PinCode")))
                txtState.Text = IIf(IsDBNull(tblInform.Rows(0)("State")), "", UCase(tblInform.Rows(0)("State")))
                txtCountry.Text = IIf(IsDBNull(tblInform.Rows(0)("Country")), "", UCase(tblInform.Rows(0)("Country")))
                txtstd.Text = IIf(IsDBNull(tblInform.Rows(0)("stdcode")), "", UCase(tblInform.Rows(0)("stdcode")))
                txtisd.Text = IIf(IsDBNull(tblInform.Rows(0)("isdcode")), "", UCase(tblInform.Rows(0)("isdcode")))
                txtBusPh.Text = IIf(IsDBNull(tblInform.Rows(0)("Busphone")), "", UCase(tblInform.Rows(0)("Busphone")))
                txtmobph.Text = IIf(IsDBNull(tblInform.Rows(0)("mobphone")), "", UCase(tblInform.Rows(0)("mobphone")))
                txtFax.Text = IIf(IsDBNull(tblInform.Rows(0)("Fax")), "", UCase(tblInform.Rows(0)("Fax")))
                txtEMail.Text = IIf(IsDBNull(tblInform.Rows(0)("EMail")), "", UCase(tblInform.Rows(0)("EMail")))
                ' Dates are reformatted as dd/MM/yyyy only when present; otherwise these boxes
                ' keep their previous text.
                If Not IsDBNull(tblInform.Rows(0)("aniversary")) Then
                    txtannivers.Text = UCase(Format(DateValue(tblInform.Rows(0)("aniversary")), "dd/MM/yyyy"))
                End If
                If Not IsDBNull(tblInform.Rows(0)("birth")) Then
                    txtdob.Text = UCase(Format(DateValue(tblInform.Rows(0)("birth")), "dd/MM/yyyy"))
                End If
                chkup.Checked = tblInform.Rows(0)("produp")
                ' sRKey is set only on this path, after all the controls above have been filled.
                sRKey = IIf(IsDBNull(tblInform.Rows(0)("SERIALKEY")), "", UCase(tblInform.Rows(0)("SERIALKEY")))
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
