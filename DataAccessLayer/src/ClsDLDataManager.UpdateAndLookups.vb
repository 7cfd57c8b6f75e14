' Turns DataTable rows into INSERT and UPDATE statements, syncs whole tables, and offers lookups
' and schema queries over the OleDb database. SaveObjectRevised and UpdateObject build SQL text
' column by column from each column's .NET type. saveCompleteTable, updateCompleteTable and
' insertTable loop over rows and pass each one to those methods or to SaveObject. Most methods
' share the class-level conn and Adap, so overlapping calls would share them. A transaction from
' attachTransaction lives on conn, and the caller must commit or roll it back. The Old readers
' connect through the OldFilePath setting, which setFilename writes.
Imports System.Data.OleDb
Imports System.Text

Imports System.Data.SqlTypes

Partial Public Class ClsDLDataManager

    ''' <summary>
    ''' Builds one INSERT for row rowNo, into TbName when given, else into the DataTable's own name.
    ''' Only String, DateTime, Boolean, Int16, Int32, Decimal, Double and Byte columns are emitted;
    ''' columns of any other type are left out of both lists. Example: a String column Name holding
    ''' O'Hara and a Decimal column Amt holding 5 give Insert into T([Name],[Amt])
    ''' values('O''Hara',5).
    ''' </summary>
    Public Shared Function SaveObjectRevised(ByVal DTInsert As DataTable, ByVal CurrentUser As String,
           Optional ByVal rowNo As Integer = 0, Optional ByRef trdb As OleDbTransaction = Nothing, Optional TbName As String = "") As Boolean
        SaveObjectRevised = False
        Try

            Try

                ' For the two salary tables, the existing row with the same EmpID and FinYear is
                ' deleted first, so the insert acts as a replace. A failure here is only logged;
                ' the insert still runs, and its result decides the return value.
                If DTInsert.TableName.ToLower = "EmployeesalaryDetails".ToLower Or DTInsert.TableName.ToLower = "EmployeesalaryDetailsRevised".ToLower Then

                    Dim strdelQuery As String = "Delete from " & DTInsert.TableName & " where Empid = '" & Replace(Convert.ToString(DTInsert.Rows(rowNo)("EmpID")), "'", "''") & "' and FinYear = " & CInt(Convert.ToInt16(DTInsert.Rows(rowNo)("FinYear"))) & ""

                    If trdb Is Nothing Then
                        executequery(strdelQuery, True)
                    Else
                        executequery(strdelQuery, trdb)
                    End If

                End If


            Catch ex As Exception
                clsloggerDAL.getErrorMsg(ex.Message)
                SaveObjectRevised = False
            End Try

            Dim strBuild As New Text.StringBuilder
            Dim strvalues As New Text.StringBuilder
            Dim strquery As String
            ' Create the INSERT statement
            'Get the list of columns to insert into
            If TbName = "" Then
                TbName = DTInsert.TableName
            End If
            strBuild.Append("Insert into " & TbName & "(")
            strvalues.Append(") values(")

            For iLoop As Integer = 0 To DTInsert.Columns.Count - 1
                If (DTInsert.Columns(iLoop).DataType.Equals(Type.GetType("System.String"))) Then
                    'Means this is string field
                    strBuild.Append("[" & DTInsert.Columns(iLoop).ColumnName & "],")
                    If TbName = "HeadEntryTaxDeposit" Or TbName = "HeadEntryTaxDepositRevised" Then
                        If DTInsert.Columns(iLoop).ColumnName = "ChallanMonth" Then
                            ' In the tax-deposit tables, ChallanMonth is a string column written
                            ' unquoted as a number. CreatedBy takes CurrentUser rather than the
                            ' row's value.
                            strvalues.Append(Val(DTInsert.Rows(rowNo)(iLoop).ToString) & ",")
                        Else
                            If Trim(UCase(DTInsert.Columns(iLoop).ColumnName)) = "CREATEDBY" Then
                                strvalues.Append("'" & Replace(Trim(Convert.ToString(CurrentUser)), "'", "''") & "',")

                            Else

                                strvalues.Append("'" & Replace(Trim(Convert.ToString(DTInsert.Rows(rowNo)(iLoop))), "'", "''") & "',")
                            End If
                        End If
                    Else
                        strvalues.Append("'" & Replace(Trim(Convert.ToString(DTInsert.Rows(rowNo)(iLoop))), "'", "''") & "',")
                    End If


                End If
                If (DTInsert.Columns(iLoop).DataType.Equals(Type.GetType("System.DateTime"))) Then

                    strBuild.Append("[" & DTInsert.Columns(iLoop).ColumnName & "],")
                    ' A null date is overwritten with the default date in the caller's DataTable
                    ' itself. It is then written as the day, the abbreviated month name and the
                    ' four-digit year.
                    If IsDBNull(DTInsert.Rows(rowNo)(iLoop)) Then DTInsert.Rows(rowNo)(iLoop) = CDate("01-JAN-1900")
                    strvalues.Append("'" & Convert.ToString(If(DTInsert.Rows(rowNo)(iLoop).ToString = "", "01-01-1900", Format(DTInsert.Rows(rowNo)(iLoop), "dd-MMM-yyyy"))) & "',")

                End If
                If (DTInsert.Columns(iLoop).DataType.Equals(Type.GetType("System.Boolean"))) Then
                    strBuild.Append("[" & DTInsert.Columns(iLoop).ColumnName & "],")
                    ' An empty value is written as FALSE; anything else is written as its text,
                    ' such as True.
                    strvalues.Append(Convert.ToString(If(Convert.ToString(DTInsert.Rows(rowNo)(iLoop)) = "", "FALSE", Convert.ToString(DTInsert.Rows(rowNo)(iLoop)))) & ",")
                End If
                If (DTInsert.Columns(iLoop).DataType.Equals(Type.GetType("System.Int32")) Or DTInsert.Columns(iLoop).DataType.Equals(Type.GetType("System.Int16")) Or DTInsert.Columns(iLoop).DataType.Equals(Type.GetType("System.Decimal"))) Or DTInsert.Columns(iLoop).DataType.Equals(Type.GetType("System.Double")) Or DTInsert.Columns(iLoop).DataType.Equals(Type.GetType("System.Byte")) Then
                    'Means this is numeric field
                    strBuild.Append("[" & DTInsert.Columns(iLoop).ColumnName & "],")
                    ' Val reads the leading number of the text. So 12.5 stays 12.5, a blank or
                    ' null gives 0, and text such as 7abc gives 7.
                    strvalues.Append(Val(DTInsert.Rows(rowNo)(iLoop).ToString) & ",")
                End If

            Next

            ' Removes the trailing comma left after the last column in each list before the two
            ' halves are joined.
            strBuild.Remove(strBuild.Length - 1, 1)

            strvalues = strvalues.Remove(strvalues.Length - 1, 1)
            strBuild = strBuild.Append(strvalues.ToString & ")")
            strquery = strBuild.ToString
            ' With no transaction, the statement goes through the boolean executequery overload;
            ' otherwise it runs on the caller's transaction.
            If trdb Is Nothing Then
                SaveObjectRevised = executequery(strBuild.ToString, True)
            Else
                SaveObjectRevised = executequery(strBuild.ToString, trdb)
            End If


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex.Message)
            SaveObjectRevised = False
        End Try

    End Function

    'This function is used to add all rows in a DataTable.
    Public Shared Function saveCompleteTable(ByVal DTinsert As DataTable, ByVal CurrentUser As String, Optional ByRef trdb As OleDbTransaction = Nothing) As Boolean
        Dim iLoop As Integer

        Try
            saveCompleteTable = False
            ' Each row is inserted through SaveObject on the caller's transaction. The result is
            ' True once the loop ends without an exception, and an exception rolls that
            ' transaction back.
            For iLoop = 0 To DTinsert.Rows.Count - 1
                SaveObject(DTinsert, CurrentUser, iLoop, trdb, "")
            Next
            saveCompleteTable = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            If trdb IsNot Nothing Then trdb.Rollback()
        End Try

    End Function
    Public Shared Function updateCompleteTable(ByVal DTUpdate As DataTable, ByVal PKUpdate As String, ByVal CurrentUser As String, Optional ByRef trdb As OleDbTransaction = Nothing) As Boolean
        Dim iLoop As Integer
        Dim PKValue As String = ""

        Try
            PKValue = ""
            updateCompleteTable = False
            For iLoop = 0 To DTUpdate.Rows.Count - 1
                ' Builds the key condition used for the lookup, update and delete. A PKUpdate of
                ' Rowid with value 7 gives Rowid='7', so the key is always compared as quoted
                ' text.
                PKValue = PKUpdate & "='" & Replace(DTUpdate.Rows(iLoop)(PKUpdate).ToString, "'", "''") & "'"

                Dim rd As OleDbDataReader
                rd = getDataReader("select * from " & DTUpdate.TableName & " where " & PKValue)
                rd.Read()

                ' An existing row is updated, and a missing row with a blank key is inserted as
                ' new. A non-blank key that finds no row leads to a delete with that key. Any step
                ' that returns False throws, which rolls back the caller's transaction and returns
                ' False.
                If rd.HasRows Then
                    If UpdateObject(DTUpdate, CurrentUser, PKValue, PKUpdate, trdb, iLoop, "") = False Then
                        Throw New Exception("Invalid query")
                    End If
                Else
                    If DTUpdate.Rows(iLoop)(PKUpdate).ToString = "" Then
                        If SaveObject(DTUpdate, CurrentUser, iLoop, trdb, "") = False Then
                            Throw New Exception("Invalid query")
                        End If
                    Else

                        If executequery("delete " & DTUpdate.TableName & " Where " & PKValue, trdb) = False Then
                            Throw New Exception("Invalid query")
                        End If
                    End If

                End If

            Next
            updateCompleteTable = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            If trdb IsNot Nothing Then trdb.Rollback()
        End Try
    End Function
    ''' <summary>
    ''' Builds one UPDATE for row rowNo of TbName, or of the DataTable's name, uses Condition as the
    ''' WHERE clause and runs it on trdb. Only string columns are checked against Pk and CreatedBy,
    ''' so a key or CreatedBy column of another type is still written into the SET list.
    ''' </summary>
    Public Shared Function UpdateObject(ByVal DTUpdate As DataTable, ByVal CurrentUser As String,
        ByVal Condition As String, ByVal Pk As String,
        Optional ByRef trdb As OleDbTransaction = Nothing, Optional rowNo As Integer = 0, Optional TbName As String = "") As Boolean
        Dim query As String
        UpdateObject = False
        Try
            If TbName = "" Then
                TbName = DTUpdate.TableName
            End If

            Dim QueryHeader As String = ""
            query = "update " & TbName & " set "
            Dim strBuild As New System.Text.StringBuilder
            strBuild.Append(query)

            For iLoop = 0 To DTUpdate.Columns.Count - 1
                If DTUpdate.Columns(iLoop).DataType.Equals(Type.GetType("System.String")) And UCase(DTUpdate.Columns(iLoop).ColumnName) <> UCase(Pk) And DTUpdate.Columns(iLoop).ColumnName <> "CreatedBy" Then

                    If DTUpdate.Columns(iLoop).ColumnName = "DDNameT" Then

                        ' A null DDNameT is replaced with an empty string in the caller's
                        ' DataTable before it is written.
                        If IsDBNull(DTUpdate.Rows(rowNo)(iLoop)) Then
                            DTUpdate.Rows(rowNo)(iLoop) = ""
                        End If

                    End If
                    strBuild.Append("[" & DTUpdate.Columns(iLoop).ColumnName & "] = '" & Convert.ToString(DTUpdate.Rows(rowNo)(iLoop)).Replace("'", "''") & "', ")
                End If
                If (DTUpdate.Columns(iLoop).DataType.Equals(Type.GetType("System.DateTime"))) Then
                    If IsDBNull(DTUpdate.Rows(rowNo)(iLoop)) Then DTUpdate.Rows(rowNo)(iLoop) = CDate("01-JAN-1900")
                    ' Null or blank dates are first set to the default date in the caller's
                    ' DataTable, so the formatted branch is the one that normally runs.
                    If Trim(Convert.ToString(DTUpdate.Rows(rowNo)(iLoop))) = "" Then DTUpdate.Rows(rowNo)(iLoop) = CDate("01-JAN-1900")

                    strBuild.Append("[" & DTUpdate.Columns(iLoop).ColumnName & "] = '" & Convert.ToString(If(DTUpdate.Rows(rowNo)(iLoop).ToString = "", "'01-01-1900'", Format(DTUpdate.Rows(rowNo)(iLoop), "dd-MMM-yyyy"))) & "', ")

                End If
                If (DTUpdate.Columns(iLoop).DataType.Equals(Type.GetType("System.Boolean"))) Then
                    If IsDBNull(DTUpdate.Rows(rowNo)(iLoop)) Then DTUpdate.Rows(rowNo)(iLoop) = 0
                    ' Booleans are written as 1 or 0; a null is stored back into the row as 0
                    ' first.
                    strBuild.Append("[" & DTUpdate.Columns(iLoop).ColumnName & "] = " & Convert.ToByte(DTUpdate.Rows(rowNo)(iLoop)) & ", ")
                End If
                If DTUpdate.Columns(iLoop).DataType.Equals(Type.GetType("System.Int32")) Or DTUpdate.Columns(iLoop).DataType.Equals(Type.GetType("System.Int16")) Or DTUpdate.Columns(iLoop).DataType.Equals(Type.GetType("System.Decimal")) Or DTUpdate.Columns(iLoop).DataType.Equals(Type.GetType("System.Double")) Or DTUpdate.Columns(iLoop).DataType.Equals(Type.GetType("System.Byte")) Then
                    'Means this is numeric field
                    strBuild.Append("[" & DTUpdate.Columns(iLoop).ColumnName & "] = " & Val(Convert.ToString(DTUpdate.Rows(rowNo)(iLoop))) & ", ")
                End If

            Next

            ' Each assignment ends with a comma and a space. This removes the comma before the
            ' last space, leaving the SET list ready for the WHERE clause.
            strBuild = strBuild.Remove(strBuild.Length - 2, 1)

            QueryHeader = strBuild.ToString

            ' A blank Condition adds no WHERE, so the update then applies to every row of the
            ' table.
            If Trim(Condition) <> "" Then
                strBuild.Append(" where " & Condition)
            End If

            query = strBuild.ToString()

            UpdateObject = executequery(strBuild.ToString, trdb)


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            UpdateObject = False
        Finally

        End Try

    End Function

    Public Function ReturnSQLScalar(ByVal SQL As String, Con As OleDbConnection) As Object
        Dim CMD As OleDbCommand
        CMD = New OleDbCommand(SQL, Con)

        Try
            ReturnSQLScalar = CMD.ExecuteScalar
            ' Only a missing result becomes 0; a database null is returned as DBNull. Errors also
            ' yield 0 after logging.
            If ReturnSQLScalar Is Nothing Then ReturnSQLScalar = 0
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ReturnSQLScalar = 0
        End Try
    End Function
    Public Shared Function attachTransaction(ByRef trdb As OleDbTransaction) As Boolean
        Try
            attachTransaction = False
            open_connect()
            ' The transaction is bound to the shared conn, so every statement for it must run on
            ' that connection.
            trdb = conn.BeginTransaction
            trdb.InitializeLifetimeService()
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function
    Public Shared Function ReturnDT(
  ByVal SQLQuery As String) As DataTable

        ReturnDT = New DataTable

        Try

            ' Fill uses the shared conn. On failure, the error is logged and the empty table
            ' created above is returned.
            Adap = New OleDbDataAdapter(SQLQuery, conn)

            Adap.Fill(ReturnDT)

            Return ReturnDT


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function

    ''' <summary>
    ''' 'For Converting Old to New Database
    ''' </summary>
    ''' <param name="path"></param>
    Public Shared Sub setFilename(ByVal path As String)
        ' Stores the current filepath value as the OldFilePath setting and saves it. It then
        ' serves as the connection string for the Old readers.
        My.Settings.OldFilePath = filepath
        My.Settings.Save()
    End Sub

    Public Shared Function DT_GetOrgNames() As DataTable
        ' The adapter is built from the OldFilePath connection string, so Fill uses its own
        ' connection to that database. Errors here are not caught.
        Adap = New OleDbDataAdapter("select OrgName as [OrgName1],Orgid from OrganizationMaster", My.Settings.OldFilePath)
        If conn.State = ConnectionState.Closed Then conn.Open()
        DT_GetOrgNames = New DataTable
        Adap.Fill(DT_GetOrgNames)
        conn.Close()
        Return DT_GetOrgNames
    End Function

    Public Shared Function DT_GetOrgNamesForGridView() As DataTable
        Dim b As Boolean = False
        ' Concatenating the Boolean puts the literal text False in every row's Select Org column,
        ' giving the grid a selection column to start from.
        Adap = New OleDbDataAdapter("select '" & b & "' as [Select Org],(OrgName) as [Organization Name],Tanno as TAN,Orgid from OrganizationMaster", My.Settings.OldFilePath)
        If conn.State = ConnectionState.Closed Then conn.Open()
        DT_GetOrgNamesForGridView = New DataTable
        Adap.Fill(DT_GetOrgNamesForGridView)
        conn.Close()
        Return DT_GetOrgNamesForGridView
    End Function


    'For Converting Old to New Database
    Public Shared Function ReturnOldDT(ByVal SQLQuery As String, Optional Path As String = "", Optional QueryType As String = "", Optional Val1 As String = "", Optional Val2 As String = "") As DataTable

        ReturnOldDT = New DataTable

        Try

            ' When Path is given, the setting is updated and SQLQuery is replaced by the text
            ' ReturnQueryStr builds from QueryType. Val2 is passed only when Val1 is non-empty.
            If Path <> "" Then
                setFilename(Path)
                If Len(Val1) > 0 Then

                    SQLQuery = ReturnQueryStr(QueryType, Val1, Val2, "", "", "", False, "")
                Else
                    SQLQuery = ReturnQueryStr(QueryType, Val1, "", "", "", "", False, "")
                End If
            End If


            ' Any failure is logged, and the empty table is returned.
            Adap = New OleDbDataAdapter(SQLQuery, My.Settings.OldFilePath)

            Adap.Fill(ReturnOldDT)

            Return ReturnOldDT


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try

    End Function


    'For Converting Old to New Database
    Public Shared Function GetScalerOld(ByVal SQLQuery As String) As String
        GetScalerOld = ""
        Try
            Dim dt As New DataTable
            Adap = New OleDbDataAdapter(SQLQuery, My.Settings.OldFilePath)
            Adap.Fill(dt)
            ' Returns the first cell as text. No rows, or a null first cell, throw inside the Try
            ' and leave the empty string.
            If dt.Columns.Count > 0 Then
                GetScalerOld = CStr(dt.Rows(0)(0))
            End If
            Return GetScalerOld


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function


    Public Shared Function GetChallanBankDetail(ByVal BSRCode As String, BankOrgid As String) As String
        GetChallanBankDetail = ""
        Try
            ' Both values are quoted, with single quotes doubled; any exception yields an empty
            ' string.
            GetChallanBankDetail = GetScalarValue("select Rowid from Orgbankdetails where Orgid='" & Replace(BankOrgid, "'", "''") & "' and BSRCode='" & Replace(BSRCode, "'", "''") & "'")
        Catch ex As Exception
            GetChallanBankDetail = ""
        End Try
    End Function


    Public Shared Function GetOrgTypeByOrgID(ByVal Orgid As String, Optional ByVal Revised As Boolean = False) As String
        GetOrgTypeByOrgID = ""
        Try
            ' Revised selects the OrganizationmasterRevised table instead; errors are swallowed
            ' and leave an empty string.
            If Revised = False Then
                GetOrgTypeByOrgID = Convert.ToString(GetScalarValue("select OrgType from Organizationmaster where Orgid='" & Replace(Orgid, "'", "''") & "'"))
            Else
                GetOrgTypeByOrgID = Convert.ToString(GetScalarValue("select OrgType from OrganizationmasterRevised where Orgid='" & Replace(Orgid, "'", "''") & "'"))
            End If
        Catch
        End Try
    End Function


    Public Shared Function getBankDetails(ByVal Orgid As String) As DataTable
        getBankDetails = Nothing
        Try
            Dim Str As String = "select * from OrgBankDetails where Orgid='" & Replace(Orgid, "'", "''") & "'"
            Dim bool As Boolean = True
            Dim bool2 As Boolean = False
            ' On error, the failure is logged and Nothing is returned.
            getBankDetails = getTable(Str, bool, bool2)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    Public Shared Function getBankDetailsCount(ByVal Orgid As String) As String
        ' Starts at "0", so a failed count still returns that text.
        getBankDetailsCount = "0"
        Try
            getBankDetailsCount = Convert.ToString(GetScalarValue("select count(*) from OrgBankDetails where Orgid='" & Replace(Orgid, "'", "''") & "'"))
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    Public Shared Function saveOrgBankDetails(ByVal dt As DataTable) As Boolean
        Dim tranDB As OleDbTransaction = Nothing
        Try
            saveOrgBankDetails = False
            attachTransaction(tranDB)
            saveOrgBankDetails = insertTable(dt, "Rowid", "", tranDB, "OrgBankDetails")
            ' insertTable deletes and reinserts each row by Rowid under one transaction. Commit
            ' runs whatever insertTable returns, and only an exception causes a rollback and a
            ' False result.
            tranDB.Commit()
        Catch ex As Exception
            If tranDB IsNot Nothing Then tranDB.Rollback()
            clsloggerDAL.getErrorMsg(ex)
            saveOrgBankDetails = False
        End Try
    End Function

    Public Shared Function GetDataBaseTable() As DataTable
        GetDataBaseTable = Nothing
        Try
            open_connect()
            ' The fourth restriction is the table type, so only user tables are listed. The shared
            ' connection is closed in Finally either way.
            Dim restrictions = New String() {Nothing, Nothing, Nothing, "TABLE"}

            GetDataBaseTable = conn.GetSchema("tables", restrictions)
            Return GetDataBaseTable
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetDataBaseTable = Nothing
        Finally
            close_connect(False)
        End Try

    End Function
    Public Shared Function GetDatabaseTableColumn(ByVal sStr As String) As DataTable
        GetDatabaseTableColumn = Nothing
        Try
            open_connect()
            ' The third restriction filters the columns by table name.
            GetDatabaseTableColumn = conn.GetOleDbSchemaTable _
                (OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, sStr.ToString()})
            Return GetDatabaseTableColumn
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetDatabaseTableColumn = Nothing
        Finally
            close_connect(False)
        End Try

    End Function
    Public Shared Function GetDatabaseIndex(ByVal sStr As String) As DataTable
        GetDatabaseIndex = Nothing
        Try
            open_connect()

            ' The fifth restriction of the Indexes schema is the table name.
            GetDatabaseIndex = conn.GetOleDbSchemaTable _
            (OleDbSchemaGuid.Indexes, New Object() {Nothing, Nothing, Nothing, Nothing, sStr.ToString()})
            Return GetDatabaseIndex
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetDatabaseIndex = Nothing
        Finally
            close_connect(False)
        End Try

    End Function
    Public Shared Function GetDataBaseView(ByVal ctypecheck As String) As DataTable
        GetDataBaseView = Nothing
        Try
            open_connect()
            Dim restrictions As String() = Nothing
            ' V lists views and T lists tables. Any other value leaves restrictions empty, so
            ' every entry of the tables schema is returned.
            If ctypecheck = "V" Then
                restrictions = New String() {Nothing, Nothing, Nothing, "View"}
            ElseIf ctypecheck = "T" Then
                restrictions = New String() {Nothing, Nothing, Nothing, "Table"}
            End If

            GetDataBaseView = conn.GetSchema("tables", restrictions)
            Return GetDataBaseView
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetDataBaseView = Nothing
        Finally
            close_connect(False)
        End Try

    End Function
    ''' <summary>
    ''' Deletes every incoming key first and then inserts all rows, so the existing rows are
    ''' replaced as a set. Delete results are not checked. The first failed insert returns False and
    ''' leaves earlier work to the caller's transaction; an exception is logged and returns False.
    ''' </summary>
    Public Shared Function insertTable(ByVal dtinsert As DataTable, ByVal pk As String,
        ByVal currentuser As String, ByVal trdb As OleDbTransaction, Optional ByVal tabname As String = "") As Boolean
        insertTable = False
        Try
            Dim i As Integer
            If tabname = "" Then tabname = dtinsert.TableName
            For i = 0 To dtinsert.Rows.Count - 1

                executequery("Delete from " & tabname & " WHERE " & pk & " = '" & Replace(dtinsert.Rows(i)(pk).ToString, "'", "''") & "'", trdb)

            Next
            For i = 0 To dtinsert.Rows.Count - 1
                If SaveObject(dtinsert, currentuser, i, trdb, tabname) = False Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    Public Shared Function getPickCodeText(ByVal code As Integer) As String
        Try
            getPickCodeText = ""
            ' The integer code is placed directly in the SQL. On error, Nothing is returned
            ' instead of an empty string.
            getPickCodeText = GetScalarValue("select text from pickcode where SysCode=" & code & "")
            Return getPickCodeText
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex.Message)
            Return Nothing
        End Try
    End Function
End Class
