Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Collects into a list the payees of DeducteeMaster that match one split import line:
    ''' index 6 is the PAN, 7 the PAN reference number and 8 the name. List1 also compares the
    ''' reference number; List2 and List3 compare name and PAN only. The quarter is not compared.
    ''' </summary>
    Friend NotInheritable Class DataLists
        Private ReadOnly items As String()
        Private ReadOnly found As List(Of etdsFvuDataSet.DeducteeMaster)
        Private ReadOnly quarter As Integer

        Public Sub New(ByVal emitems As String(), ByVal list As List(Of etdsFvuDataSet.DeducteeMaster), ByVal currquarter As Integer)
            items = emitems
            found = list
            quarter = currquarter
        End Sub

        Private Function SameNameAndPan(ByVal s As etdsFvuDataSet.DeducteeMaster) As Boolean
            Return s.FirstName = ModCommon.ReplaceExtraSpaces(items(8).Replace("'", "''")) And s.PAN = items(6)
        End Function

        Friend Sub List1(ByVal s As etdsFvuDataSet.DeducteeMaster)
            If SameNameAndPan(s) And s.PanRefNumber = items(7) Then found.Add(s)
        End Sub

        Friend Sub List2(ByVal s As etdsFvuDataSet.DeducteeMaster)
            If SameNameAndPan(s) Then found.Add(s)
        End Sub

        Friend Sub List3(ByVal s As etdsFvuDataSet.DeducteeMaster)
            If SameNameAndPan(s) Then found.Add(s)
        End Sub
    End Class

    ''' <summary>
    ''' The same matchers over DeducteeMasterRevised, which holds a row per quarter, so each also
    ''' compares the quarter.
    ''' </summary>
    Friend NotInheritable Class datalistsRevised
        Private ReadOnly items As String()
        Private ReadOnly found As List(Of etdsFvuDataSet.DeducteeMasterRevised)
        Private ReadOnly quarter As Integer

        Public Sub New(ByVal emitems As String(), ByVal list As List(Of etdsFvuDataSet.DeducteeMasterRevised), ByVal currquarter As Integer)
            items = emitems
            found = list
            quarter = currquarter
        End Sub

        Private Function SameNamePanAndQuarter(ByVal s As etdsFvuDataSet.DeducteeMasterRevised) As Boolean
            Return s.FirstName = ModCommon.ReplaceExtraSpaces(items(8).Replace("'", "''")) And s.PAN = items(6) And s.Quarter = quarter
        End Function

        Friend Sub List1(ByVal s As etdsFvuDataSet.DeducteeMasterRevised)
            If SameNamePanAndQuarter(s) And s.PanRefNumber = items(7) Then found.Add(s)
        End Sub

        Friend Sub List2(ByVal s As etdsFvuDataSet.DeducteeMasterRevised)
            If SameNamePanAndQuarter(s) Then found.Add(s)
        End Sub

        Friend Sub List3(ByVal s As etdsFvuDataSet.DeducteeMasterRevised)
            If SameNamePanAndQuarter(s) Then found.Add(s)
        End Sub
    End Class
End Class
