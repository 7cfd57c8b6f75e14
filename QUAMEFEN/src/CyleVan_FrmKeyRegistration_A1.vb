' Runs the product activation dialog. On load it shows the CD key, builds a serial code from the
' text returned by GetEncryptedInfo and the reversed MAC address, saves that code in
' UserRegistrationInfo, and reads hardware identifiers. decryptedserialcode builds the code only
' from the form fields part1, part2 and macpart1 to macpart3, so ResetSerialNumber or the reset
' button must fill them first. The user can print or e-mail an HTML sheet made from the Print.htm
' template, open the activation page or the connection dialog, and enter an activation code, which
' is decoded, stored and checked before the process ends. Several handlers swallow failures in
' empty Catch blocks.
Imports DataAccessLayer
Imports System.Management
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.IO


Friend Class CyleVan_FrmKeyRegistration_A1
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Holds the CD key split on "-". Load copies the first three parts into the text boxes, so a
    ''' key with fewer than three parts throws there, and the rest of Load is skipped by its Catch.
    ''' </summary>
    Dim RegKey() As String
    ''' <summary>
    ''' Second 20-space buffer passed to GetEncryptedInfo, used only to check that the call returns
    ''' 13.
    ''' </summary>
    Dim value1 As String
    ''' <summary>
    ''' Encrypted info, upper-cased and split on "-". decryptedserialcode takes characters from its
    ''' first two segments.
    ''' </summary>
    Dim part1() As String
    ''' <summary>
    ''' Second segment of part1 split on spaces, so element 0 is the text before the first space.
    ''' decryptedserialcode refuses values shorter than three characters.
    ''' </summary>
    Dim part2() As String
    ''' <summary>
    ''' Four-character slices of the reversed MAC address: characters 0-3, 4-7 and 8-11 go into
    ''' macpart1 to macpart3.
    ''' </summary>
    Dim macpart1 As String
    Dim macpart2 As String
    Dim macpart3 As String
    Dim macpart4 As String

    ''' <summary>
    ''' Runs once before the class is first used and makes the Telerik type resolver look up types
    ''' in this assembly.
    ''' </summary>
    Shared Sub New()
        Telerik.WinControls.RadTypeResolver.Instance.ResolveTypesInCurrentAssembly = True
    End Sub

    Private Sub CmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Besides the Cancel dialog result, the shared cancel flag lets code outside the form see
        ' that registration was abandoned.
        CryptoCls.cancelflag = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the serial code from fresh encrypted info, but reuses Machinemacaddress and part2
    ''' as ResetSerialNumber left them during Load. Unlike ResetSerialNumber, it writes nothing to
    ''' the database.
    ''' </summary>
    Private Sub CmdGetSerialNumber_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGetSerialCode.Click
        Dim cValue As Short
        Dim cMyKey As String

        If ShowMessage("This will Reset the Serialization code." & vbLf & "You will have to get a new Activation Code from Valrelix.", MessageBoxButtons.OKCancel, sProdName) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        cValue = ResetControlFile()

        ' Both values start as twenty spaces before going to GetEncryptedInfo. The raw cMyKey text
        ' is shown at once and then replaced by the built serial code.
        value1 = Space(20)
        cMyKey = Space(20)
        cValue = GetEncryptedInfo(cMyKey)

        txtSerialCode.Text = UCase(cMyKey)

        ' Any result other than 13 from the second call is fatal, because End terminates the whole
        ' process right after the message.
        If GetEncryptedInfo(value1) <> 13 Then
            ShowMessage("Error in GetEncryptedInfo", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
            End
        End If

        cMyKey = UCase(cMyKey)
        part1 = cMyKey.Split("-")

        ' part2 is not recomputed here, so decryptedserialcode's length check still uses the
        ' segment from Load.
        macpart1 = Machinemacaddress.Substring(0, 4)
        macpart2 = Machinemacaddress.Substring(4, 4)
        macpart3 = Machinemacaddress.Substring(8, 4)

        txtSerialCode.Text = decryptedserialcode()


        ' sRKey passes the new code to code outside the form. This handler does not save it to the
        ' table.
        sRKey = txtSerialCode.Text
        Me.Refresh()
        ShowMessage("The Serialization code has been changed." & vbLf & "A new activation code has to be taken before this application can work.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
    End Sub


    ''' <summary>
    ''' The statement has no WHERE clause, so every row of UserRegistrationInfo gets this SerialKey.
    ''' OleDb binds "?" placeholders by position, so the parameter name is ignored.
    ''' </summary>
    Private Sub UpdateSerialKey()
        If ClsDLDataManager.conn.State = ConnectionState.Closed Then ClsDLDataManager.conn.Open()
        Dim cmd As New OleDbCommand
        With cmd
            .Connection = ClsDLDataManager.conn
            .CommandText = "Update UserRegistrationInfo set SerialKey = ?"
            .Parameters.AddWithValue("@SerialKey", Me.txtSerialCode.Text)
            .ExecuteNonQuery()
        End With
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Regenerates UserPrintInfo.htm and hands its file URL to the shell, which opens it with the
    ''' default handler. Any failure is silently ignored.
    ''' </summary>
    Private Sub CmdPrint_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnPrint.Click
        Try
            Call UpdateHTMLUserInfo()
            Process.Start("file:///" & My.Application.Info.DirectoryPath.ToLower() & "\UserPrintInfo.htm")
        Catch ex As Exception

        End Try
    End Sub


    Private Sub cmdEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEmail.Click
        Try
            Dim txBody As String
            Dim sendMailSuccess As Boolean
            Dim emailID As String
            Dim emailSubject As String
            Dim strAttachment As String

            ' The prompt names the user's USEMAIL address, while the mail itself goes to the fixed
            ' address in emailID, with UserPrintInfo.htm attached.
            If ShowMessage("Activation code will be sent on '" & USEMAIL & "'.", MessageBoxButtons.OKCancel, sProdName) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Call UpdateHTMLUserInfo()

            ' The signature is read from the text boxes of the CyleVan_FrmUserRegistration default
            ' instance.
            txBody = "Dear Sir/Madam," & vbNewLine & vbNewLine & "Please give activation code according to attached document." & vbNewLine & vbNewLine & "Thanking You" & vbNewLine & Trim(CyleVan_FrmUserRegistration.txtFName.Text) & " " & Trim(CyleVan_FrmUserRegistration.txtLName.Text)

            emailID = "support@vendor.example"
            emailSubject = "Activation Code For " & sProdName
            strAttachment = My.Application.Info.DirectoryPath.ToLower() & "\UserPrintInfo.htm"
            sendMailSuccess = blnSendMail_Mapi(emailID, emailSubject, txBody, strAttachment)
            ' No message appears when sending fails. The cursor is restored only when the Try runs
            ' to its end.
            If sendMailSuccess Then
                ShowMessage("eMail has been sent successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            End If

            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Fills the Print.htm placeholders with the CD key, serial code and user details held in
    ''' shared variables. String.Replace is case-sensitive, so the template must match each marker
    ''' exactly.
    ''' </summary>
    Private Sub UpdateHTMLUserInfo()
        Try
            Dim stHTMLContent As String = ""
            If File.Exists(My.Application.Info.DirectoryPath + "\Print.htm") = True Then
                stHTMLContent = File.ReadAllText(My.Application.Info.DirectoryPath.ToLower() + "\Print.htm")
                ' Round-trips through the short date string to drop the time, then formats as
                ' day-month-year with dashes. The activation key marker is replaced with an empty
                ' string.
                stHTMLContent = stHTMLContent.Replace("<!Date>", CDate(CDate(Date.Now).ToShortDateString).ToString("dd-MM-yyyy"))
                stHTMLContent = stHTMLContent.Replace("!CDKey", sCDKey)
                stHTMLContent = stHTMLContent.Replace("!SerialKey", txtSerialCode.Text.ToString)
                stHTMLContent = stHTMLContent.Replace("!ActKey", "")
                stHTMLContent = stHTMLContent.Replace("!Name", uSfNAME & " " & USLASTNAME)
                stHTMLContent = stHTMLContent.Replace("!Design", USDESIGNATION)
                stHTMLContent = stHTMLContent.Replace("!CompName", USCOMPANYNAME)
                stHTMLContent = stHTMLContent.Replace("!Address", USADDRESS1)
                stHTMLContent = stHTMLContent.Replace("!City", USCITY)
                stHTMLContent = stHTMLContent.Replace("!State", USSTATE)
                stHTMLContent = stHTMLContent.Replace("!PIN", USPINCODE)
                stHTMLContent = stHTMLContent.Replace("!Country", USCOUNTRY)
                stHTMLContent = stHTMLContent.Replace("!Telephone", USTELEPHONE)
                stHTMLContent = stHTMLContent.Replace("!Fax", USFAX)
                stHTMLContent = stHTMLContent.Replace("!eMail", USEMAIL)

                ' Attributes are reset to Normal first so that a read-only copy can still be
                ' deleted. If Print.htm is missing, nothing is written and any older
                ' UserPrintInfo.htm stays.
                If File.Exists(My.Application.Info.DirectoryPath.ToLower() + "\UserPrintInfo.htm") = True Then
                    File.SetAttributes(My.Application.Info.DirectoryPath.ToLower() + "\UserPrintInfo.htm", FileAttributes.Normal)
                    File.Delete(My.Application.Info.DirectoryPath.ToLower() + "\UserPrintInfo.htm")
                End If
                File.WriteAllText(My.Application.Info.DirectoryPath.ToLower() + "\UserPrintInfo.htm", stHTMLContent)
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnWebsite.Click
        ' If starting the browser fails, control jumps to L0, which shows the alternate-method
        ' message.
        On Error GoTo L0
        Dim strsite As String = "https://www.vendor.example/CDKeyActivation/Serial.aspx"
        System.Diagnostics.Process.Start(strsite)
        Exit Sub
