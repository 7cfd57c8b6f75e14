' Loads the three revised deductor tables for the current organisation, financial year and revised
' quarter, preferring 'U' rows over 'O' rows. The first row of each table is flattened into a
' read-only Table/Field/Value grid. Saved keeps the loaded tables between FillOrgInfo and
' btnSave_Click, so a save only works after a fill. Shown runs the first fill, Modify unlocks the
' grid, and Save writes the edits onto the cached rows, replaces the 'U' rows in one transaction,
' then reloads.
Imports DataAccessLayer

''' <summary>
''' C1 deductor correction: shows the deductor, TDS and responsible-person details of the correction
''' statement (rows RecordFlag 'O' imported from the consolidated file, or the corrected 'U' copy once
''' saved) and saves the edited values as the 'U' copy of OrganizationMasterRevised, OrgTDSDetailRevised
''' and OrgAuthorisedPersonsRevised, which generatefilenew prefers for the batch header. Written from
''' its callers (frmRevisedM step C1) and the tables generatefilenew reads. States are shown and typed by
''' name and kept as their SysCode (PickCode group 4), the value the .tds import stores.
''' </summary>
Public Class frmOrgInfo

    ''' <summary>
    ''' Index t is shared by Tables, Fields and Saved, always 0 to 2.
    ''' </summary>
    Private Shared ReadOnly Tables() As String = {"OrganizationMasterRevised", "OrgTDSDetailRevised", "OrgAuthorisedPersonsRevised"}
    ''' <summary>
    ''' Only these fields appear in the grid. Every other column of the loaded row is carried
    ''' through to the insert unchanged.
    ''' </summary>
    Private Shared ReadOnly Fields()() As String = {
        New String() {"OrgName", "FlatNo", "Premises", "PostOffice", "Area", "City", "State", "Pincode", "EmailId", "Gstinno"},
        New String() {"Pan", "STDCode", "PhNo", "AltEmailId"},
        New String() {"NameSignatory", "PRDesignation", "PRFlatNo", "PRPremises", "PRRoad", "PRArea", "PRCity", "PRState", "PRPin", "PREmail", "PRStdCOde", "PRPhone", "prmobileno", "PRPan"}}
    ''' <summary>
    ''' The first row of each table here becomes the new 'U' row on save, including columns the grid
    ''' does not show.
    ''' </summary>
    Private Saved(2) As DataTable

    Private Function ConnStr() As String
        ' Removes a "Provider=...;" segment, up to its first semicolon, because SqlConnection
        ' rejects that OLE DB keyword.
        Return System.Text.RegularExpressions.Regex.Replace(ClsDLDataManager.sqlConnstr, "Provider.*?;", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    Private Function LoadRows(ByVal table As String, ByVal flag As String) As DataTable
        Dim dt As New DataTable(table)
        ' Only the table name is concatenated, and it always comes from Tables. The filter values
        ' are parameters, with OrgId sent as a string.
        Using cn As New Global.SqlConnection(ConnStr()), cmd As New Global.SqlCommand("SELECT * FROM " & table & " WHERE OrgId = @OrgId AND Finyear = @Finyear AND Quarter = @Quarter AND RecordFlag = @Flag", cn)
            cmd.Parameters.AddWithValue("@OrgId", My.Settings.gCurrentOrgID.ToString)
            cmd.Parameters.AddWithValue("@Finyear", gCurrentFinyear)
            cmd.Parameters.AddWithValue("@Quarter", GlobalRevisedFunction.RevisedQtr)
            cmd.Parameters.AddWithValue("@Flag", flag)
            cn.Open()
            Using rd = cmd.ExecuteReader()
                ' Column types come from the reader's schema, and the save relies on them in
                ' Convert.ChangeType.
                dt.Load(rd)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>Fills the grid with the corrected copy when there is one, else with the original details.</summary>
    Friend Sub FillOrgInfo()
        Dim view As New DataTable
        view.Columns.Add("Table") : view.Columns.Add("Field") : view.Columns.Add("Value")
        For t As Integer = 0 To 2
            Saved(t) = LoadRows(Tables(t), "U")
            ' The 'O' rows are used only when no 'U' row exists yet.
            If Saved(t).Rows.Count = 0 Then Saved(t) = LoadRows(Tables(t), "O")
            ' A table with no rows adds nothing to the grid and is skipped on save.
            If Saved(t).Rows.Count = 0 Then Continue For
            For Each f In Fields(t)
                If Not Saved(t).Columns.Contains(f) Then Continue For
                ' Only the first row is shown. DBNull becomes "".
                Dim value As String = Convert.ToString(Saved(t).Rows(0)(f))
                ' State and PRState hold a SysCode. Val turns empty or non-numeric text into 0
                ' before the name lookup, so "" looks up state 0.
                If f.EndsWith("State") Then value = GlobalRevisedFunction.GetStateName(CInt(Val(value)))
                view.Rows.Add(Tables(t), f, value)
            Next
        Next
        DGOrgInfo.DataSource = view
        DGOrgInfo.ReadOnly = True
        ' Save stays disabled until Modify unlocks the grid.
        btnSave.Enabled = False
        If view.Rows.Count = 0 Then ShowMessage("No deductor details found for this correction statement.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub frmOrgInfo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        FillOrgInfo()
        frmRevisedM.RadPageViewPage1.Enabled = True
    End Sub

    Private Sub frmOrgInfo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the parent's toggle when this form closes.
        frmRevisedM.RadToggleButton1.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
    End Sub

    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click
        DGOrgInfo.ReadOnly = False
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Replaces the 'U' copy of the three tables by the shown rows with the edited values and
    ''' RecordFlag 'U', in one transaction.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Commits the cell still in edit so its text reaches the DataTable before it is read.
        DGOrgInfo.EndEdit()
        Dim view As DataTable = CType(DGOrgInfo.DataSource, DataTable)
        Using cn As New Global.SqlConnection(ConnStr())
            cn.Open()
            Dim tr = cn.BeginTransaction()
            Try
                For t As Integer = 0 To 2
                    ' A table that loaded no rows keeps its existing 'U' rows, because the delete
                    ' below is never reached.
                    If Saved(t) Is Nothing OrElse Saved(t).Rows.Count = 0 Then Continue For
                    Dim row As DataRow = Saved(t).Rows(0)
                    For Each v As DataRow In view.Select("Table = '" & Tables(t) & "'")
                        Dim col = Saved(t).Columns(CStr(v("Field")))
                        Dim s As String = Convert.ToString(v("Value")).Trim
                        ' A typed state name is mapped back to its SysCode inside the transaction.
                        ' An unknown name returns no scalar, becomes "", and the exception rolls
                        ' back all three tables.
                        If s.Length > 0 AndAlso col.ColumnName.EndsWith("State") Then
                            Using q As New Global.SqlCommand("SELECT SysCode FROM getStateOrder WHERE [Text] = @Text", cn, tr)
                                q.Parameters.AddWithValue("@Text", s)
                                s = Convert.ToString(q.ExecuteScalar())
                            End Using
                            If s.Length = 0 Then Throw New ArgumentException("Not a state of the list: " & Convert.ToString(v("Value")))
                        End If
                        ' A blank value in a non-string column becomes DBNull, while a blank
                        ' string stays "". Text that does not convert, such as "abc" in a numeric
                        ' column, throws and rolls back.
                        If s.Length = 0 AndAlso col.DataType IsNot GetType(String) Then row(col) = DBNull.Value Else row(col) = Convert.ChangeType(s, col.DataType)
                    Next
                    ' The row is written as 'U' whether it was loaded from 'O' or 'U', so the 'O'
                    ' rows are never changed.
                    row("RecordFlag") = "U"
                    ' Replaces by delete then insert, inside tr, so a later failure restores the
                    ' previous 'U' row.
                    Using del As New Global.SqlCommand("DELETE FROM " & Tables(t) & " WHERE OrgId = @OrgId AND Finyear = @Finyear AND Quarter = @Quarter AND RecordFlag = 'U'", cn, tr)
                        del.Parameters.AddWithValue("@OrgId", My.Settings.gCurrentOrgID.ToString)
                        del.Parameters.AddWithValue("@Finyear", gCurrentFinyear)
                        del.Parameters.AddWithValue("@Quarter", GlobalRevisedFunction.RevisedQtr)
                        del.ExecuteNonQuery()
                    End Using
                    Dim cols As New List(Of String), prms As New List(Of String)
                    Using ins As New Global.SqlCommand("", cn, tr)
                        ' Parameters are numbered by column ordinal. For example, three columns
                        ' give "VALUES (@p0,@p1,@p2)".
                        For i As Integer = 0 To Saved(t).Columns.Count - 1
                            cols.Add("[" & Saved(t).Columns(i).ColumnName & "]") : prms.Add("@p" & i)
                            ins.Parameters.AddWithValue("@p" & i, row(i))
                        Next
                        ins.CommandText = "INSERT INTO " & Tables(t) & " (" & String.Join(",", cols) & ") VALUES (" & String.Join(",", prms) & ")"
                        ins.ExecuteNonQuery()
                    End Using
                Next
                tr.Commit()
                ShowMessage("Deductor details saved for the correction statement.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Catch ex As Exception
                ' Also undoes the deletes and inserts already done for earlier tables.
                tr.Rollback()
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End Using
        ' Reloads after success or failure, showing what is stored and locking the grid again.
        FillOrgInfo()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
