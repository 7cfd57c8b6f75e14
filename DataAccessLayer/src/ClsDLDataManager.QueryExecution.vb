' Runs SQL against the database for the rest of the program through the shared OLE DB connection
' `conn` and command `cmd`. Most methods call `open_connect` first and `close_connect(False)` in a
' `Finally`, so each call uses its own open–close cycle. Two readers and one scalar fallback go to
' SQL Server directly through SqlClient, after removing the Provider key from `sqlConnstr`. Writes
' come in three kinds: plain statements, all-or-nothing transactions, and DataTable saves through
' an `OleDbDataAdapter` with a command builder. `SaveObject` builds a literal INSERT for one row
' and sends it through `executequery`, either on its own or inside the caller's transaction.
Imports System.IO
Imports System.Data
Imports System.Text
Imports System.Data.OleDb
Imports System.Linq
Imports System.Text.RegularExpressions
Imports GenricClass
Imports System.Data.SqlClient
Imports System.Threading

Partial Public Class ClsDLDataManager

#Region " Select Section - Opther Multiple Transaction "
    ''' <summary>
    ''' Each entry is split on "&lt;TN&gt;", and the parts before and after it are passed in that
    ''' order to `GetTableByName`. Entries that are Nothing are skipped. An entry without
    ''' "&lt;TN&gt;" has no second part, so reading `sQry(1)` throws. That failure, like any other,
    ''' is logged and makes the whole result Nothing rather than a partial DataSet.
    ''' </summary>
    Public Shared Function GetDataSetByTableName(ByVal qry As String()) As DataSet
        Dim ds As DataSet = Nothing
        Try
            ds = New DataSet
            open_connect()
            If qry.Length >= 1 Then
                For i As Integer = 0 To qry.Length - 1
                    If Not IsNothing(qry(i)) Then
                        Dim sQry() As String = Split(qry(i).ToString, "<TN>")
                        ds.Tables.Add(GetTableByName(sQry(0).ToString, sQry(1).ToString))
                    End If
                Next
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex.Message)
            ds = Nothing
        Finally
            close_connect(False)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Builds one DataSet from many queries on a single opened connection, with one table per query
    ''' in array order. VB string equality treats Nothing as "", so both empty and Nothing entries
    ''' are skipped. Any failure discards every table and returns Nothing.
    ''' </summary>
    Public Shared Function getDataSet(ByVal qry() As String) As DataSet
        Dim ds As DataSet = Nothing
        Try
            ds = New DataSet
            open_connect()
            If qry.Length >= 1 Then
                For i As Integer = 0 To qry.Length - 1
                    If Not qry(i) = "" Then
                        ds.Tables.Add(getTable(qry(i), True, False))
                    End If
                Next
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex.Message)
            ds = Nothing
        Finally
            close_connect(False)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Unlike its neighbours, this never calls `close_connect`, because the reader still has to
    ''' read through the shared connection. Closing it is left to the caller. The reader also
    ''' depends on the shared `cmd` field, so another call that replaces `cmd` should not run while
    ''' this reader is in use.
    ''' </summary>
    Public Shared Function getDataReader(ByVal qry As String) As OleDbDataReader
        Try
            open_connect()
            cmd = New OleDbCommand(qry, conn)
            getDataReader = cmd.ExecuteReader
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex.Message)
            getDataReader = Nothing
        End Try
    End Function
    Public Shared Function getSqlDataReader(ByVal qry As String) As SqlDataReader
        Dim sSql As String = ""
        Dim sqlconn As SqlConnection = Nothing
        Try
            ' SqlConnection rejects the OLE DB Provider keyword, so the lazy pattern removes
            ' everything from "Provider" to the first semicolon. For example,
            ' "Provider=SQLOLEDB;Data Source=S1;Initial Catalog=D" becomes "Data Source=S1;Initial
            ' Catalog=D".
            sSql = Regex.Replace(sqlConnstr, "Provider.*?;", "", RegexOptions.IgnoreCase)

            sqlconn = New SqlConnection(sSql)
            ' Using disposes only the command. The connection stays open because the returned
            ' reader reads through it, and closing the reader closes the connection.
            Using cmdSql As New SqlCommand(qry, sqlconn)
                sqlconn.Open()
                clsloggerDAL.Clslogger.LogInfo(sqlconn.DataSource)
                getSqlDataReader = cmdSql.ExecuteReader(CommandBehavior.CloseConnection)
            End Using
        Catch ex As Exception
            ' The connection is closed here because no reader took ownership of it. Both
            ' connection strings are logged with their passwords masked before the "9 " error
            ' message.
            If sqlconn IsNot Nothing Then sqlconn.Close()
            clsloggerDAL.Clslogger.LogInfo(MaskConnectionPassword(sqlConnstr))
            clsloggerDAL.Clslogger.LogInfo(MaskConnectionPassword(sSql))
            clsloggerDAL.getErrorMsg("9 " & ex.Message)
            getSqlDataReader = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Keeps the key exactly as written and replaces its value up to the next semicolon. For
    ''' example, "Server=a;pwd = x1;User=b" becomes "Server=a;pwd=*****;User=b". A Nothing input
    ''' returns Nothing, so the logging calls can pass a value that was never set.
    ''' </summary>
    Private Shared Function MaskConnectionPassword(ByVal sConn As String) As String
        If sConn Is Nothing Then
            Return Nothing
        End If
        Return Regex.Replace(sConn, "(Password|Pwd)\s*=[^;]*", "$1=*****", RegexOptions.IgnoreCase)
    End Function
