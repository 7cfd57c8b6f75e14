' Handles a sign-in form and the XML that fills a user registration form. The continue handler
' acts only while the sign-in option is checked and otherwise closes the form. When a connection
' is available, it runs VarifyEMailID and a blank-password check, and each failure shows a message
' and returns focus to the failing box. The forgot-password link also checks the connection first.
' FillUserInformationFromNet copies XML fields into the registration form one by one, using
' GetNodeValue for each. Text comparison mode makes string comparisons in this file
' case-insensitive.
Option Compare Text


Public Class frmexistinguserlogin

    Public Function VarifyEMailID(ByVal Value As String, Optional ByVal MaxLength As Integer = 255, Optional ByVal IsRequired As Boolean = True) As Boolean
        Dim EMailPosition As Integer
        ' An empty or null value passes only when the field is optional, and it shows no message.
        If Value Is Nothing OrElse Value.Length = 0 Then Return Not IsRequired
        ' An over-long value is rejected without a message.
        If Value.Length > MaxLength Then Return False
        If Not System.Text.RegularExpressions.Regex.IsMatch(Value, "^[-A-Za-z0-9_@.]+$") Then
            ShowMessage(" Invalid character in the E-Mail ID. Only(A-Z,a-z,_,0-9,@,.)is valid. ", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If
        ' ONLY 1 @ and . after @
        EMailPosition = Value.IndexOf("@"c)
        If EMailPosition <= 0 Or EMailPosition >= Value.Length - 3 Then
            ShowMessage("Enter valid E-Mail ID", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If
        ' Searching again from just past the first @ catches a second @ anywhere later in the
        ' value.
        If Value.IndexOf("@"c, EMailPosition + 1) >= 0 Then
            ShowMessage("Enter valid E-Mail ID", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If
        Dim DotPosition As Integer
        DotPosition = Value.LastIndexOf("."c)
        If DotPosition < 0 Or DotPosition <= EMailPosition + 1 Then
            ShowMessage("Enter valid E-Mail ID", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Only the first node the XPath matches in document order counts, and only its first child's
    ''' InnerText is returned.
    ''' </summary>
    Private Function GetNodeValue(ByRef doc As Xml.XmlDocument, ByVal xpath As String) As String
        ' If no node matches the XPath this returns an empty string, the same as a node
        ' with no child, so FillUserInformationFromNet goes on to the later fields.
        If Not doc.SelectSingleNode(xpath) Is Nothing AndAlso Not doc.SelectSingleNode(xpath).FirstChild Is Nothing Then
            Return doc.SelectSingleNode(xpath).FirstChild.InnerText
        Else
            Return ""
        End If


    End Function

    Private Sub FillUserInformationFromNet(ByRef xmlEment As Xml.XmlElement)
        Try

            ' The element's inner XML is loaded as a new document. If it does not have a single
            ' root, LoadXml throws, and the empty Catch leaves every field unchanged.
            Dim usrDoc As Xml.XmlDocument = New Xml.XmlDocument()
            usrDoc.LoadXml(xmlEment.InnerXml)
            With CyleVan_FrmUserRegistration
                .txtSalutation.Text = GetNodeValue(usrDoc, "//Salutation")
                .txtFName.Text = GetNodeValue(usrDoc, "//FName")
                .txtLName.Text = GetNodeValue(usrDoc, "//LName")
                .txtDesignation.Text = GetNodeValue(usrDoc, "//Designation")
                .txtCompName.Text = GetNodeValue(usrDoc, "//CompanyName")

                .txtFlat.Text = GetNodeValue(usrDoc, "//FlatDoorNo")
                .txtStreet.Text = GetNodeValue(usrDoc, "//StreetRoadNo")
                .txtAddress1.Text = GetNodeValue(usrDoc, "//Landmark")
                .txtAddress2.Text = GetNodeValue(usrDoc, "//AreaLocality")
                .txtCity.Text = GetNodeValue(usrDoc, "//City")
                .txtPinCode.Text = GetNodeValue(usrDoc, "//PinCode")
                .txtState.Text = GetNodeValue(usrDoc, "//State")
                .txtCountry.Text = GetNodeValue(usrDoc, "//Country")
                .txtBusPh.Text = GetNodeValue(usrDoc, "//PhoneNo")
                .txtmobph.Text = GetNodeValue(usrDoc, "//MobileNo")
                .txtFax.Text = GetNodeValue(usrDoc, "//FaxNo")
                .txtEMail.Text = GetNodeValue(usrDoc, "//EmailID")
                .txtannivers.Text = GetNodeValue(usrDoc, "//AnniversaryDate")
                .txtdob.Text = GetNodeValue(usrDoc, "//DOB")
                ' An empty or non-boolean value makes CBool throw here. The Catch swallows the
                ' error, so the text fields above keep their values and the check box does not.
                .chkup.Checked = CBool(GetNodeValue(usrDoc, "//IsSubscribe"))

            End With

        Catch ex As Exception


        End Try

    End Sub


    Private Sub lnkForgot_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkForgot.LinkClicked
        If IsConnectionAvailable() Then
            System.Diagnostics.Process.Start("https://www.valrelix.com/forgetpassword.aspx")
        Else
            LblWrong.Text = "No internet connection. Please check."
            LblWrong.Visible = True
            ' Refresh repaints the label at once instead of waiting for the next paint cycle.
            LblWrong.Refresh()
        End If
    End Sub

    Private Sub lnkContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkContinue.Click
        If optsign.IsChecked = True Then
            'validate login
            If IsConnectionAvailable() = True Then
                ' When VarifyEMailID fails, it may have shown its own message already, and this
                ' second message follows it.
                If VarifyEMailID(Trim(txtemail.Text), 255, True) = False Then
                    ShowMessage("Invalid EMailID", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    txtemail.Select()
                    Exit Sub
                End If
                If txtpass.Text.Trim = "" Then
                    ShowMessage("Blank password. Please check password.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    txtpass.Select()
                    Exit Sub
                End If
                ' The wait cursor is set only after both the email and password checks pass.
                Me.Cursor = Cursors.WaitCursor
            Else
                LblWrong.Text = "No internet connection. Please check."
                LblWrong.Visible = True
                LblWrong.Refresh()
                Exit Sub
            End If
        Else
            ' When the sign-in option is unchecked, continuing just closes the form.
            Me.Close()
        End If
    End Sub
   
    Private Sub frmexistinguserlogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The shared background image is applied first, and then the title bar shows the
        ' application name.
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        RadTitleBar1.Text = ApplicationName
    End Sub

    
    Private Sub lnkContinue_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkContinue.LinkClicked

    End Sub


End Class
