' Lets a user write a feedback message and stores it in the local Feedback table, marked 'Sent' or
' 'Pending' depending on whether a connection is detected. Loading the form reads the user's
' registration record to prefill the name and to build a reference number. That number is kept in
' a field and written with each message. Sending also reads the motherboard serial through WMI as
' the machine ID. Closing refreshes the grid on frmShowFeedBack.
Option Compare Text
Imports System.Runtime.InteropServices
Imports DataAccessLayer
Public Class frmFeedBack
#Region "FeedBack Declarations"
    Public StrCDKeyNo As String
    Public MachineID, Names, MessageText As String
    Public FeedbackID, FeedbackParentID As String

    Public SerialKey As String
    Dim strWebXml As String

    ''' <summary>
    ''' Set once in frmFeedBack_Load and reused for every message sent while the form is open.
    ''' </summary>
    Dim ReferenceNumber As String
    Dim fdb As New clsFeedBack
#End Region
#Region "FeedBack DLL Functions"
    Private Declare Function InternetGetConnectedStateEx Lib "wininet.dll" _
                             (ByRef lpdwFlags As Long, _
                              ByVal lpszConnectionName _
                                  As String, ByVal dwNameLen _
                                  As Integer, _
                              ByVal dwReserved As Long) As Long
    Private Declare Function CoCreateGuid_Alt Lib "OLE32.DLL" Alias "CoCreateGuid" _
       (ByVal pGuid As Guid) As Long
    Private Declare Function StringFromGUID2_Alt Lib "OLE32.DLL" Alias "StringFromGUID2" _
       (ByVal pGuid As Guid, _
       ByVal address As Long, _
       ByVal Max As Long) As Long
    Private Declare Function GetHDDSerialId Lib "HardDiskInfoV1.dll" () As String
    Private Declare Function LoadLibrary Lib "kernel32" Alias _
    "LoadLibraryA" (ByVal lpLibFileName As String) As Long


#End Region

    Private Sub frmFeedBack_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ChangeBackGroundImage(Me)

            Dim rststbUserReg As OleDb.OleDbDataReader = Nothing
            rststbUserReg = fdb.getUserRegistrationInfo()
            ' Only the first registration row is read, so the name and keys come from that row
            ' alone.
            rststbUserReg.Read()
            If rststbUserReg.HasRows Then
                Text_Name.Text = rststbUserReg.Item("Fname").ToString
                StrCDKeyNo = rststbUserReg.Item("CDKey").ToString
                SerialKey = rststbUserReg.Item("SerialKey").ToString
            End If
            rststbUserReg.Close()

            Dim i, inttmp As Integer
            i = 0
            inttmp = 0
            Dim ds As New DataSet
            ds = fdb.getReferenceNo
            ' With no earlier references the counter starts at 1. For example, CDKey characters
            ' 11-13 "K7Q" and serial "AB" give "K7QAB091".
            If ds.Tables(0).Rows.Count = 0 Then
                ReferenceNumber = Mid(StrCDKeyNo, 11, 3) & Mid(SerialKey, 1, 2) & "091"
            Else
                ' The prefix is 3 + 2 + 2 = 7 characters, so Mid(...,8) keeps only the counter.
                ' For example, "K7QAB0912" yields 12.
                Dim sp(ds.Tables(0).Rows.Count - 1) As Integer
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    sp(i) = CInt(Val(Mid(ds.Tables(0).Rows(i).Item(0).ToString, 8)))
                Next
                ' Sorting ascending and then reversing puts the highest counter at index 0.
                Array.Sort(sp)
                Array.Reverse(sp)
                inttmp = sp(0)
                ' + binds tighter than &, so the counter is incremented before joining. A highest
                ' value of 12 produces "...0913".
                ReferenceNumber = Mid(StrCDKeyNo, 11, 3) & Mid(SerialKey, 1, 2) & "09" & inttmp + 1
            End If
        Catch ex As Exception
            ' Any failure here leaves ReferenceNumber as whatever was built so far, possibly
            ' Nothing.
            getErrorMsg()
        End Try
    End Sub

    Private Sub Command_Send_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Command_Send.Click
        'CODE IN ORDER TO SENDING FEEDBACK MESSAGE
        Dim SQL As String
        Dim objWMIService As Object
        Dim objItems As Object
        Dim objItem As Object
        ' Option Compare Text makes these empty-string checks case-insensitive, which does not
        ' matter for "".
        If Text_Name.Text = "" Then
            ShowMessage("Please Enter User Name.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        If Text_Subject.Text = "" Or Text_Message.Text = "" Then
            ShowMessage("Please Write Subject and Message Text", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        objWMIService = GetObject("WinMgmts:")
        objItems = objWMIService.InstancesOf("Win32_BaseBoard")
        ' If several baseboards are enumerated, MachineID ends up with the last one's serial, with
        ' dots removed.
        For Each objItem In objItems
            MachineID = Replace(objItem.SerialNumber, ".", "")
        Next
        Dim strSub, strMsg As String
        strSub = ""
        strMsg = ""
        ' The subject is capped at 2000 characters and the message at 7000. Single quotes are
        ' doubled so the text fits inside the quoted SQL literals below.
        strSub = IIf(Len(Text_Subject.Text) = 0, "", Replace(Mid(Text_Subject.Text, 1, 2000), "'", "''"))
        strMsg = IIf(Len(Text_Message.Text) = 0, "", Replace(Mid(Text_Message.Text, 1, 7000), "'", "''"))
        StrCDKeyNo = IIf(IsDBNull(StrCDKeyNo), "", StrCDKeyNo)
        StrCDKeyNo = ""
        Text_Name.Text = IIf(Text_Name.Text = "", "", Text_Name.Text)
        Dim FdID As String = ""
        ' A fresh GUID goes into both FeedbackID and FeedbackParentID for this new message.
        FdID = System.Guid.NewGuid.ToString()
        Dim sqla As String
        Dim sqlb As String
        ' A stored row's Status is 'Sent' when a connection is available and 'Pending' otherwise.
        ' The other columns are built the same way in both cases.
        If IsConnectionAvailable() Then
            'MACHINE CDKEYNO MSGTYPE
            sqla = "INSERT INTO DTL_Feedback(CdKeyNo,MachineID,Name,FeedbackID,FeedbackParentId,ReadStatus,Subject,MESSAGE,DateSent,Type,Status,RepliedOn,CDType,ReferenceNumber)"
            sqla = sqla & "VALUES('" & Replace(StrCDKeyNo, "'", "''") & "', host_id() ,'" & Replace(Text_Name.Text, "'", "''") & "','" & Replace(FdID, "'", "''") & "','" & Replace(FdID, "'", "''") & "',1,'" & strSub & "','" & strMsg & "',getdate(),'C','Received',Null,21,'" & Replace(ReferenceNumber, "'", "''") & "')"
            sqlb = "INSERT INTO Feedback(CdKeyNo,MachineID,Name,FeedbackID,FeedbackParentId,ReadStatus,Subject,MESSAGE,DateSent,Type,Status,RepliedOn,ReferenceNo)"
            sqlb = sqlb & "VALUES('" & Replace(StrCDKeyNo, "'", "''") & "','" & Replace(MachineID, "'", "''") & "','" & Replace(Text_Name.Text, "'", "''") & "','" & Replace(FdID, "'", "''") & "','" & Replace(FdID, "'", "''") & "',1,'" & strSub & "','" & strMsg & "',now,'C','Sent',Null,'" & Replace(ReferenceNumber, "'", "''") & "')"
            ClsDLDataManager.executequery(sqlb, True)
            ShowMessage("Feedback has been sent successfully to Valrelix", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        Else
            SQL = "INSERT INTO Feedback(CdKeyNo,MachineID,Name,FeedbackID,FeedbackParentId,ReadStatus,Subject,MESSAGE,DateSent,Type,Status,RepliedOn,ReferenceNo)"
            SQL = SQL & "VALUES('" & Replace(StrCDKeyNo, "'", "''") & "','" & Replace(MachineID, "'", "''") & "','" & Replace(Text_Name.Text, "'", "''") & "','" & Replace(FdID, "'", "''") & "','" & Replace(FdID, "'", "''") & "',1,'" & strSub & "','" & strMsg & "',now,'C','Pending',Null,'" & Replace(ReferenceNumber, "'", "''") & "')"
            ClsDLDataManager.executequery(SQL, True)
            ShowMessage("Unable to Connect Valrelix Server!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' Only the subject and message are cleared, so the name stays filled in for another
        ' message.
        Text_Subject.Text = ""
        Text_Message.Text = ""
    End Sub

    ''' <summary>
    ''' Sends XmlBody as a synchronous SOAP POST and returns the raw response text. On any error it
    ''' returns "Error: &lt;number&gt; - &lt;description&gt;" instead of raising, so callers must
    ''' check for that prefix.
    ''' </summary>
    Private Function PostWebservice(ByVal AsmxUrl As String, ByVal SoapActionUrl As String, _
                           ByVal XmlBody As String) As String
        On Error GoTo ErrPos
        Dim XMLVariabl, HTTPVariable
        XMLVariabl = CreateObject("MSXML2.DOMDocument")
        HTTPVariable = CreateObject("MSXML2.XMLHTTP")
        ' Loading synchronously makes sure the document is parsed before its xml is sent.
        XMLVariabl.async = False
        XMLVariabl.loadXML(XmlBody)
        HTTPVariable.open("POST", AsmxUrl, False)
        HTTPVariable.setRequestHeader("Content-Type", "text/xml; charset=utf-8")
        HTTPVariable.setRequestHeader("SOAPAction", SoapActionUrl)
        HTTPVariable.send(XMLVariabl.xml)
        PostWebservice = HTTPVariable.responseText
        HTTPVariable = Nothing
        Exit Function
ErrPos:
        Return ("Error: " & _
             Err.Number & _
             " - " & _
             Err.Description)
    End Function

    Private Sub Command_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Command_Close.Click
        Try
            ' BindGrid runs after this form is disposed, so the feedback list on frmShowFeedBack
            ' is refreshed once the window is gone.
            Me.Close()
            Me.Dispose()
            frmShowFeedBack.BindGrid()
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim ext As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED double-buffers the painting of child controls, which reduces flicker
        ' over the background image.
        ext = ext Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, ext)
    End Sub
End Class
