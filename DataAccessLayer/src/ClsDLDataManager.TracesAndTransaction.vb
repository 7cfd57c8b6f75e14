' Handles stored credential text and atomic query batches. DecryptStringCSI drops seven characters
' from each end of its input and decodes the remaining Base64 as UTF-8. UpdateTracesUserIdPwdToDB
' reads credentials for each organization from an XML file, passes them through EncryptStringCSI
' and writes them to OrganizationMaster. ExecuteTransactionFast runs a list of SQL statements on
' its own connection inside one transaction.
Imports Telerik.WinControls.UI
Imports System.Data.OleDb
Imports GenricClass.CenC2
Partial Public Class ClsDLDataManager

    ''' <summary>
    ''' Any failure yields an empty string instead of an exception. This includes input shorter than
    ''' fourteen characters and a payload that is not valid Base64.
    ''' </summary>
    Public Shared Function DecryptStringCSI(ByVal XMLFilePath As String) As String
        Try
            Dim cipher As String = XMLFilePath
            ' For a 20-character input this keeps the 8th through 13th characters, a 6-character
            ' Base64 payload.
            cipher = cipher.Substring(7, cipher.Length() - 14)
            Dim UE As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
            Dim UniDec As System.Text.Decoder = UE.GetDecoder()
            Dim todecode_byte As Byte() = Convert.FromBase64String(cipher)
            Dim charCount As Integer = UniDec.GetCharCount(todecode_byte, 0, todecode_byte.Length)
            Dim decoded_char As Char() = New Char(charCount - 1) {}
            UniDec.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)
            Dim result As String = New String(decoded_char)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Shared Sub UpdateTracesUserIdPwdToDB(ByVal Glpath As String)
        ' The schema check makes the sub do nothing on databases whose OrganizationMaster lacks
        ' the TracesUserName column.
        Dim strColv As String = GetScalarValue("SELECT count(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OrganizationMaster' AND COLUMN_NAME = 'TracesUserName'")
        If (Convert.ToInt32(strColv) > 0) Then
            ' With no path given, the XML file is looked for beside the application executable.
            If String.IsNullOrEmpty(Glpath) Then Glpath = My.Application.Info.DirectoryPath
            If (System.IO.File.Exists(Glpath & "\TrcDetails.Xml")) Then
                Dim xmlDoc As New System.Xml.XmlDocument()
                xmlDoc.Load(Glpath & "\TrcDetails.Xml")
                For Each node As System.Xml.XmlNode In xmlDoc.SelectNodes("TrcAccount/OrgID")
                    Dim strOrgId As String = node.Attributes("ID").Value
                    Dim strUserId As String = EncryptStringCSI(node.SelectSingleNode("uID").InnerText)
                    Dim strPwd As String = EncryptStringCSI(node.SelectSingleNode("Pwd").InnerText)
                    ' Each OrgID node must have an ID attribute and uID and Pwd children. A
                    ' missing one throws, and nothing here catches it.
                    ClsDLDataManager.executequery("UPDATE OrganizationMaster SET TracesUserName='" & strUserId.Replace("'", "''") & "', TracesPassword='" & strPwd.Replace("'", "''") & "' WHERE OrgId='" & strOrgId.Replace("'", "''") & "'", True)
                Next
            End If
        End If
    End Sub

    Public Shared Function ExecuteTransactionFast(ByVal str As ArrayList) As Boolean
        Dim queryList As List(Of String) = New List(Of String)(str.Cast(Of String)())
        ' An empty batch counts as success without opening a connection.
        If queryList Is Nothing OrElse queryList.Count = 0 Then Return True

        Try
            Using con As New OleDbConnection(filepath)
                con.Open()

                Using transaction = con.BeginTransaction()
                    Using cmd As New OleDbCommand()
                        cmd.Connection = con
                        cmd.Transaction = transaction
                        ' The timeout is in seconds, so each statement may run for up to ten
                        ' minutes.
                        cmd.CommandTimeout = 600

                        For Each query As String In queryList
                            If Not String.IsNullOrWhiteSpace(query) Then
                                cmd.CommandText = query
                                cmd.ExecuteNonQuery()
                            End If
                        Next

                        ' Commit runs only after every statement has succeeded. If any statement
                        ' throws, the transaction is disposed without a commit and rolled back,
                        ' and False is returned.
                        transaction.Commit()
                        Return True
                    End Using
                End Using
            End Using
        Catch ex As Exception
            clsloggerDAL.Clslogger.LogInfo(ex)
            clsloggerDAL.getErrorMsg(ex.Message)
            Return False
        End Try
    End Function

End Class
