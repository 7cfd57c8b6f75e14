' Shows one stored feedback message and lets the user send a reply to it. The load handler reads
' the message chosen by modCommon.GlobalFeedBackId and the user's registration details into form
' fields, and the send handler builds its insert statements from those fields. With a connection,
' the reply is stored locally as Sent and the pending row for that id is deleted. Without one, it
' is stored as Pending. Option Compare Text makes string comparisons such as the Pending check
' case-insensitive.
Option Compare Text
Imports DataAccessLayer
Public Class frmFeedBackReply
  ''' <summary>
  ''' These fields are filled by the load handler and read by Command_Send_Click, and they stay
  ''' Nothing when no feedback id is set.
  ''' </summary>
  Dim strFeedbackid As String
  Dim txtName As String
  Dim StrCDKeyNo As String
  Dim strStatus As String
  Dim ReferenceNo As String
  ''' <summary>
  ''' Data access object that supplies both readers used on load.
  ''' </summary>
  Dim fdb As New clsFeedBack


  Private Sub frmFeedBackReply_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim MyReader As OleDb.OleDbDataReader
    Dim strReadStatus As String
    Try
      Call GlobalRevisedFunction.ChangeBackGroundImage(Me)

      ' When no feedback is selected the form opens empty and every field stays unset.
      If modCommon.GlobalFeedBackId = "" Then
        Exit Sub
      Else
        strReadStatus = ""
      End If

      MyReader = fdb.getFeedBack(modCommon.GlobalFeedBackId)

      ' The code assumes a row is returned; if none is, reading a column throws and the catch
      ' handles it.
      MyReader.Read()
      Label_Subject.Text = MyReader("subject")
      ' Stored text uses bare line feeds, but the TextBox needs CR LF to break lines, so "a" LF
      ' "b" becomes two visible lines.
      Text_Message.Text = Replace(MyReader("Message"), vbLf, vbCrLf)

      strFeedbackid = MyReader("FeedbackId").ToString
      strStatus = MyReader("Status")
      ReferenceNo = MyReader("ReferenceNo")
      ' The first reader is closed before the second query opens another reader.
      MyReader.Close()
      MyReader = fdb.getUserRegistrationInfo()
      MyReader.Read()

      txtName = MyReader("Fname")
      StrCDKeyNo = MyReader("CDKey")
      MyReader.Close()
    Catch ex As Exception
      Call getErrorMsg()
    End Try
  End Sub
  Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Dim ExtStyle As Integer
    ExtStyle = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
    ExtStyle = ExtStyle Or NativeWinAPI.WS_EX_COMPOSITED
    NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, ExtStyle)
  End Sub
  Private Sub Command_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command_Send.Click
    Dim StrCDKeyNoInDb As String
    Dim StrMsgId As String
    Dim StrQuery As String
    Dim StrMsg As String
    Dim MachineID As String
    Dim MyReader As OleDb.OleDbDataReader
    Dim objMCol As Object
    Dim objMO As Object
    Dim objWS As Object
    Try
      If Text_Message.Text = "" Then
        ShowMessage("Please Write Message Text", CType(64, MessageBoxButtons), sProdName, MessageBoxIcon.None, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        Exit Sub
      End If
      StrMsgId = ""
      StrQuery = ""
      StrMsg = ""
      MachineID = ""
      ' Queries WMI for the motherboard. If several boards are returned, the last serial number
      ' wins, with dots removed, so "AB.12.3" becomes "AB123".
      objWS = GetObject("WinMgmts:")
      objMCol = objWS.InstancesOf("Win32_BaseBoard")
      For Each objMO In objMCol
        MachineID = Replace(objMO.SerialNumber, ".", "")
      Next

      ' Single quotes are doubled so the text can sit inside SQL string literals, for example
      ' O'Neil becomes O''Neil.
      StrMsgId = IIf(Len(Label_Subject.Text) = 0, "", Replace(Label_Subject.Text, "'", "''"))
      StrMsg = IIf(Len(Trim(Text_Message.Text)) = 0, "", Replace(Text_Message.Text, "'", "''"))

      StrCDKeyNo = IIf((IsDBNull(StrCDKeyNo)), "", StrCDKeyNo)
      txtName = IIf((IsDBNull(txtName)), "", txtName)

      ' In the online branch, the reply row is written with status Sent.
      If (IsConnectionAvailable()) = True Then
        StrQuery = "INSERT INTO dtl_Feedback(CdKeyNo,MachineID,Name,FeedbackID,FeedbackParentId,ReadStatus,Subject,MESSAGE,DateSent,Type,Status,RepliedOn,CDType,ReferenceNumber)"
        StrQuery = StrQuery & "VALUES('" & Replace(StrCDKeyNo, "'", "''") & "',host_id(),'" & Replace(txtName, "'", "''") & "','" & strFeedbackid & "','" & strFeedbackid & "',1,'" & Replace(StrMsgId, "'", "''") & "','" & Replace(StrMsg, "'", "''") & "',GETDATE(),'C','Received',Null,21,'" & ReferenceNo & "')"

        Dim sqlQuery As String = "INSERT INTO Feedback(CdKeyNo,MachineID,Name,FeedbackID,FeedbackParentId,ReadStatus,Subject,MESSAGE,DateSent,Type,Status,RepliedOn,ReferenceNo)"
        sqlQuery = sqlQuery & "VALUES('" & Replace(StrCDKeyNo, "'", "''") & "','" & Replace(MachineID, "'", "''") & "','" & Replace(txtName, "'", "''") & "','" & Replace(strFeedbackid, "'", "''") & "','" & Replace(strFeedbackid, "'", "''") & "',1,'" & StrMsgId & "','" & StrMsg & "',now,'C','Sent',Null,'" & Replace(ReferenceNo, "'", "''") & "')"
        Call ClsDLDataManager.executequery(sqlQuery, True)

        ' Val turns the global id into a number for SrNo, so a non-numeric id gives 0. Only a row
        ' whose status is still Pending is removed.
        sqlQuery = "Delete from FeedBack where SrNo=" & Val(GlobalFeedBackId) & " and Status = 'Pending'"
        Call ClsDLDataManager.executequery(sqlQuery, True)

        Call ShowMessage("Feedback has been sent successfully to Valrelix", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
      Else
        ' In the offline branch, the reply is queued as Pending, except when the opened feedback
        ' is itself Pending, in which case no row is added.
        If strStatus <> "Pending" Then
          Dim sqlQuery As String = "INSERT INTO Feedback(CdKeyNo,MachineID,Name,FeedbackID,FeedbackParentId,ReadStatus,Subject,MESSAGE,DateSent,Type,Status,RepliedOn,ReferenceNo)"
          sqlQuery = sqlQuery & "VALUES('" & Replace(StrCDKeyNo, "'", "''") & "','" & Replace(MachineID, "'", "''") & "','" & Replace(txtName, "'", "''") & "','" & Replace(strFeedbackid, "'", "''") & "','" & Replace(strFeedbackid, "'", "''") & "',1,'" & StrMsgId & "','" & StrMsg & "',now,'C','Pending',Null,'" & Replace(ReferenceNo, "'", "''") & "')"
          Call ClsDLDataManager.executequery(sqlQuery, True)
        End If

        Call ShowMessage("Unable to Connect Valrelix Server!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
      End If
    Catch ex As Exception
      Call getErrorMsg()
    End Try
  End Sub
  Private Sub Command_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command_Close.Click
    Try
      ' After closing, the grid on the frmShowFeedBack default instance is rebound so it reflects
      ' any rows written above.
      Me.Close()
      Me.Dispose()
      My.Forms.frmShowFeedBack.BindGrid()
    Catch ex As Exception
      Call getErrorMsg()
    End Try
  End Sub
End Class
