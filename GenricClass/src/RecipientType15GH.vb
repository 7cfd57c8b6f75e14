''' <summary>
''' Holds nine fixed recipient-type labels in a list, binds them to a list control, and converts
''' between a label and its zero-based position, either through the control's items or through the
''' list itself.
''' </summary>
Public Class RecipientType15GH
    Dim RecptType15GHArray As ArrayList
    Public Sub New()
        RecptType15GHArray = New ArrayList
        RecptType15GHArray.Add("Individual")
        RecptType15GHArray.Add("HUF")
        RecptType15GHArray.Add("AOP/BOI")
        RecptType15GHArray.Add("AOP(trust)")
        RecptType15GHArray.Add("Local Authority")
        RecptType15GHArray.Add("Artifical Juridical Person")
        RecptType15GHArray.Add("Co-operative Society")
        RecptType15GHArray.Add("Co-operative Bank")
        RecptType15GHArray.Add("Private Discretionary Trust")

    End Sub
    Public Function FillRecptType15GH(ByRef ComboOrgType As Object) As Boolean
        Dim blnValue As Boolean = False
        Try
            ComboOrgType.DataSource = RecptType15GHArray
            blnValue = True
        Catch ex As Exception

        End Try
        Return blnValue
    End Function


    Public Function GetRecptType15GH(ByVal CmRecpttype As Object, ByVal ind As Integer) As String

        Dim strRecpt As String = ""

        Try

            ' Unlike GetMinister, ind here is zero-based: 0 gives "Individual" and 8 gives
            ' "Private Discretionary Trust".
            strRecpt = CmRecpttype.Items.Item(ind)

        Catch ex As Exception

        End Try
        Return strRecpt
    End Function

    Public Function GetRecptType15GH(ByVal ind As Integer) As String

        Dim strRecpt As String = ""

        Try

            strRecpt = Convert.ToString(RecptType15GHArray.Item(ind))

        Catch ex As Exception

        End Try
        Return strRecpt
    End Function

    Public Function GetRecptType15GHIndex(ByVal cmRecpttype As Object, ByVal Stname As String) As Integer
        Dim intInd As Integer

        Try
            ' IndexOf matches the whole label exactly and returns -1 when it is absent. If the
            ' call throws, intInd keeps its default 0, which reads the same as "Individual".
            intInd = cmRecpttype.Items.IndexOf(Stname)
        Catch ex As Exception

        End Try

        Return intInd
    End Function

    Public Function GetRecptType15GHIndex(ByVal Stname As String) As Integer
        Dim intInd As Integer

        Try
            ' Gives the same result as the control overload when the control was bound by
            ' FillRecptType15GH, since both hold the same labels in the same order.
            intInd = RecptType15GHArray.IndexOf(Stname)
        Catch ex As Exception

        End Try

        Return intInd
    End Function
End Class
