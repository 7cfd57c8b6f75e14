''' <summary>
''' Accepts four uppercase letters, five digits, then one uppercase letter, matched via the shared
''' pattern: ABCD12345E passes, ABCD1234E fails.
''' </summary>
Public Class TAN
    Public Function Tanformatcheck(ByVal TANNumber As String) As Boolean

        Spatternname = "^[A-Z]{4}[0-9]{5}[A-Z]{1}$"
        If (System.Text.RegularExpressions.Regex.IsMatch(TANNumber, Spatternname)) = False Then
            Tanformatcheck = False
        Else
            Tanformatcheck = True
        End If
        Return Tanformatcheck
    End Function

End Class
