' Shows the registered user's details when the form loads. Load reads the first row of
' UserRegistrationInfo through ClsDLDataManager.getTable, fills the three key boxes from its
' CDKey, and takes blank key segments from CyleVan_LanbeDor_KeyRegistration. Most name, address
' and date fields come from UserInformation.xml through GetInfoNodeOtherInfoXML, while phone and
' e-mail come from the row. The constructor turns on composited painting, and the cancel link
' closes the form.
Option Compare Text
Imports DataAccessLayer
Public Class FrmUserInfoDetails
    ''' <summary>
    ''' Built once per instance from the startup folder, and used by every XML lookup in Load.
    ''' </summary>
    Dim strUserInformationPath As String = Application.StartupPath & "\XML\UserInformation.xml"
    Private Sub FrmUserInfoDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ChangeBackGroundImage(Me)
            ' Only row 0 is read; some columns, such as aniversary and birth, only decide whether
            ' the matching XML value is loaded.
            Dim strQuery As String = "SELECT CDKey,SerialKey,ActKey,EMail,Salutation,FName,LName,Designation,CompName,flat,street,landmark,area,City,State,PinCode,Country,STDCode,ISDCode,busphone,mobphone,Fax,aniversary,birth,produp FROM UserRegistrationInfo"
            Dim dt As DataTable = ClsDLDataManager.getTable(strQuery, True, False)
            Dim sCDKeyCode() As String
            If dt.Rows.Count > 0 Then

                ' For "--" the panel is hidden and sCDKeyCode stays Nothing, so the first index
                ' below throws into the inner Catch and the key boxes keep their designer text.
                If Not IsDBNull(dt.Rows(0)("CDKey")) Then
                    If dt.Rows(0)("CDKey").ToString = "--" Then
                        pnlKey.Visible = False
                    Else
                        ' Uppercases, swaps one character for "0" and splits on "-", so "ab-cd-ef"
                        ' becomes "AB", "CD", "EF"; with fewer than three segments, indexing
                        ' throws into the inner Catch before any box is set.
                        sCDKeyCode = Split((Replace(UCase(dt.Rows(0)("CDKey")), "�", "0")), "-")
                    End If
                Else
                    ' A null key splits into three blank segments, so each one falls back to the
                    ' key held in CyleVan_LanbeDor_KeyRegistration.
                    sCDKeyCode = Split((" - - "), "-")
                End If
                ' The inner Try keeps a key failure from skipping the personal fields that follow.
                Try
                    If Len(Trim(sCDKeyCode(0))) < 1 Then
                        sCDKeyCode(0) = CyleVan_LanbeDor_KeyRegistration.sTextFileKey1
                    End If
                    If Len(Trim(sCDKeyCode(1))) < 1 Then
                        sCDKeyCode(1) = CyleVan_LanbeDor_KeyRegistration.sTextFileKey2
                    End If
                    If Len(Trim(sCDKeyCode(2))) < 1 Then
                        sCDKeyCode(2) = CyleVan_LanbeDor_KeyRegistration.sTextFileKey3
                    End If
                    txtKey1.Text = Trim(sCDKeyCode(0))
                    txtKey2.Text = Trim(sCDKeyCode(1))
                    txtKey3.Text = Trim(sCDKeyCode(2))
                Catch ex As Exception
                End Try
                ' These values come from the XML file under the UserRegistrationInfo node, not
                ' from the selected columns.
                txtSalutation.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "Salutation")
                txtFName.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "FName")
                txtLName.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "LName")
                txtDesignation.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "Designation")
                txtCompName.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "Business")
                txtFlat.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "FlatDoor")
                txtStreet.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "Street")
                txtAddress1.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "Landmark")
                txtAddress2.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "AreaLocality")
                txtCity.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "City")
                txtPinCode.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "PinCode")
                txtState.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "State")
                txtCountry.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "Country")
                txtstd.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "STD")
                txtisd.Text = GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "ISD")
                txtBusPh.Text = IIf(IsDBNull(dt.Rows(0)("busphone")), "", dt.Rows(0)("busphone").ToString)
                txtmobph.Text = IIf(IsDBNull(dt.Rows(0)("mobphone")), "", UCase(dt.Rows(0)("mobphone")))
                ' Fax is always cleared, although the query selects it.
                txtFax.Text = ""
                txtEMail.Text = IIf(IsDBNull(dt.Rows(0)("EMail")), "", dt.Rows(0)("EMail").ToString)
                ' The column only gates the lookup; the XML text has double quotes stripped before
                ' CDate. A bad date jumps to the outer Catch, which leaves all later fields unset.
                If Not IsDBNull(dt.Rows(0)("aniversary")) Then
                    txtannivers.Text = CDate(GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "Anniversary").ToString.Replace("""", ""))

                End If
                If Not IsDBNull(dt.Rows(0)("birth")) Then
                    txtdob.Text = CDate(GetInfoNodeOtherInfoXML(Me.strUserInformationPath, "//UserRegistrationInfo", "BirthDate").ToString.Replace("""", ""))
                End If

            End If
        Catch ex As Exception

        End Try


    End Sub


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Setting WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered;
        ' reading Me.Handle creates the window handle here if needed.
        Dim i As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        i = i Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, i)

    End Sub

    ''' <summary>
    ''' Closes without saving anything.
    ''' </summary>
    Private Sub lnkCancel_Click(sender As Object, e As EventArgs) Handles lnkCancel.Click
        Me.Close()
    End Sub
End Class