#End Region

#Region " Function to return the Scalar value "
    ''' <summary>
    ''' Makes up to three attempts, 200 ms apart, and opens and closes the connection on each one. A
    ''' Return inside the Try still runs the Finally, so the connection is always closed. NULL,
    ''' DBNull and no-row results all come back as "". An empty string is also what the caller gets
    ''' after the third failure, so the two cases cannot be told apart.
    ''' </summary>
    Public Shared Function GetScalarValue(ByVal qry As String, ByVal ParamArray args() As Object) As String
        For i As Integer = 1 To 3 ' this loop added to rerun the scalar query three times.
            Try
                open_connect()
                cmd = New OleDbCommand(qry, conn)
                ' Values for the ? marks of the query, in their order.
                For Each a As Object In args
                    ' OLE DB binds parameters by position, not by name, so `args` must be in the
                    ' same order as the ? marks in `qry`.
                    cmd.Parameters.AddWithValue("?", a)
                Next
                cmd.CommandTimeout = 60
                Dim o As Object = cmd.ExecuteScalar()
                If Not o Is Nothing AndAlso Not IsDBNull(o) Then
                    Return Convert.ToString(o)
                Else
                    Return ""
                End If
            Catch ex As Exception
                If i = 3 Then
                    clsloggerDAL.Clslogger.LogInfo("Error Message :- " & ex.Message)
                    Return ""
                Else
                    Thread.Sleep(200)
                End If
            Finally
                close_connect(False)
            End Try
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Makes up to five attempts. On each one the OLE DB path runs first, and if it throws, the
    ''' same query is sent straight to SQL Server. Only when the fallback also throws does the outer
    ''' Catch count the attempt. The result is reset to "" at the top of each pass, so a run where
    ''' every attempt fails returns "".
    ''' </summary>
    Public Shared Function GetScalarValueOld(ByVal qry As String) As String
        Dim i As Integer = 0
        Do While True
            GetScalarValueOld = ""
            Try
                i = i + 1
                Try
                    open_connect()
                    cmd = New OleDbCommand(qry, conn)
                    GetScalarValueOld = Convert.ToString(cmd.ExecuteScalar())
                Catch ex As Exception
                    ' Now use sql server direct connection if it fails.
                    Dim sSql As String = Regex.Replace(sqlConnstr, "Provider.*?;", "", RegexOptions.IgnoreCase)
                    Using sqlconn As New SqlConnection(sSql)
                        Using cmdSql As New SqlCommand(qry, sqlconn)
                            sqlconn.Open()
                            clsloggerDAL.Clslogger.LogInfo(sqlconn.DataSource)
                            GetScalarValueOld = Convert.ToString(cmdSql.ExecuteScalar())
                        End Using
                    End Using
                End Try
            Catch ex As Exception
                ' Continue Do still runs the Finally below, so the shared connection is closed
                ' before the next attempt reopens it. On the fifth failure the loop exits with "".
                If i < 5 Then
                    Continue Do
                Else
                    Exit Do
                End If
            Finally
                close_connect(False)
            End Try
            ' Reached only after a successful pass, whether through OLE DB or the fallback, and
            ' stops the retry loop.
            Exit Do
        Loop
    End Function
