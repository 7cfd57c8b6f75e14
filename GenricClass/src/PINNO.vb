''' <summary>
''' Accepts exactly six digits with a nonzero first digit, matched via the shared pattern: 560001
''' passes, 060001 and 56001 fail.
''' </summary>
Public Class PINNO
    ' check the PIN Code Format
    Public Function PINformatcheck(ByVal PINCode As String) As Boolean

        Spatternname = "^[1-9][0-9]{5}$"
        If (System.Text.RegularExpressions.Regex.IsMatch(PINCode, Spatternname)) = False Then
            PINformatcheck = False
        Else
            PINformatcheck = True
        End If
        Return PINformatcheck
    End Function
End Class
