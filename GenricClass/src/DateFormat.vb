''' <summary>
''' Checks the date text the return screens take: day/month/year as dd/mm/yyyy (spaces around the
''' slashes allowed), and the date must exist.
''' </summary>
Public Class DateFormat
    Public Function Dateformatcheck(ByVal DateText As String) As Boolean
        Dim d As Date
        Return Date.TryParseExact(Replace(Convert.ToString(DateText), " ", ""), {"dd/MM/yyyy", "d/M/yyyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d)
    End Function
End Class
