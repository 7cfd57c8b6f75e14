''' <summary>
''' Accepts the literal values PANNOTAVBL, PANINVALID and PANAPPLIED outright; otherwise requires
''' five uppercase letters, four digits and one uppercase letter, so ABCDE1234F passes and
''' abcde1234f fails.
''' </summary>
Public Class PANDeductee
    ' check the PAN No. Format
    Public Function Panformatcheck(ByVal pannumber As String) As Boolean
        If (pannumber = "PANNOTAVBL" Or pannumber = "PANINVALID" Or pannumber = "PANAPPLIED") Then
            Panformatcheck = True
            Exit Function
        End If
        Spatternname = "^[A-Z]{5}[0-9]{4}[A-Z]{1}$"
        If (System.Text.RegularExpressions.Regex.IsMatch(pannumber, Spatternname)) = False Then
            Panformatcheck = False
        Else
            Panformatcheck = True
        End If
        Return Panformatcheck
    End Function

End Class
