Public Class eMailid
    ' check the E-mail ID Format
    Public Function mailformatcheck(ByVal MailId As String) As Boolean

        ' name@domain.tld: mail@mail.com and a.b-c@x.co.in pass, while mail@mail, @mail.com and mail mail@x.com fail.
        Spatternname = "^[A-Za-z0-9._%+-]+@[A-Za-z0-9-]+(\.[A-Za-z0-9-]+)*\.[A-Za-z]{2,}$"
        If (System.Text.RegularExpressions.Regex.IsMatch(MailId, Spatternname)) = False Then
            mailformatcheck = False
        Else
            mailformatcheck = True
        End If
        Return mailformatcheck
    End Function
End Class
