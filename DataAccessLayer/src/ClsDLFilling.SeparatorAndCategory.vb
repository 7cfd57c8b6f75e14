' Members of ClsDLFilling that the return-file writers use and the other parts do not declare.
Partial Public Class ClsDLFilling

    ''' <summary>Field separator of the NSDL FVU text records (the other writers put a literal "^").</summary>
    Private Const HAT As String = "^"

    ''' <summary>
    ''' Category of employee written after the name in the 24Q SD and 94P records: W, S, O or G,
    ''' worked out by the default property EmpCategory from salary row ind.
    ''' </summary>
    Private Function Address(ByVal ind As Integer, ByVal FinYear As Integer) As String
        Return Me(ind, FinYear)
    End Function

End Class
