''' <summary>Checks a cheque / DD number the challan screens tag "Cheque": digits only, at most 15.</summary>
Public Class chequeValid
    Public Function ChequeNoformatcheck(ByVal sChequeNo As String) As Boolean
        Spatternname = "^[0-9]{1,15}$"
        Return System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(sChequeNo).Trim, Spatternname)
    End Function
End Class
