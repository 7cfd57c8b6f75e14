Public Class BSRCode
    ' check the BSR Code Format
    Public Function BSRCodeformatcheck(ByVal BSRCodeNo As String) As Boolean

        ' Seven digits, leading zeros allowed: 0001077 passes, while 001077 and 00010A7 fail.
        Spatternname = "^[0-9]{7}$"
        If (System.Text.RegularExpressions.Regex.IsMatch(BSRCodeNo, Spatternname)) = False Then
            BSRCodeformatcheck = False
        Else
            BSRCodeformatcheck = True
        End If
        Return BSRCodeformatcheck
    End Function
End Class
