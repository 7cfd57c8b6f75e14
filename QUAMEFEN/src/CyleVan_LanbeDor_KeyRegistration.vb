' Validates and stores product registration keys. DecodeSftKey turns a 14-character CD-key into
' three numbers using the letter-to-digit table in DeCodeString. Get_SerialNo_Validate runs a
' two-step registration form: step 1 checks the CD-key and shows the serial code, and step 2
' stores the activation code through Crypto and exits the program on success. Results pass through
' module-level fields (ScKey, AcKey, CfKey, CommandLineArg) and ByRef arguments, and OkState tells
' Get_SerialNo_Validate which step to run, so step 1 must succeed first. Helpers check an e-mail
' address, send mail through Outlook automation, and map null values to zero.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.ApplicationServices
Imports QUAMEFEN.modCommon
Imports VB = Microsoft.VisualBasic


Module CyleVan_LanbeDor_KeyRegistration
    ''' <summary>
    ''' Show-window value for the nShowCmd argument of ShellExecute.
    ''' </summary>
    Public Const SW_SHOWNORMAL As Short = 1
    'Windows Return values
    Public Const SE_ERR_FNF As Short = 2 '//file not found
    Public Const SE_ERR_PNF As Short = 3 '//path not found
    Public Const SE_ERR_ACCESSDENIED As Short = 5 '//access denied
    Public Const SE_ERR_OOM As Short = 8 '//not enough memory
    ''' <summary>
    ''' ShellExecute returns a value of 32 or less on failure, and these constants name those
    ''' failure codes.
    ''' </summary>
    Public Const SE_ERR_DLLNOTFOUND As Short = 32
    Public Const SE_ERR_SHARE As Short = 26
    Public Const SE_ERR_ASSOCINCOMPLETE As Short = 27
    Public Const SE_ERR_DDETIMEOUT As Short = 28
    Public Const SE_ERR_DDEFAIL As Short = 29
    Public Const SE_ERR_DDEBUSY As Short = 30
    Public Const SE_ERR_NOASSOC As Short = 31
    Public Const ERROR_BAD_FORMAT As Short = 11 '//bad format
    '=========================================================================
    'Activate key decoder
    Public sRKey As String
    ''' <summary>
    ''' Get_SerialNo_Validate has a parameter with this same name, so inside that method the
    ''' parameter is used, not this field.
    ''' </summary>
    Public sCDKey As String
    Public sActKey As String
    Public sProdKey As String
    Public KeyCnn As String
    Public SoftwareKeyCheck As Boolean

    ''' <summary>
    ''' These hold the three numbers decoded from the CD-key. Get_SerialNo_Validate fills them
    ''' through DecodeSftKey, and zero means the key had the wrong length.
    ''' </summary>
    Public ScKey As Integer
    Public AcKey As Integer
    Public CfKey As Integer

    ''' <summary>
    ''' Set by RegisterKey just before the registration dialog opens, so the dialog can read the key
    ''' it was given.
    ''' </summary>
    Public CommandLineArg As String
    Public MsgBoxHeading As String
    Public PrinterFlag As Boolean
    Public PrinterName As String
    Public sTextFileKey As String
    Public sTextFileKey1 As String
    Public sTextFileKey2 As String
    Public sTextFileKey3 As String
    Public dbFileFlag As Boolean
    Public sSubsName As String
    Public uSfNAME As String
    Public USLASTNAME As String
    Public USDESIGNATION As String
    Public USCOMPANYNAME As String
    Public USADDRESS1 As String
    Public USADDRESS2 As String
    Public USCITY As String
    Public USPINCODE As String
    Public USSTATE As String
    Public USCOUNTRY As String
    Public USTELEPHONE As String
    Public USFAX As String
    Public USEMAIL As String

    ''' <summary>
    ''' The ANSI entry point of the shell API. It takes window handles and the show command as
    ''' 32-bit integers.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    Public Sub RegisterKey(ByRef sKey As String)

        '=======================================================================
        '   PURPOSE         Displays User registration form
        '   INPUT           None
        '   OUTPUT          None
        '=======================================================================

        CommandLineArg = sKey
        ' The dialog is modal, so End runs only after the user closes it, and End then terminates
        ' the whole application.
        frmUserRegistration.ShowDialog()
        End


    End Sub

    ''' <summary>
    ''' A key shorter or longer than 14 characters zeroes all three outputs and returns False
    ''' without a message. A key of the right length always sets all three outputs, even when the
    ''' CD-key check then fails.
    ''' </summary>
    Public Function DecodeSftKey(ByRef sKey As String, ByRef XScKey As Integer, ByRef XAcKey As Integer, ByRef XCfKey As Integer) As Boolean
        '=======================================================================
        '   PURPOSE         Decodes key entered by user
        '   INPUT           The main key
        '   OUTPUT          Decoded parts of the key
        '   FUNCTIONS CALLED    DeCodeString
        '=======================================================================
        Dim xJoinStr As String
        Dim JoinStr1 As String
        Dim JoinStr2 As String
        Dim JoinStr3 As String

        If Len(sKey) < 14 Or Len(sKey) > 14 Then
            XScKey = 0
            XAcKey = 0
            XCfKey = 0
        Else
            ' Characters 5 and 10 are never read. For "ABCJ-DEFK-GHIL", this group is "ABCDEFGHI",
            ' which decodes to 111222333.
            xJoinStr = Mid(sKey, 1, 3) & Mid(sKey, 6, 3) & Mid(sKey, 11, 3)
            ' The same nine characters in reverse order. In the example this gives "IHGFEDCBA",
            ' which decodes to 333222111.
            JoinStr1 = Mid(sKey, 13, 1) & Mid(sKey, 12, 1) & Mid(sKey, 11, 1) & Mid(sKey, 8, 1) & Mid(sKey, 7, 1) & Mid(sKey, 6, 1) & Mid(sKey, 3, 1) & Mid(sKey, 2, 1) & Mid(sKey, 1, 1)
            ' Characters 4, 9 and 14 plus a fixed "S", which always adds a trailing 7. In the
            ' example, "JKLS" decodes to 4447.
            JoinStr2 = Mid(sKey, 4, 1) & Mid(sKey, 9, 1) & Mid(sKey, 14, 1) & "S"
            XScKey = Val(DeCodeString(xJoinStr))
            XAcKey = Val(DeCodeString(JoinStr1))
            XCfKey = Val(DeCodeString(JoinStr2))

            ' Only the third group is compared against the master CD-key. The first two groups are
            ' returned but not checked here.
            If XCfKey <> Val(MasterCDKey) Then
                ShowMessage("Invalid CD-Key", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                DecodeSftKey = False
            Else
                DecodeSftKey = True
            End If
        End If
    End Function


    ''' <summary>
    ''' Each letter maps to a digit in groups of three (A–C give 1 up to V–X give 8), and Y, Z and
    ''' the digit 9 give 9. Any other character, including digits 0–8, spaces and dashes, is
    ''' dropped, so the result can be shorter than the input. Under Option Compare Text, lowercase
    ''' letters match as well.
    ''' </summary>
    Public Function DeCodeString(ByRef sInString As String) As String
        '=======================================================================
        '   PURPOSE         Makes each character into numbers and returns it
        '   INPUT           Inputstring
        '   OUTPUT          Modified string
        '=======================================================================
        Dim xInStr As String
        Dim mLen As Short
        Dim k As Short
        xInStr = UCase(Trim(sInString))
        mLen = Len(sInString)
        DeCodeString = ""
        For k = 1 To mLen
            ' The tests are independent Ifs, but each character matches at most one group, so it
            ' adds at most one digit.
            If Mid(sInString, k, 1) = "A" Or Mid(sInString, k, 1) = "B" Or Mid(sInString, k, 1) = "C" Then DeCodeString = DeCodeString & "1"
            If Mid(sInString, k, 1) = "D" Or Mid(sInString, k, 1) = "E" Or Mid(sInString, k, 1) = "F" Then DeCodeString = DeCodeString & "2"
            If Mid(sInString, k, 1) = "G" Or Mid(sInString, k, 1) = "H" Or Mid(sInString, k, 1) = "I" Then DeCodeString = DeCodeString & "3"
            If Mid(sInString, k, 1) = "J" Or Mid(sInString, k, 1) = "K" Or Mid(sInString, k, 1) = "L" Then DeCodeString = DeCodeString & "4"
            If Mid(sInString, k, 1) = "M" Or Mid(sInString, k, 1) = "N" Or Mid(sInString, k, 1) = "O" Then DeCodeString = DeCodeString & "5"
            If Mid(sInString, k, 1) = "P" Or Mid(sInString, k, 1) = "Q" Or Mid(sInString, k, 1) = "R" Then DeCodeString = DeCodeString & "6"
            If Mid(sInString, k, 1) = "S" Or Mid(sInString, k, 1) = "T" Or Mid(sInString, k, 1) = "U" Then DeCodeString = DeCodeString & "7"
            If Mid(sInString, k, 1) = "V" Or Mid(sInString, k, 1) = "W" Or Mid(sInString, k, 1) = "X" Then DeCodeString = DeCodeString & "8"
            If Mid(sInString, k, 1) = "Y" Or Mid(sInString, k, 1) = "Z" Or Mid(sInString, k, 1) = "9" Then DeCodeString = DeCodeString & "9"
        Next
    End Function

    Public Sub Get_SerialNo_ValidateActivation(ByRef OkState As Short, ByRef frm As System.Windows.Forms.Form)

    End Sub

    ''' <summary>
    ''' OkState is both input and output: 1 checks the CD-key and, on success, advances it to 2. 2
    ''' stores the activation code in actKey, which must hold at least six dash-separated parts.
    ''' </summary>
    Public Sub Get_SerialNo_Validate(ByRef OkState As Short, ByRef frm As System.Windows.Forms.Form, ByRef sCDKey As String, ByRef sSRNo As String, ByRef actKey As String)
        '=======================================================================
        '   PURPOSE         Set activation code & Encripted Info
        '   INPUT           Activationcode from menu option
        '   OUTPUT          SerialNo & Cdkey
        '   FUNCTIONS CALLED    DeCodeString
        '                       Decodesoftkey
        '=======================================================================

        Dim I As Short
        Dim ss() As String

        Dim intCount As Short
        Dim sSerialNo As String
        Dim bytRc As Short
        Dim tempSCDKey As String
        Dim Key1Str As String
        Dim Key2Str As String
        Dim Key3Str As String
        Dim Key4Str As String
        Dim Key5Str As String
        Dim strAC As String
        Dim ActKey4Str As String
        Dim ActKey3Str As String
        Dim ActKey2Str As String
        Dim ActKey1Str As String
        Dim ActKey0Str As String


        intCount = 0
        ' Split runs in both steps, but its parts are only read in step 2.
        ss = Split(actKey, "-")
        With CyleVan_FrmKeyRegistration_A1

            If OkState = 1 Then
                tempSCDKey = sCDKey
                Call DecodeSftKey(tempSCDKey, ScKey, AcKey, CfKey)

                ' The decision uses the decoded values rather than the return value of
                ' DecodeSftKey. A zero from a bad length, or from a group with no mappable
                ' characters, takes the error branch.
                If ScKey <> 0 And AcKey <> 0 And CfKey <> 0 Then ' If Cdkey is valid
                    ' Any result other than 1 is treated as fatal and ends the program.
                    If Not Crypto.SetGlobals(pkey, CStr(CfKey)) = 1 Then  'SET global for PKEY & CDKEY
                        Call ShowMessage("Error: in Setting Globals defination", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        End
                    End If

                    .txtSerialCode.Visible = True
                    .txtSerialCode.Text = ""
                    'Get encripted info from setup file to be printed on the subscription form
                    sSerialNo = Space(7)

                    Key1Str = Space(7)
                    Key2Str = Space(7)
                    Key3Str = Space(7)
                    Key4Str = Space(7)
                    Key5Str = Space(7)

                    ' The serial number buffer starts as seven spaces, and the call must return 13
                    ' or the program ends.
                    If Not Crypto.GetEncryptedInfo(sSerialNo) = 13 Then
                        Call ShowMessage("Error in EncryptedInfo", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        End
                    Else
                        .txtSerialCode.Text = UCase(sSerialNo)
                        strAC = "0"
                        ActKey4Str = "0"
                        ActKey3Str = "0"
                        ActKey2Str = "0"
                        ActKey1Str = "0"
                        ActKey0Str = "0"
                        ' Sets the stored activation code to "0" before the user supplies the real
                        ' one in step 2.
                        bytRc = Crypto.SetActivationCode(strAC)
                        OkState = 2
                    End If
                Else
                    ' OkState stays at 1 and the key boxes are cleared, so the user can enter the
                    ' key again and retry step 1.
                    Call ShowMessage("Error: No Key entered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    .txtKey1.Text = ""
                    .txtKey2.Text = ""
                    .txtKey3.Text = ""
                End If
            Else
                If OkState = 2 Then
                    strAC = Space(7)
                    ActKey4Str = Space(7)
                    ActKey3Str = Space(7)
                    ActKey2Str = Space(7)
                    ActKey1Str = Space(7)
                    ActKey0Str = Space(7)
                    ' Each part is trimmed, upper-cased, and any "Õ" is replaced with the digit 0.
                    ' Blank parts then become "0".
                    ss(0) = UCase(Replace(Trim(ss(0)), "Õ", "0"))
                    ss(1) = UCase(Replace(Trim(ss(1)), "Õ", "0"))
                    ss(2) = UCase(Replace(Trim(ss(2)), "Õ", "0"))
                    ss(3) = UCase(Replace(Trim(ss(3)), "Õ", "0"))
                    ss(4) = UCase(Replace(Trim(ss(4)), "Õ", "0"))
                    ss(5) = UCase(Replace(Trim(ss(5)), "Õ", "0"))
                    If Trim(ss(0)) = "" Then ss(0) = "0"
                    If Trim(ss(1)) = "" Then ss(1) = "0"
                    If Trim(ss(2)) = "" Then ss(2) = "0"
                    If Trim(ss(3)) = "" Then ss(3) = "0"
                    If Trim(ss(4)) = "" Then ss(4) = "0"
                    If Trim(ss(5)) = "" Then ss(5) = "0"

                    strAC = ss(0)
                    ActKey4Str = ss(1)
                    ActKey3Str = ss(2)
                    ActKey2Str = ss(3)
                    ActKey1Str = ss(4)
                    ActKey0Str = ss(5)


                    '
                    'keep the new ActivationCode in resource obj.
                    '  and set new activation code in secure server
                    '
                    If Crypto.SetActivationCode(actKey) <> 1 Then
                        Call ShowMessage("Error in Seting Activation Code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        '' Allow for Cdekey with no activation code
                        Dim ss1 As String
                        ss1 = Space(64)

                        ' actKey is ByRef, so the caller's string is also changed to six zero
                        ' parts.
                        If actKey = "" Then
                            actKey = "0-0-0-0-0-0"
                        End If
                        ss1 = actKey
                        bytRc = Crypto.SetActivationCode(ss1)

                        Call ShowMessage("The Activation code has been entered." & vbLf & "Please restart the application to check if the activation code has been properly updated in the system." & vbLf & "If the application does not start properly please contact Valrelix service center.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        ' The same notice is appended to the connection form's message box before
                        ' the program terminates.
                        CyleVan_FrmInetConnection.Txtmsg.Text = CyleVan_FrmInetConnection.Txtmsg.Text & vbCrLf & "The Activation code has been entered."
                        CyleVan_FrmInetConnection.Txtmsg.Text = CyleVan_FrmInetConnection.Txtmsg.Text & vbCrLf & "Please restart the application to check if the activation code has been properly updated in the system."
                        CyleVan_FrmInetConnection.Txtmsg.Text = CyleVan_FrmInetConnection.Txtmsg.Text & vbCrLf & "If the application does not start properly please contact Valrelix service center."
                        End
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' A blank or empty address returns True, so an absent address is accepted. Any runtime error
    ''' jumps to L0 and returns False.
    ''' </summary>
    Public Function VarifyEMailID(ByRef sEmailID As String, ByRef str_Invalid_Char As String) As Boolean

        On Error GoTo L0

        VarifyEMailID = False

        If Len(Trim(sEmailID)) > 0 Then
            If Len(Trim(sEmailID)) > 2 Then
                If InStr(1, Trim(sEmailID), "@", CompareMethod.Text) = 0 _
                Or InStr(1, Trim(sEmailID), ".", CompareMethod.Text) = 0 _
                Or Right(Trim(sEmailID), 1) = "." _
                Or Right(Trim(sEmailID), 1) = "@" _
                Or Mid(Trim(sEmailID), Len(Trim(sEmailID)) - 1, 1) = "." _
                Or InStr(1, Trim(sEmailID), "@.", CompareMethod.Text) > 0 _
                Or InStr(1, Trim(sEmailID), "..", CompareMethod.Text) > 0 Then Exit Function

                Dim sID As String
                Dim sDmName As String
                sID = Left(Trim(sEmailID), InStr(1, Trim(sEmailID), "@", CompareMethod.Text) - 1)
                sDmName = Right(Trim(sEmailID), Len(Trim(sEmailID)) - Len(Trim(sID)) - 1)
                If Len(Trim(sID)) <= 0 Or Len(Trim(sDmName)) <= 0 Then Exit Function

                ' A second "@" lands in sDmName and is rejected here, and the domain must itself
                ' contain a dot.
                If InStr(1, Trim(sDmName), ".", CompareMethod.Text) = 0 _
                Or InStr(1, Trim(sID), "@", CompareMethod.Text) > 0 _
                Or InStr(1, Trim(sDmName), "@", CompareMethod.Text) > 0 Then Exit Function

                Dim x As Short
                ' Each character of str_Invalid_Char is searched for separately, and any one found
                ' rejects the address.
                For x = 1 To Len(str_Invalid_Char)
                    If InStr(1, Trim(sEmailID), Mid(str_Invalid_Char, x, 1), CompareMethod.Text) > 0 Then
                        Exit Function
                    End If
                Next
            Else
                Exit Function
            End If
        Else
            VarifyEMailID = True
            Exit Function
        End If
        VarifyEMailID = True
        Exit Function
L0:
        VarifyEMailID = False
    End Function

    Public Function RegisterKeyCheck_AfterActivation() As Boolean

    End Function

    ''' <summary>
    ''' Uses late-bound Outlook automation, which Option Strict Off allows. Any failure, including a
    ''' missing attachment file or Outlook not being installed, returns False.
    ''' </summary>
    Public Function blnSendMail_Mapi(ByRef strTo As String, ByRef strSubject As String, ByRef strBody As String, ByRef strAttachedFile As String) As Boolean
        Try

            Dim eMailObj ' Outlook Object
            Dim mAPI ' Mail Object
            Dim msg 'Mail Message
            Dim AttachFile As String
            eMailObj = CreateObject("Outlook.Application")
            mAPI = eMailObj.GetNamespace("MAPI")
            mAPI.Logon()
            ' Item type 0 is the Outlook mail item.
            msg = eMailObj.CreateItem(0)
            msg.To = strTo
            msg.Subject = strSubject
            msg.Body = strBody
            Call msg.Attachments.Add(strAttachedFile)
            msg.Send()
            blnSendMail_Mapi = True
        Catch ex As Exception
            Dim st As New StackTrace(ex, True)
            Dim sf As New StackFrame
            ' The last frame of the exception's trace is this method. The line number is 0 unless
            ' debug symbols are present.
            sf = st.GetFrame(st.FrameCount - 1)
            Clslogger.LogInfo("Error = " & ex.Message.ToString & " : Methodname = " & sf.GetMethod().Name.ToString & " : Linenumber = " & sf.GetFileLineNumber)
            blnSendMail_Mapi = False
        End Try
    End Function

    ''' <summary>
    ''' The value comes back unchanged rather than converted to a number, so callers still get
    ''' strings or other types back. Only DBNull, Nothing or empty-string values become 0.
    ''' </summary>
    Public Function NullToNum(ByRef vVar As Object) As Object
        On Error GoTo L0

        ' OrElse keeps CStr from running on DBNull. A value that CStr cannot convert raises an
        ' error, which lands on L0 and returns 0.
        If IsDBNull(vVar) OrElse CStr(vVar) = "" Then
            NullToNum = 0
        Else
            NullToNum = vVar
        End If
        Exit Function
L0:
        NullToNum = 0
    End Function

End Module
