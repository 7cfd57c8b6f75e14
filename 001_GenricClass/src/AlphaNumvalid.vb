''' <summary>
''' Checks text the return screens tag "AlphaNumeric" (e.g. qw87a9a): letters and digits only.
''' A length above zero also requires exactly that many characters; -1 accepts any length.
''' </summary>
Public Class AlphaNumvalid
    Public Function AlphaNumericeformatcheck(ByVal sText As String, ByVal iLength As Integer) As Boolean
        Spatternname = "^[A-Za-z0-9]" & If(iLength > 0, "{" & iLength & "}", "+") & "$"
        Return System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(sText), Spatternname)
    End Function
End Class
