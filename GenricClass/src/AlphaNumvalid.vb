''' <summary>
''' Checks text the screens tag "AlphaNumeric": it must hold at least one letter or digit (not
''' only special characters, e.g. "qw87a9a" or "MG Road" pass, "--" and "" fail). A length above
''' zero also limits the text to that many characters; -1 accepts any length.
''' </summary>
Public Class AlphaNumvalid
    Public Function AlphaNumericeformatcheck(ByVal sText As String, ByVal iLength As Integer) As Boolean
        Spatternname = "[A-Za-z0-9]"
        sText = Convert.ToString(sText)
        Return System.Text.RegularExpressions.Regex.IsMatch(sText, Spatternname) AndAlso (iLength <= 0 OrElse sText.Length <= iLength)
    End Function
End Class