#End Region

#Region " Function to Execute the multiple query without error message . "
    ''' <summary>
    ''' Runs each non-empty statement on its own, with no transaction. A failing statement does not
    ''' stop the ones after it. False is returned only when something outside the per-statement Try
    ''' fails, such as opening the connection. The statements that succeeded stay applied.
    ''' </summary>
    Public Shared Function executemultiplewithouterror(ByVal str() As String) As Boolean
        Try
            cmd = New OleDbCommand
            cmd.Connection = conn
            open_connect()
            For k As Integer = 0 To str.Length - 1
                If Not str(k) = "" Then
                    Try
                        cmd.CommandText = str(k)
                        cmd.ExecuteNonQuery()
                    Catch exx As Exception
                        ' a failing query is expected here and is skipped.
                    End Try
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        Finally
            close_connect(False)
        End Try
    End Function
    ''' <summary>
    ''' All non-empty statements run in one transaction, in array order. The transaction passed back
    ''' through `rtrdb` is used for the commit and the rollback. The first failure rolls back every
    ''' earlier statement, logs the message with the "1 " prefix and returns False.
    ''' </summary>
    Public Shared Function executeTransaction(ByVal str() As String) As Boolean
        Dim rtrdb As OleDbTransaction = Nothing
        Try
            cmd = New OleDbCommand
            cmd.Connection = conn
            open_connect()
            attachTransaction(rtrdb)
            cmd.Transaction = rtrdb
            For k As Integer = 0 To str.Length - 1
                If Not str(k) = "" Then
                    cmd.CommandText = str(k)
                    cmd.ExecuteNonQuery()
                End If
            Next
            ' The commit is reached only if every statement succeeded, so an empty or all-blank
            ' array commits a transaction that did nothing and returns True.
            rtrdb.Commit()
            Return True
        Catch ex As Exception
            executeTransaction = False
            If rtrdb IsNot Nothing Then rtrdb.Rollback()
            clsloggerDAL.getErrorMsg("1 " & ex.Message)
        Finally
            close_connect(False)
        End Try
    End Function
    ''' <summary>
    ''' Same all-or-nothing behaviour as the array overload, but items are read with ToString and
    ''' each command may run for up to 10 × 60 = 600 seconds. The full exception is logged before
    ''' the rollback, and the message is then reported with the "2 " prefix.
    ''' </summary>
    Public Shared Function executeTransaction(ByVal str As ArrayList) As Boolean
        Dim rtrdb As OleDbTransaction = Nothing
        Dim sInStr As String = ""
        Try
            cmd = New OleDbCommand
            cmd.Connection = conn
            open_connect()
            cmd.CommandTimeout = 10 * 60
            attachTransaction(rtrdb)
            For k As Integer = 0 To str.Count - 1
                If Not str(k).ToString = "" Then
                    sInStr = str(k).ToString
                    cmd.CommandText = str(k).ToString
                    cmd.Transaction = rtrdb
                    cmd.ExecuteNonQuery()
                End If
            Next
            rtrdb.Commit()
            Return True
        Catch ex As Exception
            clsloggerDAL.Clslogger.LogInfo(ex)
            executeTransaction = False
            If rtrdb IsNot Nothing Then rtrdb.Rollback()
            clsloggerDAL.getErrorMsg("2 " & ex.Message)
        Finally
            close_connect(False)
        End Try
    End Function
    ''' <summary>
    ''' Failures return False without logging anything, whatever `ShowMessage` is set to.
    ''' </summary>
    Public Shared Function CreateIndexOnTable(ByVal str As String, Optional ByVal ShowMessage As Boolean = True) As Boolean
        Try
            open_connect()
            cmd = New OleDbCommand(str, conn)
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception

            Return False
        Finally
            close_connect(False)
        End Try
    End Function
    ''' <summary>
    ''' The timeout of 46000 seconds, about 12.8 hours, lets very long statements finish. On failure
    ''' the function returns False, and the message is logged with the "3 " prefix only when
    ''' `ShowMessage` is True.
    ''' </summary>
    Public Shared Function executequery(ByVal str As String, Optional ByVal ShowMessage As Boolean = True) As Boolean
        Try
            open_connect()
            cmd = New OleDbCommand(str, conn)
            cmd.CommandTimeout = 46000
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            executequery = False
            If ShowMessage = True Then
                clsloggerDAL.getErrorMsg("3 " & ex.Message)
            End If
        Finally
            close_connect(False)
        End Try
    End Function
    ''' <summary>
    ''' Runs the statement in the caller's transaction with a 120-second timeout and does not close
    ''' the connection, because the caller still has to commit or roll back on it. A failure is
    ''' logged with "4 " and leaves the function's default result of False. No rollback happens
    ''' here.
    ''' </summary>
    Public Shared Function executequery(ByVal str As String, ByVal trdb As OleDbTransaction) As Boolean
        Try
            open_connect()
            cmd = New OleDbCommand(str, conn, trdb)
            cmd.CommandTimeout = 120
            cmd.ExecuteNonQuery()
            executequery = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg("4 " & ex.Message)
        Finally
        End Try
    End Function
#End Region
#Region " SAVE DATASET"
    ''' <summary>
    ''' For each table, the query "WHERE 1=2" returns no rows but still gives the command builder
    ''' the schema it needs to generate INSERT, UPDATE and DELETE commands. The table's RowState
    ''' values decide which commands run. After a successful update, the caller's table is cleared
    ''' and disposed. A failure is logged with "6 " and returns the default False, and the tables
    ''' already saved stay saved.
    ''' </summary>
    Public Shared Function SaveDS(ByVal DS As DataSet) As Boolean
        Try
            Dim dsnew As New DataSet
            Dim qry As String = ""
            For Each table As DataTable In DS.Tables
                ' The table name is put into the SQL as it stands, so it must be the real database
                ' table name.
                qry = "SELECT * FROM " & table.TableName & " WHERE 1=2;"
                Dim dAdapter As New OleDbDataAdapter(qry, conn)
                Dim cmdBuild As New OleDbCommandBuilder(dAdapter)
                If conn.State = ConnectionState.Closed Then
                    conn.Open()
                End If
                dAdapter.Update(table)
                conn.Close()
                table.Clear()
                table.Dispose()
            Next
            Return True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg("6 " & ex.Message)
        End Try
    End Function
