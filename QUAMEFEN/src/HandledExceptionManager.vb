''' <summary>
''' The dialog getErrorMsg shows for a handled error: what happened, what to do and the error
''' itself, which also goes to the error log.
''' </summary>
Public Class HandledExceptionManager

    Public Enum UserErrorDefaultButton
        [Default] = 0
        Button1 = 1
        Button2 = 2
        Button3 = 3
    End Enum

    Public Shared Function ShowDialog(ByVal sHeader As String, ByVal sWhatHappened As String, ByVal sWhatToDo As String, ByVal ex As Exception,
                                      ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                                      Optional ByVal defaultButton As UserErrorDefaultButton = UserErrorDefaultButton.Default) As DialogResult
        If ex IsNot Nothing Then Clslogger.LogInfo(ex)
        Dim sText As String = sWhatHappened & If(sWhatToDo <> "", vbCrLf & vbCrLf & sWhatToDo, "") & If(ex IsNot Nothing, vbCrLf & vbCrLf & ex.Message, "")
        Dim db As MessageBoxDefaultButton = If(defaultButton = UserErrorDefaultButton.Button2, MessageBoxDefaultButton.Button2,
                                              If(defaultButton = UserErrorDefaultButton.Button3, MessageBoxDefaultButton.Button3, MessageBoxDefaultButton.Button1))
        Return MessageBox.Show(sText, sHeader, buttons, icon, db)
    End Function
End Class
