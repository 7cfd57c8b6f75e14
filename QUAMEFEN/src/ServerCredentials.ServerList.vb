''' <summary>The part of ServerCredentials its constructor wires and the repository does not hold.</summary>
Partial Public Class ServerCredentials

    ''' <summary>
    ''' Opening the server list fills it, once, with the SQL Server instances found on this machine
    ''' (ListLocalSqlInstances) and on the network (dtInstances, cached by frmGuruji).
    ''' </summary>
    Private Sub ddlServer_DropDown(sender As Object, e As EventArgs)
        If ddlServer.Items.Count > 0 Then Exit Sub
        Try
            For Each sInstance As String In ListLocalSqlInstances()
                If sInstance.Trim <> "" AndAlso Not ddlServer.Items.Contains(sInstance) Then ddlServer.Items.Add(sInstance)
            Next
            If dtInstances IsNot Nothing Then
                For Each dr As DataRow In dtInstances.Rows
                    Dim sName As String = Convert.ToString(dr("ServerName"))
                    If Convert.ToString(dr("InstanceName")) <> "" Then sName &= "\" & Convert.ToString(dr("InstanceName"))
                    If Not ddlServer.Items.Contains(sName) Then ddlServer.Items.Add(sName)
                Next
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