#End Region
#Region "Function to save and update data of datatable"

    Public Shared Function CheckSalaryPresent(ByVal Salaryid As String) As Boolean
        ' Single quotes are doubled so that an ID such as O'Neil cannot break the string literal.
        Dim qry As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(Salaryid, "'", "''") & "'"
        Dim dt As DataTable = getTable(qry, True, False)
        If dt.Rows.Count = 0 Then
            ModCommon.ShowMessage("There is no data present in salary module. This is mandatory to save salary first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' `strQuery` must select the target table's key columns, because with OverwriteChanges the
    ''' generated UPDATE and DELETE commands find rows by primary key only and do not compare the
    ''' other original values. After a successful save the caller's table is cleared and disposed,
    ''' so it cannot be used again.
    ''' </summary>
    Public Shared Function SaveDT(ByVal DTInsert As DataTable, ByVal strQuery As String, Optional ByVal NGuid As String = "") As Boolean
        Try
            Dim dAdapter As New OleDbDataAdapter(strQuery, conn)
            Dim cmdBuild As New OleDbCommandBuilder(dAdapter)
            cmdBuild.ConflictOption = ConflictOption.OverwriteChanges
            If conn.State = ConnectionState.Closed Then
                conn.Open()
            End If
            dAdapter.Update(DTInsert)
            conn.Close()
            DTInsert.Clear()
            DTInsert.Dispose()
            Return True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            conn.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With `ForDelete`, the loop runs once per original row. Each pass deletes the row that is
    ''' currently first, sends that delete to the database, and AcceptChanges then removes it from
    ''' the table so that the next row moves to index 0. For example, with 3 rows there are 3 passes
    ''' and 3 single-row deletes.
    ''' </summary>
    Public Shared Function UpdateDT(ByVal DTInsert As DataTable, ByVal STRQuery As String, ByVal NGuid As String, Optional ByVal ForDelete As Boolean = False) As Boolean
        Try
            Dim dataadp As New OleDbDataAdapter(STRQuery, conn)
            Dim cmd As New OleDbCommandBuilder(dataadp)
            cmd.ConflictOption = ConflictOption.OverwriteChanges
            If ForDelete = True Then
                Dim i As Integer
                For i = 0 To DTInsert.Rows.Count - 1
                    Dim dr As DataRow
                    dr = DTInsert.NewRow
                    dr = DTInsert.Rows(0)
                    dr.Delete()
                    dataadp.Update(DTInsert)
                    DTInsert.AcceptChanges()
                Next
                Return True
            Else
                ' Returns True when at least one row was written. A table with no pending changes
                ' gives 0, and therefore False. Exceptions are logged with "7 " and also return
                ' the default False.
                Dim iResult As Integer = dataadp.Update(DTInsert)
                If iResult <> 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg("7 " & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same first-row delete loop as `UpdateDT`, but the builder keeps its default
    ''' conflict option. The generated DELETE therefore compares the original searchable column
    ''' values, and it fails if the database row has changed since it was read.
    ''' </summary>
    Public Shared Function DeleteDatafromDT(ByVal DTInsert As DataTable, ByVal STRQuery As String, ByVal NGuid As String) As Boolean
        Try
            Dim dataadp As New OleDbDataAdapter(STRQuery, conn)
            Dim cmd As New OleDbCommandBuilder(dataadp)
            Dim i As Integer

            For i = 0 To DTInsert.Rows.Count - 1
                Dim dr As DataRow
                dr = DTInsert.NewRow
                dr = DTInsert.Rows(0)
                dr.Delete()
                dataadp.Update(DTInsert)
                DTInsert.AcceptChanges()
            Next
            Return True

        Catch ex As Exception
            clsloggerDAL.getErrorMsg("8 " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inserts row `rowNo` of `DTInsert` as a single INSERT statement with literal values. It first
    ''' clears older salary rows where that table needs it. `TbName` overrides the target table
    ''' name. When `trdb` is passed, both the pre-delete and the insert run inside that transaction.
    ''' </summary>
    Public Shared Function SaveObject(ByVal DTInsert As DataTable, ByVal CurrentUser As String, Optional ByVal rowNo As Integer = 0, Optional ByRef trdb As OleDbTransaction = Nothing, Optional ByVal TbName As String = "") As Boolean
        Dim strFinalQry As StringBuilder
        Dim strvaues As StringBuilder
        Try
            Try
                Dim sst As String = ""
                ' For the two salary tables, earlier rows for the same EmpID and FinYear with
                ' RecordFlag 'A', 'O' or empty are deleted first, so that the insert replaces
                ' them. A failure here is only logged, and the insert still goes ahead.
                If DTInsert.TableName.ToLower = "EmployeesalaryDetails".ToLower Or DTInsert.TableName.ToLower = "EmployeesalaryDetailsRevised".ToLower Then
                    sst = "Delete from " & DTInsert.TableName & " where RecordFlag in ('A','O','') and Empid = '" & Replace(System.Convert.ToString(DTInsert.Rows(rowNo).Item("EmpID")), "'", "''") & "' and FinYear = " & CStr(System.Convert.ToInt16(DTInsert.Rows(rowNo).Item("FinYear"))) & ""
                    If trdb Is Nothing Then
                        executequery(sst)
                    Else
                        executequery(sst, trdb)
                    End If
                End If
            Catch ex As Exception
                clsloggerDAL.getErrorMsg(ex.Message)
                SaveObject = False
            End Try
            If DTInsert.TableName = "HeadEntryTaxDeposit2013" And DTInsert.Columns.Contains("challan_status_indic") = False Then
                ' The added column has the default type String, so it goes through the string
                ' branch below. For example, a value of 2 is written as '2'.
                Dim col As New DataColumn("challan_status_indic")
                col.DefaultValue = 2
                DTInsert.Columns.Add(col)
            End If

            strFinalQry = New StringBuilder()
            strvaues = New StringBuilder()
            If TbName = "" Then
                TbName = DTInsert.TableName
            End If
            strFinalQry.Append("Insert into " & TbName & " (")
            strvaues.Append(") values (")
            ' Only String, Int64, DateTime, Boolean, Int16, Int32, Decimal, Double and Byte
            ' columns are written. Columns of any other type are left out of both the column list
            ' and the values, so the two lists stay aligned.
            For i As Integer = 0 To DTInsert.Columns.Count - 1
                If DTInsert.Columns(i).DataType.Equals(Type.GetType("System.String")) Or DTInsert.Columns(i).DataType.Equals(Type.GetType("System.Int64")) Then
                    strFinalQry.Append("[" & DTInsert.Columns(i).ColumnName + "],")
                    If TbName = "DeducteeTransactions2013" Or TbName = "HeadEntryTaxDeposit2013" Or TbName = "HeadEntryTaxDeposit" Or TbName = "HeadEntryTaxDepositRevised" Or TbName = "OrganizationMaster" Or TbName = "DeducteeMaster" Then
                        'Here we put num condition when Deductee master 50c Form is not coming with valid month then if we tried to save file then Invalid date conversion.
                        If DTInsert.Columns(i).ColumnName = "ChallanMonth" Then
                            ' Val turns a month that is not a number into 0 instead of failing.
                            ' For example, "7" gives 7 and "abc" gives 0.
                            strvaues.Append(CStr(Val(DTInsert.Rows(rowNo).Item(i).ToString)) & ",")
                        ElseIf Trim(UCase(DTInsert.Columns(i).ColumnName)) = "CREATEDBY" Then
                            strvaues.Append("'" + Replace(Trim(Convert.ToString(CurrentUser)), "'", "''") + "',")
                        ElseIf Trim(UCase(DTInsert.Columns(i).ColumnName)) = "LASTUPDATEDBY" Then
                            strvaues.Append("'" + Replace(Trim(Convert.ToString(CurrentUser)), "'", "''") + "',")
                        ElseIf DTInsert.Columns(i).ColumnName = "BookEntry" Then
                            ' Anything that is not the text "TRUE", ignoring case, is saved as 0.
                            strvaues.Append(Convert.ToString(IIf(Convert.ToString(DTInsert.Rows(rowNo).Item(i)).ToUpper.Trim = "TRUE", "1", "0")) & ",")
                        ElseIf DTInsert.Columns(i).ColumnName = "Recpt24G" Then
                            strvaues.Append("'" + Replace(Trim(Convert.ToString(DTInsert.Rows(rowNo).Item(i))), "'", "''") + "',")
                        ElseIf DTInsert.Columns(i).ColumnName = "DDOSeq" Then
                            strvaues.Append("'" + Replace(Trim(Convert.ToString(DTInsert.Rows(rowNo).Item(i))), "'", "''") + "',")
                        ElseIf DTInsert.Columns(i).ColumnName.ToLower = "createdon" Or DTInsert.Columns(i).ColumnName.ToLower = "lastupdatedon" Or DTInsert.Columns(i).ColumnName.ToLower = "dateofjoining" Or DTInsert.Columns(i).ColumnName.ToLower = "retirementdate" Or DTInsert.Columns(i).ColumnName.ToLower = "dateofbirth" Or DTInsert.Columns(i).ColumnName.ToLower = "datedeposit" Then
                            ' Date columns stored as strings fall back to 01-01-1900 when empty.
                            ' They are then reformatted, so "2014-03-05" becomes '05-Mar-2014'. A
                            ' value that cannot be parsed throws, which ends the whole save with
                            ' False.
                            Dim sDt As String = IIf(DTInsert.Rows(rowNo).Item(i).ToString = "", "01-01-1900", DTInsert.Rows(rowNo).Item(i).ToString).ToString
                            strvaues.Append("'" + Convert.ToString(Format(Convert.ToDateTime(sDt), "dd-MMM-yyyy")) + "',")
                        Else
                            strvaues.Append("'" + Replace(Trim(Convert.ToString(DTInsert.Rows(rowNo).Item(i))), "'", "''") + "',")
                        End If
                    Else
                        strvaues.Append("'" + Replace(Trim(Convert.ToString(DTInsert.Rows(rowNo).Item(i))), "'", "''") + "',")
                    End If

                End If
                If DTInsert.Columns(i).DataType.Equals(Type.GetType("System.DateTime")) Then
                    strFinalQry.Append("[" & DTInsert.Columns(i).ColumnName + "],")
                    ' A DBNull date is written back into the caller's row as 1 Jan 1900, so the
                    ' table itself is changed, not just the SQL.
                    If IsDBNull(DTInsert.Rows(rowNo).Item(i)) Then
                        DTInsert.Rows(rowNo).Item(i) = CDate("01-JAN-1900")
                    End If
                    Dim sDt As String = IIf(DTInsert.Rows(rowNo).Item(i).ToString = "", "01-01-1900", DTInsert.Rows(rowNo).Item(i).ToString).ToString
                    strvaues.Append("'" + Convert.ToString(Format(Convert.ToDateTime(sDt), "dd-MMM-yyyy")) + "',")
                End If

                If DTInsert.Columns(i).DataType.Equals(Type.GetType("System.Boolean")) Then
                    strFinalQry.Append("[" & DTInsert.Columns(i).ColumnName + "],")
                    ' An empty value counts as FALSE. The boolean is then written as a byte:
                    ' "True" gives 1 and "False" gives 0.
                    strvaues.Append(CStr(Convert.ToByte(Convert.ToBoolean(Convert.ToString(IIf(Convert.ToString(DTInsert.Rows(rowNo).Item(i)) = "", "FALSE", Convert.ToString(DTInsert.Rows(rowNo).Item(i))))))) & ",")
                End If
                If DTInsert.Columns(i).DataType.Equals(Type.GetType("System.Int32")) Or DTInsert.Columns(i).DataType.Equals(Type.GetType("System.Int16")) Or DTInsert.Columns(i).DataType.Equals(Type.GetType("System.Decimal")) Or DTInsert.Columns(i).DataType.Equals(Type.GetType("System.Double")) Then
                    strFinalQry.Append("[" & DTInsert.Columns(i).ColumnName + "],")
                    ' Val reads numbers with "." as the decimal point, so "12.5" gives 12.5 and an
                    ' empty value gives 0.
                    strvaues.Append(CStr(Val(DTInsert.Rows(rowNo).Item(i).ToString)) + ",")
                End If
                If DTInsert.Columns(i).DataType.Equals(Type.GetType("System.Byte")) Then
                    strFinalQry.Append("[" & DTInsert.Columns(i).ColumnName + "],")
                    strvaues.Append(CStr(Val(DTInsert.Rows(rowNo).Item(i).ToString)) + ",")
                End If
            Next
            ' Both builders end with a comma. For example, "Insert into T ([A],[B]," and ") values
            ' ('x',5," are joined as "Insert into T ([A],[B]) values ('x',5)".
            strFinalQry.Remove(strFinalQry.Length - 1, 1)
            strvaues = strvaues.Remove(strvaues.Length - 1, 1)
            strFinalQry = strFinalQry.Append(strvaues.ToString + ")")
            Dim ErrrMsg As String = strFinalQry.ToString
            If trdb Is Nothing Then
                ' The single-argument overload logs failures itself because `ShowMessage` defaults
                ' to True. Its Boolean result is returned directly.
                Return executequery(strFinalQry.ToString)
            Else
                Return executequery(strFinalQry.ToString, trdb)
            End If
        Catch ex As Exception
            ' Reached on errors while building the statement, such as a `rowNo` outside the table
            ' or a date that cannot be parsed. Nothing is sent to the database.
            clsloggerDAL.getErrorMsg(ex.Message)
            SaveObject = False
        End Try
    End Function

#End Region
End Class
