' Builds a fixed list of form and section codes and binds it to combo-style controls.
' UpdateDataTable clears the shared DTSection table and refills it from an inline array. Both fill
' methods call it first, then bind either that shared table or a copy holding only one form's
' rows. FillSectionWithText binds to the passed object directly and shows SectionCode, while
' FillSectionTlsCombo binds through its ComboBox member and shows SectionCode1; both use Value as
' the value member. Every call refills the same DTSection, so a control bound to it unfiltered
' sees the table cleared and reloaded on each later fill.
Partial Public Class Section

    Public Function UpdateDataTable() As DataTable
        ' Clearing first keeps repeated calls from piling duplicate rows into the shared table.
        DTSection.Clear()


        Dim strIgnore As String = ""
        ' Each inner row holds five strings, copied by position into DTSection's columns. Codes
        ' are not unique: the 27Q code 4BA appears twice with different third entries, and three
        ' 26Q rows share the third entry 194I, so nothing may assume one row per code or per
        ' value.
        Dim arrSection(,) As String = {{"27EQ", "A", "A", "A", strIgnore}, {"27EQ", "B", "B", "B", strIgnore}, {"27EQ", "C", "C", "C", strIgnore},
                                     {"27EQ", "D", "D", "D", strIgnore}, {"27EQ", "E", "E", "E", strIgnore}, {"27EQ", "F", "F", "F", strIgnore},
                                     {"27EQ", "G", "G", "G", strIgnore}, {"27EQ", "H", "H", "H", strIgnore}, {"27EQ", "I", "I", "I", strIgnore},
                                     {"27EQ", "J", "J", "J", strIgnore}, {"27EQ", "K", "K", "K", strIgnore}, {"27EQ", "L", "L", "L", strIgnore},
                                     {"27EQ", "M", "M", "M", strIgnore}, {"27EQ", "N", "N", "N", strIgnore}, {"27EQ", "O", "O", "O", strIgnore},
                                     {"27EQ", "P", "P", "P", strIgnore}, {"27EQ", "Q", "Q", "Q", strIgnore},
                                     {"24Q", "92A", "92A", "92A", strIgnore}, {"24Q", "92B", "92B", "92B", strIgnore}, {"24Q", "92C", "92C", "92C", strIgnore},
                                     {"26Q", "2AA", "192A", "2AA", strIgnore}, {"26Q", "193", "193", "193", strIgnore}, {"26Q", "194", "194", "194", strIgnore},
                                     {"26Q", "94A", "194A", "94A", strIgnore}, {"26Q", "94B", "194B", "94B", strIgnore}, {"26Q", "4BB", "194BB", "4BB", strIgnore},
                                     {"26Q", "94C", "194C", "94C", strIgnore}, {"26Q", "94D", "194D", "94D", strIgnore}, {"26Q", "4DA", "194DA", "4DA", strIgnore},
                                     {"26Q", "4EE", "194EE", "4EE", strIgnore},
                                     {"26Q", "94F", "194F", "94F", strIgnore}, {"26Q", "94G", "194G", "94G", strIgnore}, {"26Q", "94H", "194H", "94H", strIgnore},
                                     {"26Q", "94I", "194I", "94I", strIgnore}, {"26Q", "4IA", "194I", "4IA", strIgnore}, {"26Q", "4IB", "194I", "4IB", strIgnore},
                                     {"26Q", "9IA", "194IA", "9IA", strIgnore}, {"26Q", "4JA", "194J", "4JA", strIgnore}, {"26Q", "4JB", "194J", "4JB", strIgnore},
                                     {"26Q", "94J", "194J", "94J", strIgnore}, {"26Q", "94K", "194K", "94K", strIgnore}, {"26Q", "94LA", "194LA", "94LA", strIgnore},
                                     {"26Q", "4BA", "194LBA(1)", "4BA", strIgnore}, {"26Q", "BA1", "194LBA(a)", "BA1", strIgnore},
                                     {"26Q", "BA2", "194LBA(b)", "BA2", strIgnore}, {"26Q", "LBB", "194LBB", "LBB", strIgnore},
                                     {"26Q", "LBC", "194LBC", "LBC", strIgnore},
                                     {"26Q", "4IC", "194IC", "4IC", strIgnore},
                                     {"26Q", "94M", "194M", "94M", strIgnore}, {"26Q", "94N", "194N", "94N", strIgnore}, {"26Q", "4NF", "194NF", "4NF", strIgnore},
                                     {"26Q", "94O", "194O", "94O", strIgnore}, {"27Q", "2AA", "192A", "2AA", strIgnore}, {"27Q", "94E", "194E", "94E", strIgnore},
                                     {"27Q", "4LB", "194LB", "4LB", strIgnore},
                                     {"27Q", "4BA", "194LBA(2)", "4BA", strIgnore}, {"27Q", "BA1", "194LBA(a)", "BA1", strIgnore},
                                     {"27Q", "BA2", "194LBA(b)", "BA2", strIgnore}, {"27Q", "BA3", "194LBA(c)", "BA3", strIgnore},
                                     {"27Q", "4BA", "194LBA(3)", "4BA", strIgnore}, {"27Q", "LBB", "194LBB", "LBB", strIgnore},
                                     {"27Q", "4LC", "194LC", "4LC", strIgnore}, {"27Q", "4LD", "194LD", "4LD", strIgnore}, {"27Q", "195", "195", "195", strIgnore},
                                     {"27Q", "96B", "196B", "96B", strIgnore}, {"27Q", "96C", "196C", "96C", strIgnore}, {"27Q", "96D", "196D", "96D", strIgnore},
                                     {"27Q", "LBC", "194LBC(1)", "LBC", strIgnore},
                                     {"27Q", "94N", "194N", "94N", strIgnore}, {"27Q", "4NF", "194NF", "4NF", strIgnore}
                                    }

        Dim DtR1 As DataRow
        ' GetUpperBound(0) is the last row index, not the count, so the inclusive loop below
        ' visits every row.
        Dim totalrow As Integer = arrSection.GetUpperBound(0)
        For iRow As Integer = 0 To totalrow
            DtR1 = DTSection.NewRow
            ' Copies as many array entries as DTSection has columns, with column i taking the
            ' row's entry i.
            For icol As Integer = 0 To DTSection.Columns.Count - 1
                DtR1.Item(icol) = arrSection(iRow, icol)
            Next
            DTSection.Rows.Add(DtR1)
        Next

        ' Returns the same DTSection instance, so callers that assign the result back to DTSection
        ' keep the one shared table.
        Return DTSection
    End Function

    ''' <summary>
    ''' ComboSection is late-bound, so any object exposing DataSource, DisplayMember and ValueMember
    ''' works. Returns True when binding succeeds and False when any step inside the Try throws.
    ''' </summary>
    Public Function FillSectionWithText(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        Dim fillstatus As Boolean = False
        ' Runs outside the Try, so a failure while rebuilding the table propagates instead of
        ' returning False.
        DTSection = UpdateDataTable()

        Try

            If formcode = "" Then
                ComboSection.DataSource = DTSection
            Else
                ' The copy names its four columns explicitly because ImportRow matches columns by
                ' name; a DTSection column with any other name is not carried over.
                Dim dtnew As New DataTable
                dtnew.Columns.Add("FormNo")
                dtnew.Columns.Add("SectionCode")
                dtnew.Columns.Add("Value")
                dtnew.Columns.Add("SectionCode1")

                ' Single quotes are doubled, as the filter expression syntax requires inside
                ' string literals. If FormNo holds the first array entry, formcode 24Q keeps the
                ' three rows 92A, 92B and 92C.
                For Each DRnewType As DataRow In DTSection.Select("FormNo='" & formcode.Replace("'", "''") & "'")

                    dtnew.ImportRow(DRnewType)
                Next
                ComboSection.DataSource = dtnew

            End If


            ' These are set after DataSource and name columns present in both the full table and
            ' the filtered copy.
            ComboSection.DisplayMember = "SectionCode"
            ComboSection.ValueMember = "Value"

            fillstatus = True
        Catch ex As Exception

        End Try
        ' False means the catch swallowed an error, and the control may already hold the new
        ' DataSource.
        Return fillstatus
    End Function

    ''' <summary>
    ''' Follows the same steps as FillSectionWithText, except that every member is reached through
    ''' ComboSection.ComboBox.
    ''' </summary>
    Public Function FillSectionTlsCombo(ByRef ComboSection As Object, Optional ByVal formcode As String = "") As Boolean
        Dim fillstatus As Boolean = False
        DTSection = UpdateDataTable()

        Try

            If formcode = "" Then
                ComboSection.ComboBox.DataSource = DTSection
            Else
                Dim dtnew As New DataTable
                dtnew.Columns.Add("FormNo")
                dtnew.Columns.Add("SectionCode")
                dtnew.Columns.Add("Value")
                dtnew.Columns.Add("SectionCode1")

                ' An unmatched formcode still yields an empty table, which is then bound.
                For Each DRnewType As DataRow In DTSection.Select("FormNo='" & formcode.Replace("'", "''") & "'")

                    dtnew.ImportRow(DRnewType)
                Next
                ' The filtered table is bound through the control's ComboBox member, as in the
                ' unfiltered branch.
                ComboSection.ComboBox.DataSource = dtnew

            End If


            ' Shows SectionCode1 rather than SectionCode, so this combo can display different text
            ' for the same rows.
            ComboSection.ComboBox.DisplayMember = "SectionCode1"
            ComboSection.ComboBox.ValueMember = "Value"

            fillstatus = True
        Catch ex As Exception

        End Try
        Return fillstatus
    End Function
End Class
