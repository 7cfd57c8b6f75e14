' Sets up the TRACES account form when it loads. It fills the login boxes from a per-organisation
' XML file or the organisation record, fills the financial year list, then restores the request,
' form, quarter and browser choices saved in application settings. Load calls DefaultValues before
' applying the saved settings, so saved values override the first-item defaults. Two helpers write
' a string to a file through a Rijndael encrypting stream and read such a file back, saving its
' XML as nTrcDetails.Xml beside the executable. Option Compare Text makes string comparisons here
' ignore case, including the XML node names.
Option Compare Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports DataAccessLayer
Imports GenricClass
Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub makeCurveInForm2()

    End Sub

    Private Sub FrmTracesAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' None keeps the form open when the request button is clicked, so a modally shown dialog
        ' is not closed by it.
        BtnReq.DialogResult = System.Windows.Forms.DialogResult.None
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' Remembering and revealing the password are offered only when iUserClient is 1.
        If Not iUserClient = 1 Then
            ChkRemember.Enabled = False
            ChkShowPwd.Enabled = False
        End If
        makeCurveInForm2()
        DefaultValues()
        LoadValues()
        ' Saved choices are applied after DefaultValues, so they override its first-item defaults;
        ' an empty setting keeps the default.
        If My.Settings.TracesRequestFor <> "" Then
            CmbRequest.Text = My.Settings.TracesRequestFor
        End If
        If My.Settings.TracesFormNo <> "" Then
            CmbForm.Text = My.Settings.TracesFormNo
        End If
        If My.Settings.TracesQtr <> "" Then
            CmbQtr.Text = My.Settings.TracesQtr
        End If
        ' Called directly so anything derived from the quarter matches the restored value, even
        ' when setting Text raised no selection change.
        CmbQtr_SelectedIndexChanged(sender, Nothing)
        If My.Settings.RequestType <> "" Then
            If My.Settings.RequestType = "Edge" Then
                Me.radEdge.Checked = True
            ElseIf My.Settings.RequestType = "Chrome" Then
                Me.rdChrome.Checked = True
            End If
        Else
            ' With no saved browser, Chrome is chosen and stored; a saved value other than Edge or
            ' Chrome leaves both options as designed.
            My.Settings.RequestType = "Chrome"
            Me.rdChrome.Checked = True
        End If
    End Sub
    Private Sub LoadValues()

    End Sub
    Private Sub _MyEncryptor(ByVal S As String, ByVal sPath As String)
        Dim MyFile As New System.IO.FileStream(sPath, FileMode.Create)
        Dim MyCrypto As New System.Security.Cryptography.RijndaelManaged
        Dim MyEncryptor As System.Security.Cryptography.ICryptoTransform = _
                MyCrypto.CreateEncryptor
        Dim MyCs As CryptoStream = New CryptoStream(MyFile, MyEncryptor, System.Security.Cryptography.CryptoStreamMode.Write)
        ' Text is written as UTF-16, the same encoding _MyDecryptor reads it back with.
        Dim MySw As New System.IO.StreamWriter(MyCs, System.Text.Encoding.Unicode)
        MySw.Write(S)
        MySw.Flush()
        ' Closing the writer before the crypto stream and the file lets the final padded block
        ' reach the file.
        MySw.Close()
        MyCs.Close()
        MyFile.Close()
    End Sub
    Private Sub _MyDecryptor(ByVal sPath As String)
        Dim MyFile As New System.IO.FileStream(sPath, FileMode.Open)
        Dim MyCrypto As New System.Security.Cryptography.RijndaelManaged
        Dim MyDecryptor As System.Security.Cryptography.ICryptoTransform = _
                MyCrypto.CreateDecryptor()
        Dim MyCs As CryptoStream = New CryptoStream(MyFile, MyDecryptor, System.Security.Cryptography.CryptoStreamMode.Read)
        Dim SR As New System.IO.StreamReader(MyCs, System.Text.Encoding.Unicode)
        Dim sXml = SR.ReadToEnd
        SR.Close()
        MyCs.Close()
        MyFile.Close()
        Dim d As New XmlDocument
        ' Assigning InnerXml parses the decrypted text; text that is not XML throws before any
        ' file is touched.
        d.InnerXml = sXml
        ' Any earlier copy is deleted so that the save replaces it.
        If System.IO.File.Exists(Application.StartupPath & "\nTrcDetails.Xml") = True Then
            System.IO.File.Delete(Application.StartupPath & "\nTrcDetails.Xml")
        End If
        d.Save(Application.StartupPath & "\nTrcDetails.Xml")
    End Sub
    Private Sub DefaultValues()
        Dim doc As New XmlDocument
        ' Login values come from TrcDetails.Xml beside the executable; without that file the boxes
        ' are left as they are.
        If System.IO.File.Exists(Application.StartupPath & "\TrcDetails.Xml") = True Then
            doc.Load(Application.StartupPath & "\TrcDetails.Xml")
            Dim uIDStr As String = ""
            Dim PwdStr As String = ""
            Dim ParentNode As XmlElement = doc.DocumentElement
            Dim RemMe As Boolean = False
            Dim FndOrgID As Boolean = False
            ' Only the first OrgID element whose ID matches tOrgID is read, and Exit For stops the
            ' scan there; other child elements are skipped.
            For Each element As XmlNode In ParentNode.ChildNodes
                Dim cNodeName As String = element.LocalName.ToString
                If cNodeName = "OrgID" Then
                    If element.Attributes("ID").InnerText.ToString = tOrgID.ToString Then
                        FndOrgID = True
                        For Each chElement As XmlNode In element.ChildNodes
                            Dim chName As String = chElement.LocalName.ToString
                            Select Case chName
                                Case "uID"
                                    uIDStr = chElement.InnerText.ToString
                                Case "Pwd"
                                    PwdStr = chElement.InnerText.ToString
                                Case "RemMe"
                                    ' Only the exact text 1 turns remembering on.
                                    If chElement.InnerText.ToString = "1" Then
                                        RemMe = True
                                    Else
                                        RemMe = False
                                    End If
                            End Select
                        Next
                        Exit For
                    End If
                End If
            Next

            ' Empty values from the file are filled from the organisation record and shown at
            ' once, whether or not remembering is on.
            If uIDStr = "" Then
                uIDStr = ClsDLDataManager.DecryptStringCSI(ClsDLDataManager.GetScalarValue("SELECT TracesUserName FROM OrganizationMaster WHERE OrgID='" & tOrgID.ToString.Replace("'", "''") & "'"))
                txtUid.Text = uIDStr
            End If
            If PwdStr = "" Then
                PwdStr = ClsDLDataManager.DecryptStringCSI(ClsDLDataManager.GetScalarValue("SELECT TracesUserName FROM OrganizationMaster WHERE OrgID='" & tOrgID.ToString.Replace("'", "''") & "'"))
                txtPwd.Text = PwdStr
            End If
            ' File values overwrite the boxes only when the organisation was found and flagged to
            ' be remembered.
            If FndOrgID = True And RemMe = True Then
                txtUid.Text = uIDStr
                txtPwd.Text = PwdStr
                ChkRemember.Checked = True
            End If

        End If
        doc = Nothing

        'Finacial Year
        Dim FinArr() As String
        ' FinYearList is comma-separated; for example, A,B gives the items A and B, and the
        ' current year is then selected by its text.
        FinArr = Split(Me.FinYearList, ",")
        CmbFinYear.Items.Clear()
        For ii As Integer = 0 To FinArr.Length - 1
            CmbFinYear.Items.Add(FinArr(ii).ToString)
        Next
        CmbFinYear.Text = Me.iFinYear

        ' Each combo starts on its first item, so each must hold at least one entry.
        CmbRequest.SelectedIndex = 0
        CmbForm.SelectedIndex = 0
        CmbQtr.SelectedIndex = 0
    End Sub

    Private Sub ChkShowPwd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkShowPwd.ToggleStateChanged
        If Me.ChkShowPwd.Checked = True Then
            ' A null character shows the password plainly; an asterisk masks it again.
            txtPwd.PasswordChar = vbNullChar
        Else
            txtPwd.PasswordChar = "*"
        End If
    End Sub
End Class
