' Supplies the short section codes as plain object arrays, either assigned straight to a grid
' combo column's DataSource or returned to the caller, with one variant that starts with an empty
' entry. The lists hold short codes such as "194A", not the stored values such as "94A" that
' FillSectionOld returns. None of the methods reads or changes shared state.
Partial Public Class Section
    ''' <summary>
    ''' The column is late-bound, so any object with a settable DataSource works. A Nothing column
    ''' skips the assignment but still returns True; only an exception from the assignment gives
    ''' False.
    ''' </summary>
    Public Function GetSectionObject(ByVal dgvComboCol As Object) As Boolean
        Dim boolSection As Boolean = False
        Try
            If Not dgvComboCol Is Nothing Then
                dgvComboCol.DataSource = New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "92A", "92B", "92C", "94P", "192A", "193", "194", "194A", "194B", "194BA", "194BAP", "194BB", "194BP", "194C", "194D", "194DA", "194EE", "194F", "194G", "194H", "194I", "194J", "194K", "194LA", "194LB", "194LBA(1)", "194LBA(2)", "194LBA(3)", "194LBA(a)", "194LBA(b)", "194LBA(c)", "194LBB", "194LBC", "194LBC(2)", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "194LD", "194E", "195", "196B", "196C", "196D", "196D(1A)", "194IA", "194IC", "194M", "194N", "194NC", "194NF", "194NFT", "194O", "194Q", "194R", "194RP", "194S", "194SP", "194T"}

            End If
            boolSection = True
        Catch ex As Exception

        End Try

        Return boolSection
    End Function
    ''' <summary>
    ''' Returns a fresh array on each call, so a caller can change it without affecting later calls.
    ''' The result is Nothing only if building the array throws.
    ''' </summary>
    Public Function GetSectionObject() As Object
        Dim ObjSection As Object
        Try
            ObjSection = New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "92A", "92B", "92C", "94P", "192A", "193", "194", "194A", "194B", "194BA", "194BAP", "194BB", "194BP", "194C", "194D", "194DA", "194EE", "194F", "194G", "194H", "194I", "194J", "194K", "194LA", "194LB", "194LBA(1)", "194LBA(2)", "194LBA(3)", "194LBA(a)", "194LBA(b)", "194LBA(c)", "194LBB", "194LBC", "194LBC(2)", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "194LD", "194E", "195", "196B", "196C", "196D", "196D(1A)", "194IA", "194IC", "194M", "194N", "194NC", "194NF", "194NFT", "194O", "194Q", "194R", "194RP", "194S", "194SP", "194T"}

        Catch ex As Exception
            ObjSection = Nothing
        End Try

        Return ObjSection
    End Function
    ''' <summary>
    ''' The leading empty string lets a user choose no section. Every code sits one index later than
    ''' in GetSectionObject, so a position taken from one list cannot be used in the other.
    ''' </summary>
    Public Function GetSectionObjectWithBlank() As Object
        Dim ObjSection As Object
        Try
            ObjSection = New Object() {"", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "92A", "92B", "92C", "94P", "192A", "193", "194", "194A", "194B", "194BA", "194BAP", "194BB", "194BP", "194C", "194D", "194DA", "194EE", "194F", "194G", "194H", "194I", "194J", "194K", "194LA", "194LB", "194LBA(1)", "194LBA(2)", "194LBA(3)", "194LBA(a)", "194LBA(b)", "194LBA(c)", "194LBB", "194LBC", "194LBC(2)", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "194LD", "194E", "195", "196B", "196C", "196D", "196D(1A)", "194IA", "194IC", "194M", "194N", "194NC", "194NF", "194NFT", "194O", "194Q", "194R", "194RP", "194S", "194SP", "194T"}
        Catch ex As Exception
            ObjSection = Nothing
        End Try
        Return ObjSection
    End Function
End Class
