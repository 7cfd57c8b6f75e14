' Runs an online activation exchange as soon as the form loads. It builds a query-string URL from
' the registration fields held in CyleVan_LanbeDor_KeyRegistration, either to submit a user
' profile or to request an activation code using the CD key and machine values. The reply is read
' synchronously, cut after its first "@", and dispatched on its first letter. For a returned code,
' the form strips a prefix and stores the result in sActKey. DecryptActcode then normalises it,
' sometimes writing data.bin, and the result is handed to Crypto. Option Compare Text makes the
' plain "=" tests on lnkSubmit.Text case-insensitive.
Option Compare Text

Public Class CyleVan_FrmInetConnection
    Dim iCntr As Short
    ''' <summary>
    ''' Closes only this form; the application keeps running, unlike Cmdok.
    ''' </summary>
    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        Me.Close()


    End Sub

    ''' <summary>
    ''' End stops the whole application immediately, not just this form.
    ''' </summary>
    Private Sub Cmdok_Click(sender As Object, e As EventArgs) Handles Cmdok.Click
        End
    End Sub
    ''' <summary>
    ''' All work, including the blocking web request, runs on the UI thread during Load. Depending
    ''' on the outcome, the application ends, the form closes, or the form stays open after a
    ''' message.
    ''' </summary>
    Private Sub CyleVan_FrmInetConnection_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim sResponse As String = ""
        Dim sMsg As String = ""
        Dim sURL As String = ""
        ' The wait cursor is reset only after a response has been read; the error paths close the
        ' form or end the application instead.
        Me.Cursor = Cursors.WaitCursor

        iCntr = 0

        Txtmsg.Text = ""
        Txtmsg.Text = "Connecting to valrelix.com ......"

        Txtmsg.Text = Txtmsg.Text & vbCrLf & "Connected to valrelix.com"

        Txtmsg.Text = Txtmsg.Text & vbCrLf & ""
        Txtmsg.Refresh()

        Txtmsg.Text = Txtmsg.Text & vbCrLf & "Receiving Activation code ....."
        Txtmsg.Refresh()

        ' The link text chooses the mode: "Submit" means profile submission, and any other text
        ' means a CD key activation request. The same test is repeated in both error paths and in
        ' Case Else, so all of them must agree.
        If CyleVan_FrmUserRegistration.lnkSubmit.Text = "Submit" Then
            With CyleVan_FrmUserRegistration
                sURL = "https://www.valrelix.com/cdkeyonline/submitcduserinfo.aspx?cdinfo="
                sURL = sURL & "&FName=" & Replace(CyleVan_LanbeDor_KeyRegistration.uSfNAME, "'", "''") & "&LName=" & Replace(CyleVan_LanbeDor_KeyRegistration.USLASTNAME, "'", "''")
                sURL = sURL & "&desg=" & Replace(CyleVan_LanbeDor_KeyRegistration.USDESIGNATION, "'", "''") & "&email=" & Replace(CyleVan_LanbeDor_KeyRegistration.USEMAIL, "'", "''")
                sURL = sURL & "&add1=" & Replace(CyleVan_LanbeDor_KeyRegistration.USADDRESS1, "'", "''") & "&add2=" & Replace(CyleVan_LanbeDor_KeyRegistration.USADDRESS2, "'", "''")
                sURL = sURL & "&city=" & Replace(CyleVan_LanbeDor_KeyRegistration.USCITY, "'", "''") & "&pin=" & Replace(CyleVan_LanbeDor_KeyRegistration.USPINCODE, "'", "''")
                sURL = sURL & "&state=" & Replace(CyleVan_LanbeDor_KeyRegistration.USSTATE, "'", "''") & "&country=" & Replace(CyleVan_LanbeDor_KeyRegistration.USCOUNTRY, "'", "''")
                sURL = sURL & "&conNo=" & Replace(CyleVan_LanbeDor_KeyRegistration.USTELEPHONE, "'", "''") & "&fax=" & Replace(CyleVan_LanbeDor_KeyRegistration.USFAX, "'", "''")
                sURL = sURL & "&Company=" & Replace(CyleVan_LanbeDor_KeyRegistration.USCOMPANYNAME, "'", "''") & "&CDName=Demo_eTDS_2020"
            End With
        Else
            ' sCDKey keeps the three key boxes joined by hyphens, for example "AB12-CD34-EF56".
            ' The URL sends the same parts separately as cdkey1 to cdkey3.
            CyleVan_LanbeDor_KeyRegistration.sCDKey = CyleVan_FrmKeyRegistration_A1.txtKey1.Text & "-" & CyleVan_FrmKeyRegistration_A1.txtKey2.Text & "-" & CyleVan_FrmKeyRegistration_A1.txtKey3.Text
            With frmUserRegistration
                With frmUserRegistration
                    sURL = "https://www.valrelix.com/testCDKeyactivation/getcdkeynew.aspx?"
                    sURL = sURL & "cdkey1=" & CyleVan_FrmKeyRegistration_A1.txtKey1.Text & "&cdkey2=" & CyleVan_FrmKeyRegistration_A1.txtKey2.Text & "&cdkey3=" & CyleVan_FrmKeyRegistration_A1.txtKey3.Text
                    sURL = sURL & "&srkey1=" & CyleVan_LanbeDor_KeyRegistration.sRKey
                    sURL = sURL & "&fname=" & Replace(CyleVan_LanbeDor_KeyRegistration.uSfNAME, "'", "''") & " &lname=" & Replace(CyleVan_LanbeDor_KeyRegistration.USLASTNAME, "'", "''") & "&desig=" & Replace(CyleVan_LanbeDor_KeyRegistration.USDESIGNATION, "'", "''") & "&add1=" & Replace(CyleVan_LanbeDor_KeyRegistration.USADDRESS1, "'", "''") & "&compname=" & Replace(CyleVan_LanbeDor_KeyRegistration.USCOMPANYNAME, "'", "''") & "&add2=" & Replace(CyleVan_LanbeDor_KeyRegistration.USADDRESS2, "'", "''")
                    sURL = sURL & "&city=" & Replace(CyleVan_LanbeDor_KeyRegistration.USCITY, "'", "''") & "&pincode=" & Replace(CyleVan_LanbeDor_KeyRegistration.USPINCODE, "'", "''") & "&state=" & Replace(CyleVan_LanbeDor_KeyRegistration.USSTATE, "'", "''") & "&country=" & Replace(CyleVan_LanbeDor_KeyRegistration.USCOUNTRY, "'", "''")
                    sURL = sURL & "&phone=" & Replace(CyleVan_LanbeDor_KeyRegistration.USTELEPHONE, "'", "''") & "&fax=" & Replace(CyleVan_LanbeDor_KeyRegistration.USFAX, "'", "''") & "&email=" & Replace(CyleVan_LanbeDor_KeyRegistration.USEMAIL, "'", "''") & "&hid3=" & Replace(getvolumemeserial_id, "'", "''")
                    sURL = sURL & "&machinename=" & Replace(getmachinname, "'", "''") & "&hid4=" & Replace(getmotherboard_id, "'", "''") & "&hid5=" & Replace(getprocessor_id, "'", "''")
                End With
            End With
        End If

        Try

            ' WebRequest.Create returns a WebRequest that is narrowed to HttpWebRequest here.
            ' GetResponse throws a WebException for failing status codes, which lands in the
            ' Catch.
            Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(sURL)
            Dim response As System.Net.HttpWebResponse = request.GetResponse()
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(response.GetResponseStream())
            Dim content As String = sr.ReadToEnd()
            sr.Close()
            sResponse = content

            Me.Cursor = Cursors.Default


            ' Only the text after the first "@" matters. For example,
            ' "ok@O:ABCD-11-22-33-44-55-66$x" gives sMsg "O:ABCD-11-22-33-44-55-66$x". A reply
            ' with no "@" ends the application, whereas an exception only closes the form.
            If InStr(1, sResponse, "@", vbTextCompare) > 0 Then
                sMsg = Mid(sResponse, InStr(1, sResponse, "@", vbTextCompare) + 1)
            Else
                If CyleVan_FrmUserRegistration.lnkSubmit.Text = "Submit" Then
                    ShowMessage("Error in Connection. User Information has not sent to Valrelix", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    CyleVan_FrmUserRegistration.internetNOtWorking()
                    End
                Else
                    ShowMessage("Error in Getting Activation Code." & vbCrLf & "Please try alternate method..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    End
                End If

            End If

        Catch ex As Exception
            If CyleVan_FrmUserRegistration.lnkSubmit.Text = "Submit" Then
                ShowMessage("Error in Connection. User Information has not sent to Valrelix", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                CyleVan_FrmUserRegistration.internetNOtWorking()
                Me.Close()
                Exit Sub
            Else

                ShowMessage("Error in Getting Activation Code." & vbCrLf & "Please try alternate method..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Me.Close()
                Exit Sub
            End If

        End Try

        ' Dispatches on the upper-cased first character of sMsg. An empty sMsg yields "" and falls
        ' into Case Else.
        Select Case UCase(Mid(sMsg, 1, 1))
            Case "O"
                ' Drops the code letter and the separator after it, then keeps only the text
                ' before the first "$", so the reply must contain a "$". Continuing the example,
                ' this gives "ABCD-11-22-33-44-55-66".
                CyleVan_LanbeDor_KeyRegistration.sActKey = Trim(Mid(sMsg, 3))
                CyleVan_LanbeDor_KeyRegistration.sActKey = Mid(CyleVan_LanbeDor_KeyRegistration.sActKey, 1, InStr(1, CyleVan_LanbeDor_KeyRegistration.sActKey, "$") - 1)
                Dim sSubKey1 As String
                Dim sStr As String
                ' Substring(5) removes a four-character prefix plus its separator, leaving
                ' "11-22-33-44-55-66" in the example.
                sSubKey1 = Mid(CyleVan_LanbeDor_KeyRegistration.sActKey, 1, 4)
                sStr = CyleVan_LanbeDor_KeyRegistration.sActKey.Substring(5)
                CyleVan_LanbeDor_KeyRegistration.sActKey = sStr

                Dim sActCode As String = Space(64)
                Dim iCR As Short

                sActCode = CyleVan_LanbeDor_KeyRegistration.sActKey

                iCR = Crypto.SetActivationCode(sActCode)
                ' DecryptActcode reads CyleVan_LanbeDor_KeyRegistration.sActKey, so the stripped code
                ' must be stored there before this call.
                CyleVan_LanbeDor_KeyRegistration.sActKey = DecryptActcode()

                sActCode = CyleVan_LanbeDor_KeyRegistration.sActKey


                ' The converted code is set again, and only a result of 1 moves on to
                ' CheckActivationCode. If that check returns 0, the code is replaced with
                ' "0-0-0-0-0-0" and a failure message is shown, leaving the form open. Otherwise
                ' the application ends, so the user must restart.
                If Crypto.SetActivationCode(sActCode) = 1 Then
                    If Crypto.CheckActivationCode(NoExpirationValue) = 0 Then
                        sActCode = "0-0-0-0-0-0"
                        iCR = Crypto.SetActivationCode(sActCode)

                        ShowMessage("Activation not completed. Please try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        ShowMessage("The Activation code has been entered." & vbLf & "Please restart the application to check if the activation code has been properly updated in the system." & vbLf & "If the application does not start properly please contact Valrelix service center.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        End
                    End If

                Else
                    ShowMessage("Invalid activation code. Please check the entered activation code and try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                End If

            ' Cases N, I, L and E each show a message and then end the application.
            Case "N"
                ShowMessage("You have already taken activation code once." & vbCrLf & "Please contact Valrelix for another activation Code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Txtmsg.Text = Txtmsg.Text & vbCrLf & "You have already taken activation code twice." & vbCrLf & "Please contact Valrelix for another activation Code"
                Txtmsg.Refresh()
                End
            Case "I"
                ShowMessage("Invalid CDKey", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Txtmsg.Text = Txtmsg.Text & vbCrLf & "Invalid CDKey"
                End
            Case "L"
                ShowMessage("CD has been locked by Valrelix Admin." & vbCrLf & "Please contact Valrelix for further information", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Txtmsg.Refresh()
                End
            Case "E"
                ShowMessage("CD Key Expired." & vbCrLf & "Please contact Valrelix for further information", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Txtmsg.Refresh()
                End
            Case Else
                ' In submit mode, an unrecognised first letter is treated as success and ends the
                ' application. In activation mode, the raw server text is shown and the form stays
                ' open.
                If CyleVan_FrmUserRegistration.lnkSubmit.Text = "Submit" Then
                    ShowMessage("User Profile Information is Saved. Please click on the icon to use the CD.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                    End
                Else
                    ShowMessage(sMsg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End If
        End Select

    End Sub

    Public Sub New()
        InitializeComponent()

        ' Reading Me.Handle creates the window handle inside the constructor. OR-ing
        ' WS_EX_COMPOSITED into the extended style makes Windows paint the form and its children
        ' double-buffered, which reduces flicker.
        Dim attr As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        attr = attr Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, attr)

        ' The package is loaded from the executable's folder before ApplicationThemeName refers to
        ' the theme it contains.
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath + "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")

    End Sub

    ''' <summary>
    ''' Reads the stripped code from sActKey and returns its normalised form. Only iUserClient 1 is
    ''' handled; any other value returns "".
    ''' </summary>
    Public Function DecryptActcode() As String
        Dim sActKey As String
        Dim sUserString As String
        Dim i As Integer
        Dim j As Integer
        Dim sAns As String

        sActKey = CyleVan_LanbeDor_KeyRegistration.sActKey
        sAns = ""

        Dim s3 As String = String.Empty
        Dim s1 As String = String.Empty
        i = 0

        j = 0
        sActKey = Trim(sActKey)
        ' Collapses doubled hyphens so that empty segments do not shift the indexes. The code
        ' needs at least three segments, because words(2) is read before any length check.
        sActKey = Replace(sActKey, "--", "-")
        Dim words As String() = sActKey.Split(New Char() {"-"c})
        s3 = words(2)


        Select Case iUserClient
            Case 1
                ' Six segments: the single-user setting is saved and the key is returned
                ' unchanged.
                If words.Length = 6 Then
                    My.Settings.App_Single_User = True
                    My.Settings.Save()
                    sAns = sActKey
                    Return sAns
                ElseIf words.Length = 7 Then

                    ' Seven segments: every occurrence of "-" plus s3 is removed. For example,
                    ' "11-22-33-44-55-66-77" with s3 "33" becomes "11-22-44-55-66-77", which has
                    ' six segments.
                    sAns = Replace(sActKey, "-" + s3, "")

                    sUserString = ""

                    ' s3 and its first character are embedded in a fixed string, which is then
                    ' written to data.bin.
                    sUserString = "82A9494D1E" + s3 + "30482EACD747559A3CD321GT9" + Mid(s3, 1, 1)



                    ' FileMode.Create replaces any existing data.bin. BinaryWriter.Write(String)
                    ' writes a length-prefixed string, so readers need BinaryReader.ReadString.
                    Dim fs As New IO.FileStream(Application.StartupPath & "\data.bin", IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Write)
                    Dim writer As New IO.BinaryWriter(fs)
                    writer.Write(sUserString)

                    fs.Position = 0
                    fs.Close()
                    writer.Close()
                    ' This overwrites the copy. The ValrelixeData folder must already exist.
                    System.IO.File.Copy(Application.StartupPath & "\data.bin", Application.StartupPath & "\ValrelixeData\data.bin", True)

                Else
                    ' Any other segment count returns "", which the caller then passes to
                    ' SetActivationCode.
                    ShowMessage("Wrong Key Provided -Please enter the correct key", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Return sAns
                End If
        End Select

        Return sAns
    End Function
End Class