L0:
        ShowMessage("You are not unable to take activation-code Online" & vbNewLine & "Please try alternate method or contact to Valrelix", MessageBoxButtons.OK, sProdName)
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOnline.Click
        CyleVan_FrmInetConnection.ShowDialog(Me)
    End Sub

    Private Sub cmdBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBack.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The key boxes are filled before ResetSerialNumber because that method joins them into the
    ''' CDKey of its WHERE clause.
    ''' </summary>
    Public Sub CyleVan_FrmKeyRegistration_A1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            If Len(sCDKey) > 0 Then
                RegKey = Split(sCDKey, "-", -1, CompareMethod.Text)
                txtKey1.Text = RegKey(0)
                txtKey2.Text = RegKey(1)
                txtKey3.Text = RegKey(2)
            End If
            ResetSerialNumber()
            getmasterinformation()
            Me.Refresh()
        Catch ex As Exception
        Finally

        End Try
    End Sub

    Private Sub ResetSerialNumber()
        Try

            Dim cValue As Short
            Dim sEncInfo As String = Space(20)
            Dim mValue As Short
            Dim cmd As OleDbCommand

            cValue = GetEncryptedInfo(sEncInfo)
            ' The MAC address is reversed before slicing, so macpart1 starts with its last
            ' characters. An empty result is replaced below by "5" followed by random digits.
            Machinemacaddress = StrReverse(CryptoCls.GetMACAddress())


            If Len(Machinemacaddress) = 0 Then
                Dim sVal As String
                Randomize()

                sVal = "5"
                ' Nine passes (0 to 8) plus the leading "5" give a ten-character string.
                For mValue = 0 To 8
                    cValue = Int(Rnd() * 10)
                    sVal = sVal & CStr(cValue)
                Next mValue

                Machinemacaddress = sVal
            End If
            sEncInfo = UCase(sEncInfo)
            ' Split and slice failures here are swallowed by the Catch, leaving the text box and
            ' sRKey unchanged.
            part1 = sEncInfo.Split("-")
            part2 = part1(1).Split(" ")

            macpart1 = Machinemacaddress.Substring(0, 4)
            macpart2 = Machinemacaddress.Substring(4, 4)
            macpart3 = Machinemacaddress.Substring(8, 4)
            txtSerialCode.Text = decryptedserialcode()

            sRKey = txtSerialCode.Text

            If ClsDLDataManager.conn.State = ConnectionState.Closed Then ClsDLDataManager.conn.Open()
            cmd = New OleDbCommand
            With cmd
                .Connection = ClsDLDataManager.conn
                ' Only the row whose CDKey equals the three boxes joined with "-" is updated.
                ' Parameters are positional, so SerialKey must be added before CDKey.
                .CommandText = "UPDATE UserRegistrationInfo SET  SerialKey = ? WHERE CDKey = ?"
                .Parameters.AddWithValue("@SerialKey", txtSerialCode.Text)
                .Parameters.AddWithValue("@CDKey", txtKey1.Text & "-" & _
                txtKey2.Text & "-" & _
                txtKey3.Text)
                .ExecuteNonQuery()
            End With
            cmd.Dispose()

        Catch ex As Exception

        Finally
        End Try
    End Sub



    Private Sub btnActCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActCode.Click
        Dim sActCode As String
        Dim sErrorMessage As String
        Dim cValue As Short
        Dim cActivationCode As String

        ' Empty or whitespace-only input stops here with an error.
        If Len(Trim(txtActCode.Text)) <= 0 Then
            ShowMessage("Please enter activation code.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
            txtActCode.Focus()
        Else
            cActivationCode = Microsoft.VisualBasic.Space(64)

            If Len(Trim(txtActCode.Text)) < 1 Then
                ShowMessage("enter activation code.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            Else
                sActCode = txtActCode.Text
                Try
                    Dim str As String

                    ' Drops the first five characters, so "ABCDE1234" becomes "1234". Shorter
                    ' input throws and is reported as invalid. The rest goes into sActKey before
                    ' DecryptActcode runs, and that call's result replaces both variables.
                    str = sActCode.Substring(5)
                    sActCode = str
                    sActKey = str

                    sActKey = CyleVan_FrmInetConnection.DecryptActcode()
                    sActCode = sActKey
                Catch ex As Exception
                    ShowMessage("Invalid activation code. Please check the entered activation code and try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Clslogger.LogInfo(ex.StackTrace)
                    Exit Sub
                End Try


                ' SetActivationCode must return 1. If CheckActivationCode with NoExpirationValue
                ' then returns 0, the stored code is overwritten with six zero fields before the
                ' error is shown.
                If SetActivationCode(sActCode) = 1 Then
                    If CheckActivationCode(NoExpirationValue) = 0 Then
                        sActCode = "0-0-0-0-0-0"
                        cValue = SetActivationCode(sActCode)
                        ShowMessage("Invalid activation code. Please check the entered activation code and try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    Else
                        ' On success, End terminates the process right after the message.
                        ShowMessage("The Activation code has been entered." & vbLf & "Please restart the application to check if the activation code has been properly updated in the system." & vbLf & "If the application does not start properly please contact Valrelix service center.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End
                    End If
                Else
                    ShowMessage("Invalid activation code. Please check the entered activation code and try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The activation entry box and its button become visible only after OK is pressed.
            txtActCode.Visible = True
            btnActCode.Visible = True
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Builds five dash-separated groups by interleaving the slices. For example, macpart1 "ABCD",
    ''' macpart2 "EFGH", macpart3 "IJKL", part1(0) "WXYZ" and part1(1) "PQRS" give
    ''' "IWJX-KYLZ-ABCP-QDRE-FGHS".
    ''' </summary>
    Public Function decryptedserialcode()
        Try
            If Len(part2(0)) < 3 Then
                Throw New Exception
            End If
            Dim strserialcode As String
            strserialcode = macpart3.Substring(0, 1)
            strserialcode = strserialcode + (part1(0).Substring(0, 1))
            strserialcode = strserialcode + (macpart3.Substring(1, 1))
            strserialcode = strserialcode + (part1(0).Substring(1, 1))
            strserialcode = strserialcode + "-"
            strserialcode = strserialcode + (macpart3.Substring(2, 1))
            strserialcode = strserialcode + (part1(0).Substring(2, 1))
            strserialcode = strserialcode + (macpart3.Substring(3, 1))
            ' If part1(0) has only three characters, the second group has just three characters.
            If Len(part1(0)) >= 4 Then
                strserialcode = strserialcode + (part1(0).Substring(3, 1))
            End If
            strserialcode = strserialcode + "-"

            strserialcode = strserialcode + (macpart1.Substring(0, 1))
            strserialcode = strserialcode + (macpart1.Substring(1, 1))
            strserialcode = strserialcode + (macpart1.Substring(2, 1))
            strserialcode = strserialcode + (part1(1).Substring(0, 1))
            strserialcode = strserialcode + "-"

            strserialcode = strserialcode + (part1(1).Substring(1, 1))
            strserialcode = strserialcode + (macpart1.Substring(3, 1))
            strserialcode = strserialcode + (part1(1).Substring(2, 1))
            strserialcode = strserialcode + (macpart2.Substring(0, 1))
            strserialcode = strserialcode + "-"
            strserialcode = strserialcode + (macpart2.Substring(1, 1))
            strserialcode = strserialcode + (macpart2.Substring(2, 1))
            strserialcode = strserialcode + (macpart2.Substring(3, 1))
            strserialcode = strserialcode + (part1(1).Substring(3, 1))
            Return strserialcode
        Catch ex As Exception
            ' Any failure ends here, including unset fields, a part1(1) shorter than four
            ' characters or a slice shorter than four. Nothing is returned, and callers put that
            ' into the text box and sRKey.
            ShowMessage("Error in genrating serial code." & vbNewLine & "Kindly click on the reset serialization button", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            Return Nothing
        Finally
        End Try
    End Function

    Private Sub getmasterinformation()
        Try
            ' Reads the volume serial of drive C, the motherboard ID, the processor ID and the
            ' machine name into shared variables. An exception leaves unchanged any that were not
            ' yet reached.
            getvolumemeserial_id = CryptoCls.GetVolumeSerial("C")
            getmotherboard_id = CryptoCls.GetMotherBoardID
            getprocessor_id = CryptoCls.GetProcessorId
            getmachinname = CryptoCls.getmachine_name
        Catch ex As Exception

        End Try
    End Sub

End Class
