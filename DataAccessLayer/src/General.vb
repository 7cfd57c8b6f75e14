' Holds the shared data-access helpers for users, backup and restore, database repair and cleanup,
' spreadsheet exports, recipient-type mapping and import from the old application. The constructor
' loads one UserMaster record into the shared DTUser table. The U_ properties read and write row 0
' of that table, and SaveUser or UpdateUser later write it back through ClsDLDataManager, so the
' constructor has to run first. For a restore, Get_UserInfo_Bf_Restore reads tables into a
' DataSet, Restore_UserInfo turns that DataSet into Delete and Insert statements, and
' execute_transaction runs the statements in one OleDb transaction. CleanDatabase and
' Deleteorganization build statement lists for ClsDLDataManager.executeTransaction, the export
' functions build year- and form-dependent SQL for getTable or getDataSet, and the import
' functions fill SortedLists that ClsDLChallan and ClsDLTransaction save.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports GenricClass

Public Class General
    ''' <summary>
    ''' Caption for the follow-up message that execute_transaction shows when the database reports
    ''' an invalid password; other messages in this class use ClsDLDataManager.sProdName instead.
    ''' </summary>
    Public Shared Sprodname As String = "Valrelix's e-TDS Returns"
    ''' <summary>
    ''' One table shared by the whole process, not by each instance. Whichever constructor call ran
    ''' last decides which user row the U_ properties see, and SaveUser empties it after saving.
    ''' </summary>
    Shared DTUser As New DataTable
    Shared str(31) As String

    ''' <summary>
    ''' The query filters on TAN and also selects TAN, so a matching row gives back the same text
    ''' that was passed in. The result for no match is whatever GetScalarValue returns for an empty
    ''' result.
    ''' </summary>
    Public Shared Function ReturnTAN(ByVal val1 As String) As String
        Dim tan As String = ClsDLDataManager.GetScalarValue("select TAN from orgtdsdetail where TAN ='" + val1 + "'")
        tan = tan
        Return tan
    End Function
    Public Sub New(ByVal WhichForm As String, Optional ByVal UserID As String = "")
        ' Only the user-info screen triggers loading. WhichForm is trimmed and both sides are
        ' upper-cased, so " FRMUSERINFO " also matches, and any other form name leaves DTUser as
        ' it was.
        If UCase(WhichForm.Trim) = UCase("frmUserinfo".Trim) Then
            Dim varSQLSelect As String = "select * from UserMaster where userID = '" & UserID & "'"
            ' Replaces the shared table, so any unsaved edits to a previously loaded user are lost
            ' from memory at this point.
            DTUser = ClsDLDataManager.getTable(varSQLSelect, True, False)
            ' When no UserMaster row exists, a blank row is added that carries only the UserID.
            ' This gives the U_ setters a row 0 to write into, because they do nothing on an empty
            ' table, and SaveUser can then insert it as a new user.
            If DTUser.Rows.Count = 0 Then
                Dim newrow As DataRow
                newrow = DTUser.NewRow
                newrow.Item("UserID") = UserID
                DTUser.Rows.Add(newrow)
            ElseIf DTUser.Rows.Count > 0 Then
                U_UserID = DTUser.Rows(0)("UserID")
                U_LoginID = DTUser.Rows(0)("LoginID")
                U_LGPassword = DTUser.Rows(0)("LGPassword")
                U_AccessLevel = DTUser.Rows(0)("AccessLevel")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every U_ property follows one pattern: the getter reads column values from row 0 of DTUser
    ''' and the setter writes to row 0. On an empty table the string getters return "" and the
    ''' setters drop the value silently, so a setter called before the constructor, or after
    ''' SaveUser clears the table, has no effect.
    ''' </summary>
    Public Shared Property U_UserID() As String
        Get
            If DTUser.Rows.Count > 0 Then
                ' ToString turns a DBNull column into "", so a blank row added by the constructor
                ' reads as empty text here rather than failing.
                Return DTUser.Rows(0)("UserID").ToString
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If DTUser.Rows.Count > 0 Then
                DTUser.Rows(0)("UserID") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same row-0 pattern as U_UserID, for the LoginID column.
    ''' </summary>
    Public Shared Property U_LoginID() As String
        Get
            If DTUser.Rows.Count > 0 Then
                Return DTUser.Rows(0)("LoginID").ToString
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If DTUser.Rows.Count > 0 Then
                DTUser.Rows(0)("LoginID") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same row-0 pattern, for the LGPassword column. The value is held and written back as plain
    ''' text exactly as the row holds it.
    ''' </summary>
    Public Shared Property U_LGPassword() As String
        Get
            If DTUser.Rows.Count > 0 Then
                Return DTUser.Rows(0)("LGPassword").ToString
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If DTUser.Rows.Count > 0 Then
                DTUser.Rows(0)("LGPassword") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads AccessLevel without ToString, so the column value is converted implicitly to Byte. A
    ''' stored value outside 0 to 255 raises an overflow at this point.
    ''' </summary>
    Public Shared Property U_AccessLevel() As Byte
        Get
            If DTUser.Rows.Count > 0 Then
                ' The implicit conversion needs a numeric column value. A blank row from the
                ' constructor leaves this column DBNull until the setter assigns a value.
                Return DTUser.Rows(0)("AccessLevel")
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Byte)
            If DTUser.Rows.Count > 0 Then
                DTUser.Rows(0)("AccessLevel") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern with an Integer conversion of QuestIndex, so the column has to hold a whole
    ''' number in Integer range when read.
    ''' </summary>
    Public Shared Property U_QuestIndex() As Integer
        Get
            If DTUser.Rows.Count > 0 Then
                Return DTUser.Rows(0)("QuestIndex")
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As Integer)
            If DTUser.Rows.Count > 0 Then
                DTUser.Rows(0)("QuestIndex") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Unlike the LoginID and password getters, this one returns the raw column value without
    ''' ToString, so the value is converted to String implicitly on return.
    ''' </summary>
    Public Shared Property U_QuestAns() As String
        Get
            If DTUser.Rows.Count > 0 Then
                Return DTUser.Rows(0)("QuestAns")
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If DTUser.Rows.Count > 0 Then
                DTUser.Rows(0)("QuestAns") = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Saves every row currently in DTUser as new UserMaster rows, then clears the shared table.
    ''' The select that matches UserID '' is passed only as the table-shape template SaveDT works
    ''' against. The function sets True whenever SaveDT returns without throwing.
    ''' </summary>
    Public Shared Function SaveUser(ByVal id As String) As Boolean
        Dim result As Boolean
        For i As Integer = 0 To DTUser.Rows.Count - 1
            ' Column 0 of the loaded row, the first column that select * returned from UserMaster,
            ' receives a freshly generated GUID string for every row. With the single row the
            ' constructor creates, that means one new identifier per save.
            DTUser.Rows(i)(0) = System.Convert.ToString(System.Guid.NewGuid)
        Next i
        ClsDLDataManager.SaveDT(DTUser, "select * from UserMaster where UserID = ''", "")
        result = True
        ' Clearing here means every U_ getter returns "" until a new General is constructed.
        DTUser.Clear()
        Return result
    End Function
    ''' <summary>
    ''' Pushes the pending changes in DTUser back to the UserMaster rows for id. The select limited
    ''' to that id tells UpdateDT which stored rows correspond. A new GUID string is passed on each
    ''' call, and ForDelete is forwarded unchanged as UpdateDT's last argument. The Boolean returned
    ''' is exactly UpdateDT's result.
    ''' </summary>
    Public Shared Function UpdateUser(ByVal id As String, Optional ByVal ForDelete As Boolean = False) As Boolean
        Dim idUnknown As String = System.Convert.ToString(System.Guid.NewGuid)
        If ForDelete = True Then
            If ClsDLDataManager.UpdateDT(DTUser, "select * from UserMaster where UserID = '" & id & "'", idUnknown, True) Then
                Return True
            Else
                Return False
            End If
        Else
            If ClsDLDataManager.UpdateDT(DTUser, "select * from UserMaster where UserID = '" & id & "'", idUnknown, False) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Runs a batch of SQL statements, usually those built by Restore_UserInfo, against the
    ''' database at ClsDLDataManager.filepath inside one transaction. The function first makes sure
    ''' UserRegistrationInfo exists in the expected layout, then runs every non-empty statement in
    ''' order and commits. On any error it shows the message, rolls back and returns False.
    ''' </summary>
    Public Shared Function execute_transaction(ByVal str() As String, ByVal dbPath As String) As Boolean

        Dim blnResult As Boolean = False
        Dim dbconn As OleDbConnection = Nothing
        Dim dbcommand As OleDbCommand = Nothing
        Dim objtrans As OleDbTransaction = Nothing

        Try
            dbconn = New OleDbConnection
            dbconn.ConnectionString = ClsDLDataManager.filepath
            ' The connection is always new here, so this check always opens it. The check keeps
            ' the open step harmless if the construction above is ever changed to reuse a
            ' connection.
            If dbconn.State = ConnectionState.Closed Then dbconn.Open()

            dbcommand = New OleDbCommand
            dbcommand.Connection = dbconn

            Try
                Dim dtbTransView As New DataTable
                ' This probe query fails when UserRegistrationInfo is missing or has no ProdUp
                ' column. That failure is the only route into the rebuild in the Catch below.
                dbcommand = New OleDbCommand("Select ProdUp From UserRegistrationInfo", dbconn)
                dtbTransView.Load(dbcommand.ExecuteReader)

            Catch ex As Exception
                ' The drop is tried first so a table with an old layout is removed. Its failure,
                ' for example when the table does not exist at all, is swallowed so the create
                ' still runs.
                Try
                    dbcommand.CommandText = "DROP TABLE UserRegistrationInfo"
                    dbcommand.ExecuteNonQuery()

                Catch ex2 As Exception

                End Try

                dbcommand = New OleDbCommand
                dbcommand.Connection = dbconn
                ' Recreates the table empty in the layout that the probe expects. The YesNo column
                ' type is an Access SQL type, so this statement relies on the Access/Jet provider
                ' behind the connection.
                dbcommand.CommandText = "CREATE TABLE UserRegistrationInfo (CDKey Varchar(50), " _
                                        & "SerialKey Varchar(150), ActKey Varchar(150), EMail Varchar(225), " _
                                        & "Salutation Varchar(50), FName Varchar(225), LName Varchar(225), " _
                                        & "Designation Varchar(125), CompName Varchar(225), " _
                                        & "flat Varchar(225), street Varchar(225), landmark Varchar(225), " _
                                        & "area Varchar(225), City Varchar(125), State Varchar(125), " _
                                        & "PinCode Varchar(6), Country Varchar(125), STDCode Varchar(6), " _
                                        & "ISDCode Varchar(6), busphone Varchar(25), mobphone Varchar(25), " _
                                        & "Fax Varchar(25), aniversary datetime, birth datetime, " _
                                        & "produp YesNo)"
                ' A failed create is ignored as well. Any resulting problem surfaces later, only
                ' if a statement in the batch needs this table.
                Try
                    dbcommand.ExecuteNonQuery()
                Catch ex2 As Exception

                End Try

            End Try
            ' A fresh command is bound to the transaction because OleDb refuses to execute a
            ' command on a connection with a pending local transaction unless the command's
            ' Transaction property is set.
            dbcommand = New OleDbCommand
            dbcommand.Connection = dbconn
            objtrans = dbconn.BeginTransaction
            dbcommand.Transaction = objtrans

            ' The statements run in array order. Restore_UserInfo puts each table's Delete before
            ' that table's Inserts, so this order must be kept.
            For intCount As Integer = 0 To str.Length - 1
                ' Empty entries are skipped. Restore_UserInfo leaves its final slot unset, and Len
                ' of Nothing is 0, so that slot is passed over as well.
                If Len(str(intCount)) = 0 Then Continue For
                ' Restore_UserInfo appends Boolean column values with &, which produces the words
                ' True and False. They are rewritten to 1 and 0 here before execution. The
                ' replacement works on the whole statement text.
                dbcommand.CommandText = str(intCount).ToString.Replace("False", "0").Replace("True", "1")
                dbcommand.ExecuteNonQuery()
            Next

            ' The flag is set before Commit. If Commit throws, control goes to the Catch, which
            ' sets it back to False.
            blnResult = True

            objtrans.Commit()
        Catch ex As Exception
            ' Every failure is reported to the user first. The text is compared without regard to
            ' case so that the provider's invalid-password error can get its own follow-up
            ' message.
            ShowMessage(ex.Message, MessageBoxButtons.OK, ClsDLDataManager.sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' For the invalid-password case the function returns False straight away, without
            ' calling Rollback. The Finally block still closes the connection.
            If ex.Message.ToLower = "Not a valid password.".ToLower Then
                ShowMessage("May be you have selected a wrong file, Kindly check", MessageBoxButtons.OK, Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                blnResult = False
                Exit Function
            End If
            ' Rolling back undoes every statement already run, so the restore applies completely
            ' or not at all. objtrans is Nothing when the failure happened before
            ' BeginTransaction.
            If objtrans IsNot Nothing Then objtrans.Rollback()
            blnResult = False
        Finally
            ' Closes the connection on every path, including the early Exit Function in the
            ' password case.
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
        End Try
        ' Disposal happens after the Try block, so the early Exit Function in the password case
        ' skips it.
        If dbcommand IsNot Nothing Then dbcommand.Dispose()
        Return blnResult
    End Function
    ''' <summary>
    ''' Loads each table named in the comma-separated tblNames into a DataSet, one DataTable per
    ''' name, in the order given. The connection comes from ClsDLDataManager.filepath. If an error
    ''' occurs, the DataSet is returned holding only the tables loaded before the failure.
    ''' </summary>
    Public Shared Function Get_UserInfo_Bf_Restore(ByVal dbPath As String, ByVal tblNames As String) As DataSet
        Dim dsResult As DataSet = Nothing
        Dim dbconn As OleDbConnection = Nothing
        Dim dbcommand As OleDbCommand = Nothing
        Dim dbDataAdapter As OleDbDataAdapter = Nothing

        Try
            ' The names are split on commas but not trimmed. "UserMaster,,OrgInfo" yields two
            ' tables with the empty name skipped, whereas "UserMaster, OrgInfo" passes " OrgInfo"
            ' with its leading space into the query and the table name.
            Dim arrstring() As String = tblNames.Split(CChar(","))
            dsResult = New DataSet
            dbconn = New OleDbConnection

            dbconn.ConnectionString = ClsDLDataManager.filepath
            If dbconn.State = ConnectionState.Closed Then dbconn.Open()

            dbcommand = New OleDbCommand
            dbcommand.Connection = dbconn
            ' The adapter shares the single command, so changing CommandText inside the loop makes
            ' each Fill read a different table.
            dbDataAdapter = New OleDbDataAdapter(dbcommand)

            For intCount As Integer = 0 To arrstring.Length - 1
                If Len(arrstring(intCount)) = 0 Then Continue For
                dbcommand.CommandText = "select * from " & arrstring(intCount)
                ' The DataTable is given the database table's name. Restore_UserInfo later uses
                ' that name as the target of its Delete and Insert statements and to recognise
                ' UserRegistrationInfo.
                Dim Dt As New DataTable(arrstring(intCount))
                dbDataAdapter.Fill(Dt)
                dsResult.Tables.Add(Dt)
            Next
            Return dsResult
        Catch ex As Exception
            Return dsResult
        Finally
            ' The connection is closed on success and on failure. The DataSet returned keeps its
            ' data after the close because Fill has already copied the rows.
            If dbconn.State = ConnectionState.Open Then dbconn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Turns a DataSet into SQL text that rebuilds each table: first "Delete from" the table, then
    ''' one Insert per row listing every column. UserRegistrationInfo is left out, compared without
    ''' regard to case. On an exception the statements built so far are returned, so a partial list
    ''' can reach execute_transaction.
    ''' </summary>
    Public Shared Function Restore_UserInfo(ByVal dset As DataSet) As String()
        ' The array starts with one slot and grows by one after each statement it stores, so the
        ' last slot is always left unset. For a single table with two rows the result is Delete,
        ' Insert, Insert and one empty slot, four entries in all.
        Dim strRestore(0) As String
        Dim i As Integer = 0
        Try

            For indx As Integer = 0 To dset.Tables.Count - 1
                If dset.Tables(indx).TableName.ToLower = "userregistrationinfo" Then Continue For
                strRestore(i) = "Delete from " & dset.Tables(indx).TableName
                ' ReDim Preserve to the old Length raises the upper bound by one, for example from
                ' 0 to 1 after the first statement, while keeping the statements already stored.
                ReDim Preserve strRestore(strRestore.Length)
                i = i + 1

                For indxRow As Integer = 0 To dset.Tables(indx).Rows.Count - 1

                    Dim strFieldNames As New Text.StringBuilder
                    Dim strFieldValues As New Text.StringBuilder

                    For indxColmns As Integer = 0 To dset.Tables(indx).Columns.Count - 1
                        ' Column names are bracketed so names containing spaces or matching SQL
                        ' keywords still parse in the Insert.
                        strFieldNames.Append("[" & dset.Tables(indx).Columns(indxColmns).ColumnName & "], ")
                        ' The value is formatted according to the .NET type of the DataColumn, not
                        ' according to the database column's type, so the column types of the
                        ' DataSet decide how each value is quoted.
                        Select Case dset.Tables(indx).Columns(indxColmns).DataType.ToString
                            Case "System.String"

                                ' DateOfLiveUpdate is normalised in place, which also changes the
                                ' caller's DataSet. An empty value, or one of eight characters or
                                ' fewer after trimming, is first replaced with today's short date,
                                ' and then ConvertDateForSQL reformats it.
                                If dset.Tables(indx).Columns(indxColmns).ColumnName = "DateOfLiveUpdate" Then
                                    If (dset.Tables(indx).Rows(indxRow).Item(indxColmns).ToString.Trim.Length <= 8) Then
                                        dset.Tables(indx).Rows(indxRow).Item(indxColmns) = DateTime.Now.ToShortDateString
                                    End If
                                    dset.Tables(indx).Rows(indxRow).Item(indxColmns) = ConvertDateForSQL(dset.Tables(indx).Rows(indxRow).Item(indxColmns))
                                End If
                                ' Text columns are always quoted. An empty or all-blank value is
                                ' written as a single space so the literal is never '', and other
                                ' values pass through SqlText, so it's becomes 'it''s'.
                                strFieldValues.Append("'" & IIf(dset.Tables(indx).Rows(indxRow).Item(indxColmns).ToString.Trim.Length = 0, " ", SqlText(dset.Tables(indx).Rows(indxRow).Item(indxColmns))) & "', ")

                            ' Integers and Booleans are appended without quotes. A Boolean
                            ' therefore arrives as True or False text, which execute_transaction
                            ' rewrites to 1 and 0.
                            Case "System.Int16", "System.Int32", "System.Boolean"

                                Try
                                    If (dset.Tables(indx).TableName.ToLower = "userregistrationinfo") & dset.Tables(indx).Rows(indxRow).ItemArray(indxColmns) = False Then
                                        strFieldValues.Append(dset.Tables(indx).Rows(indxRow).Item(indxColmns) & ", ")
                                    Else
                                        strFieldValues.Append(dset.Tables(indx).Rows(indxRow).Item(indxColmns) & ", ")
                                    End If
                                Catch ex As Exception
                                    strFieldValues.Append(dset.Tables(indx).Rows(indxRow).Item(indxColmns) & ", ")
                                End Try
                            Case Else
                                ' Any other column type is quoted. The columns aniversary and
                                ' birth in UserRegistrationInfo's layout go through
                                ' ConvertDateForSQL, while all other values are concatenated in
                                ' their default string form.
                                If dset.Tables(indx).Columns(indxColmns).ColumnName = "aniversary" Or dset.Tables(indx).Columns(indxColmns).ColumnName = "birth" Then
                                    strFieldValues.Append("'" & ConvertDateForSQL(dset.Tables(indx).Rows(indxRow).Item(indxColmns)) & "', ")
                                Else
                                    strFieldValues.Append("'" & dset.Tables(indx).Rows(indxRow).Item(indxColmns) & "', ")
                                End If

                        End Select
                    Next
                    ' Removes the trailing ", " left by the last column, two characters in each
                    ' builder. This assumes the table has at least one column.
                    strFieldValues = strFieldValues.Remove(strFieldValues.Length - 2, 2)
                    strFieldNames = strFieldNames.Remove(strFieldNames.Length - 2, 2)


                    ' Produces, for example, Insert into T ( [A], [B] ) values ( 'x', 5). The
                    ' column list and the value list line up because both were appended in the
                    ' same column loop.
                    strRestore(i) = "Insert into " & dset.Tables(indx).TableName & " ( " & strFieldNames.ToString & " ) values ( " & strFieldValues.ToString & ")"
                    ReDim Preserve strRestore(strRestore.Length)
                    i = i + 1
                Next
            Next
            Return strRestore
        Catch ex As Exception
            Return strRestore
        End Try
    End Function
    ''' <summary>
    ''' Makes a value usable inside a single-quoted SQL literal. Concatenating with "" turns Nothing
    ''' into empty text, and each ' is doubled so a quote in the data cannot end the literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Dim text As String = value & ""
        Return text.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Compacts the database with DAO. The live file under Glpath's data folder is copied into a
    ''' BackUp subfolder, which is created if missing. That copy is compacted with the given
    ''' password into a .BK_ file in the application directory, and the compacted file is then
    ''' copied over the database file under the application directory's data folder. A message is
    ''' shown when the steps finish.
    ''' </summary>
    Public Shared Sub Repair(ByVal Glpath As String, Optional ByVal dbpass As String = "")

        Dim SourcePath As String = ""
        Dim DestinationPath As String = ""
        Dim DBEngine As New DAO.DBEngine
        DestinationPath = My.Application.Info.DirectoryPath
        SourcePath = Glpath & "\ValrelixeData\Etds2012.mdb"
        ' Dir returns "" when nothing matches the folder path, and in that case the BackUp folder
        ' is created so the copy below has a destination.
        If Dir(Glpath & "\ValrelixeData\BackUp", FileAttribute.Directory) = "" Then MkDir(Glpath & "\ValrelixeData\BackUp")
        ' Compacting a copy leaves the live file untouched. If compaction fails, the exception
        ' propagates before the final copy and the original data stays in place.
        System.IO.File.Copy(SourcePath, Glpath & "\ValrelixeData\BackUp\Etds2012.mdb", True)
        ' DAO's CompactDatabase fails when its destination file already exists, so any .BK_ file
        ' left by an earlier run is deleted first.
        If Dir(DestinationPath & "\Etds2012.BK_", 0) <> "" Then Kill(DestinationPath & "\Etds2012.BK_")
        ' The two omitted optional arguments are left at DAO's defaults, and the connect string
        ' supplies the source database's password. An empty dbpass gives ";pwd=;".
        DBEngine.CompactDatabase(Glpath & "\ValrelixeData\BackUp\Etds2012.mdb", DestinationPath & "\Etds2012.BK_", , , ";pwd=" & dbpass & ";")
        ' The destination folder is taken from the application directory, not from Glpath. This
        ' step replaces the file that was read above only when the two folders are the same.
        System.IO.File.Copy(DestinationPath & "\Etds2012.BK_", DestinationPath & "\ValrelixeData\Etds2012.mdb", True)
        ShowMessage("DataBase Repair has been Completed", MessageBoxButtons.OK, ClsDLDataManager.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub
    ''' <summary>
    ''' Performs the same backup, compact and copy steps as Repair but shows no completion message,
    ''' so callers that report on their own can use it. Any change to the steps in Repair has to be
    ''' repeated here.
    ''' </summary>
    Public Shared Sub RepairWithoutmsg(ByVal Glpath As String, Optional ByVal dbpass As String = "")

        Dim SourcePath As String = ""
        Dim DestinationPath As String = ""
        Dim DBEngine As New DAO.DBEngine
        DestinationPath = My.Application.Info.DirectoryPath
        SourcePath = Glpath & "\ValrelixeData\Etds2012.mdb"

        If Dir(Glpath & "\ValrelixeData\BackUp", FileAttribute.Directory) = "" Then MkDir(Glpath & "\ValrelixeData\BackUp")
        System.IO.File.Copy(SourcePath, Glpath & "\ValrelixeData\BackUp\Etds2012.mdb", True)
        If Dir(DestinationPath & "\Etds2012.BK_", 0) <> "" Then Kill(DestinationPath & "\Etds2012.BK_")
        DBEngine.CompactDatabase(Glpath & "\ValrelixeData\BackUp\Etds2012.mdb", DestinationPath & "\Etds2012.BK_", , , ";pwd=" & dbpass & ";")
        System.IO.File.Copy(DestinationPath & "\Etds2012.BK_", DestinationPath & "\ValrelixeData\Etds2012.mdb", True)
    End Sub
    ''' <summary>
    ''' Empties the data tables in one transaction and returns executeTransaction's result. Tables
    ''' that appear only in some database versions are first looked up in the schema list from
    ''' GetDataBaseTable, so a database without them still gets a statement list that names only
    ''' tables it has.
    ''' </summary>
    Public Shared Function CleanDatabase() As Boolean

        ' The schema table lists the tables with a TABLE_NAME column. Each Select below filters on
        ' an exact name, and any match means the table exists.
        Dim dtabTable As DataTable = ClsDLDataManager.GetDataBaseTable

        Dim sGetSQL As String = ""
        Dim sqlArrayList As New ArrayList

        ' These core tables are added without a schema check, so every one of them has to exist in
        ' the database being cleaned.
        sGetSQL = "TRUNCATE TABLE deducteetransactions"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE EmployeeChapVIADetails"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE HeadEntryTaxDeposit"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE deducteeMaster"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE OrgAuthorisedPersons"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE OrgBankDetails"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE OrgTDSDetail"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE OrgSeriesDetail"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE OrganizationMaster"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE EmployeeChapVIADetails"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE EmployeeAllowances"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE EmployeesalaryDetails"
        sqlArrayList.Add(sGetSQL)

        sGetSQL = "TRUNCATE TABLE ChallanSerial"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE ChallanTranSerial"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE AcknowledgementMaster"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE DeducteeActive"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE GroupMaster"
        sqlArrayList.Add(sGetSQL)


        sGetSQL = "TRUNCATE TABLE deducteetransactionsRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE EmployeeChapVIADetailsRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE HeadEntryTaxDepositRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE deducteeMasterRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE OrgAuthorisedPersonsRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE OrgTDSDetailRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE OrganizationMasterRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE EmployeeAllowancesRevised"
        sqlArrayList.Add(sGetSQL)

        sGetSQL = "TRUNCATE TABLE GratuityAllowancesRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE EmployeesalaryDetailsRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE ChallanSerialRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE ChallanTranSerialRevised"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE TDSRevisedDataFile"
        sqlArrayList.Add(sGetSQL)
        ' An optional table is added only when the schema lists it. The same test is repeated for
        ' each version-dependent table that follows.
        If dtabTable.Select("TABLE_NAME='TempChallan'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE TempChallan"
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='TempDeducteeMaster'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE TempDeducteeMaster"
            sqlArrayList.Add(sGetSQL)
        End If
        sGetSQL = "TRUNCATE TABLE deducteetransactions2013"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "TRUNCATE TABLE HeadEntryTaxDeposit2013"
        sqlArrayList.Add(sGetSQL)
        If dtabTable.Select("TABLE_NAME='PreviousTokenNo'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE PreviousTokenNo"
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='Employee12BADetails'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE Employee12BADetails"
            sqlArrayList.Add(sGetSQL)
        End If

        If dtabTable.Select("TABLE_NAME='Employee12BAOthers'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE Employee12BAOthers"
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='Employee12BAOthersBenefit'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE Employee12BAOthersBenefit"
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeHousePropertyLenderPAN'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE EmployeeHousePropertyLenderPAN "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeHRAWithLandLordPAN'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE EmployeeHRAWithLandLordPAN "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeSuperAnnuationAdditional'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE EmployeeSuperAnnuationAdditional "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeHousePropertyLenderPANRevised'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE EmployeeHousePropertyLenderPANRevised"
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeHRAWithLandLordPANRevised'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE EmployeeHRAWithLandLordPANRevised "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeSuperAnnuationAdditionalRevised'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE EmployeeSuperAnnuationAdditionalRevised"
            sqlArrayList.Add(sGetSQL)
        End If
        'For Form 15GH
        If dtabTable.Select("TABLE_NAME='AcknowledgementMaster15GH'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE AcknowledgementMaster15GH"
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='IncomeDetailsForm15GH'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE IncomeDetailsForm15GH"
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='TableForm15GH'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE TableForm15GH"
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='DeducteeMaster15GH'").Length > 0 Then
            sGetSQL = "TRUNCATE TABLE DeducteeMaster15GH"
            sqlArrayList.Add(sGetSQL)
        End If


        ' The retirement-benefit, allowance and perquisite tables are cleared with DELETE rather
        ' than TRUNCATE, and they are added without a schema check, so each of them is expected to
        ' exist.
        sqlArrayList.Add("DELETE From RetirementBenefitCommutedPension")
        sqlArrayList.Add("DELETE From RetirementBenefitCommutedPensionSummary")
        sqlArrayList.Add("DELETE FROM RetirementBenefitGratuitySalaryDetail")
        sqlArrayList.Add("DELETE FROM RetirementBenefitGratuity")
        sqlArrayList.Add("DELETE From RetirementBenefitGratuitySummary")
        sqlArrayList.Add("DELETE From RetirementBenefitLeaveSalaryDetail")
        sqlArrayList.Add("DELETE From RetirementBenefitLeaveSalaryEntitledDetail")
        sqlArrayList.Add("DELETE From RetirementBenefitLeaveSalarySummary")
        sqlArrayList.Add("DELETE From RetirementBenefitLeaveSalary")
        sqlArrayList.Add("DELETE From RetirementBenefitProvidentFund")
        sqlArrayList.Add("DELETE From RetirementBenefitProvidentFundSummary")
        sqlArrayList.Add("DELETE From RetirementBenefitRetrenchmentCompension")
        sqlArrayList.Add("DELETE From RetirementBenefitRetrenchmentCompensionSummary")
        sqlArrayList.Add("DELETE From RetirementBenefitSuperannuationSummary")
        sqlArrayList.Add("DELETE From RetirementBenefitUncommutedPension")
        sqlArrayList.Add("DELETE From RetirementBenefitUncommutedPensionSummary")
        sqlArrayList.Add("DELETE From RetirementBenefitVoluntary")
        sqlArrayList.Add("DELETE From RetirementBenefitVoluntarySummary")
        sqlArrayList.Add("DELETE FROM AllowanceBorderArea")
        sqlArrayList.Add("DELETE FROM AllowanceBorderAreaSummary")
        sqlArrayList.Add("DELETE FROM AllowanceChildrenEducationInfo")
        sqlArrayList.Add("DELETE FROM AllowanceChildrenEducation")
        sqlArrayList.Add("DELETE FROM AllowanceChildrenEducationSummary")
        sqlArrayList.Add("DELETE FROM AllowanceChildrenHostelInfo")
        sqlArrayList.Add("DELETE FROM AllowanceChildrenHostel")
        sqlArrayList.Add("DELETE FROM AllowanceChildrenHostelSummary")
        sqlArrayList.Add("DELETE FROM AllowanceCompensatoryFieldArea")
        sqlArrayList.Add("DELETE FROM AllowanceCompensatoryFieldAreaSummary")
        sqlArrayList.Add("DELETE FROM AllowanceCompensatoryModifiedFieldArea")
        sqlArrayList.Add("DELETE FROM AllowanceCompensatoryModifiedFieldAreaSummary")
        sqlArrayList.Add("DELETE FROM AllowanceConveyance")
        sqlArrayList.Add("DELETE FROM AllowanceConveyanceSummary")
        sqlArrayList.Add("DELETE FROM AllowanceCounterInsurgency")
        sqlArrayList.Add("DELETE FROM AllowanceCounterInsurgencySummary")
        sqlArrayList.Add("DELETE FROM AllowanceDaily")
        sqlArrayList.Add("DELETE FROM AllowanceDailySummary")
        sqlArrayList.Add("DELETE FROM AllowanceEntertainment")
        sqlArrayList.Add("DELETE FROM AllowanceEntertainmentSummary")
        sqlArrayList.Add("DELETE FROM AllowanceHelper")
        sqlArrayList.Add("DELETE FROM AllowanceHelperSummary")
        sqlArrayList.Add("DELETE FROM AllowanceHighAltitude")
        sqlArrayList.Add("DELETE FROM AllowanceHighAltitudeSummary")
        sqlArrayList.Add("DELETE FROM AllowanceHighlyActiveArea")
        sqlArrayList.Add("DELETE FROM AllowanceHighlyActiveAreaSummary")
        sqlArrayList.Add("DELETE FROM AllowanceHillyArea")
        sqlArrayList.Add("DELETE FROM AllowanceHillyAreaSummary")
        sqlArrayList.Add("DELETE FROM AllowanceHouseRent")
        sqlArrayList.Add("DELETE FROM AllowanceHouseRentSummary")
        sqlArrayList.Add("DELETE FROM AllowanceIslandDuty")
        sqlArrayList.Add("DELETE FROM AllowanceIslandDutySummary")
        sqlArrayList.Add("DELETE FROM AllowanceOtherTaxableInfo")
        sqlArrayList.Add("DELETE FROM AllowanceOtherTaxable")
        sqlArrayList.Add("DELETE FROM AllowanceOtherTaxableSummary")
        sqlArrayList.Add("DELETE FROM AllowanceResearch")
        sqlArrayList.Add("DELETE FROM AllowanceResearchSummary")
        sqlArrayList.Add("DELETE FROM AllowanceSpecialCompensatory")
        sqlArrayList.Add("DELETE FROM AllowanceSpecialCompensatorySummary")
        sqlArrayList.Add("DELETE FROM AllowanceTransport")
        sqlArrayList.Add("DELETE FROM AllowanceTransportSummary")
        sqlArrayList.Add("DELETE FROM AllowanceTransportEmployee")
        sqlArrayList.Add("DELETE FROM AllowanceTransportEmployeeSummary")
        sqlArrayList.Add("DELETE FROM AllowanceUnderGround")
        sqlArrayList.Add("DELETE FROM AllowanceUnderGroundSummary")
        sqlArrayList.Add("DELETE FROM AllowanceUniform")
        sqlArrayList.Add("DELETE FROM AllowanceUniformSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteAccomodationHotel")
        sqlArrayList.Add("DELETE FROM PerquisiteAccomodationHotelSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteAccomodationOtherThanHotel")
        sqlArrayList.Add("DELETE FROM PerquisiteAccomodationOtherThanHotelSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteAutomativeConveyance")
        sqlArrayList.Add("DELETE FROM PerquisiteCarInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteCar")
        sqlArrayList.Add("DELETE FROM PerquisiteCarSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteAutomativeConveyanceSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteClubFacility")
        sqlArrayList.Add("DELETE FROM PerquisiteClubFacilityInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteClubFacilitySummary")
        sqlArrayList.Add("DELETE FROM PerquisiteCreditCard")
        sqlArrayList.Add("DELETE FROM PerquisiteCreditCardInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteCreditCardSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteDomesticServant")
        sqlArrayList.Add("DELETE FROM PerquisiteDomesticServantInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteDomesticServantSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteEducation")
        sqlArrayList.Add("DELETE FROM PerquisiteEducationInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteEducationSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteEmployeeAssuranceSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteEmployerObligationSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteEsop")
        sqlArrayList.Add("DELETE FROM PerquisiteEsopSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteFreeTransport")
        sqlArrayList.Add("DELETE FROM PerquisiteFreeTransportInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteFreeTransportSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteGasWaterElectricity")
        sqlArrayList.Add("DELETE FROM PerquisiteGasWaterElectricityInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteGasWaterElectricitySummary")
        sqlArrayList.Add("DELETE FROM PerquisiteGiftInKindSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteInterestFreeConcessionalLoan")
        sqlArrayList.Add("DELETE FROM PerquisiteInterestFreeConcessionalLoanSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteLeaveTravelConcession")
        sqlArrayList.Add("DELETE FROM PerquisiteLeaveTravelConcessionSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteLunchRefreshment")
        sqlArrayList.Add("DELETE FROM PerquisiteLunchRefreshmentInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteLunchRefreshmentSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteMedicalIndia")
        sqlArrayList.Add("DELETE FROM PerquisiteMedicalIndiaSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteMedicalOutsideIndia")
        sqlArrayList.Add("DELETE FROM PerquisiteMedicalOutsideIndiaSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteMovableAsset")
        sqlArrayList.Add("DELETE FROM PerquisiteMovableAssetSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteOther")
        sqlArrayList.Add("DELETE FROM PerquisiteOtherSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteProfitInLieuOfSalarySummary")
        sqlArrayList.Add("DELETE FROM PerquisiteTaxOnPerquisitePaidByEmployer")
        sqlArrayList.Add("DELETE FROM PerquisiteTaxOnPerquisitePaidByEmployerSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteTravelTourAccomodation")
        sqlArrayList.Add("DELETE FROM PerquisiteTravelTourAccomodationInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteTravelTourAccomodationSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteUseOfMovableAsset")
        sqlArrayList.Add("DELETE FROM PerquisiteUseOfMovableAssetInfo")
        sqlArrayList.Add("DELETE FROM PerquisiteUseOfMovableAssetSummary")
        sqlArrayList.Add("DELETE FROM PerquisiteAnnualAccretionSalarySummary")


        sqlArrayList.Add("DELETE FROM LinkedFiles")
        sqlArrayList.Add("DELETE FROM MonthlyTDSReport")

        sqlArrayList.Add("DELETE FROM EmployeeMaster")
        sqlArrayList.Add("DELETE FROM ScheduleSSalaryDetail")
        sqlArrayList.Add("DELETE FROM EmployeePensionDetails")
        sqlArrayList.Add("DELETE FROM EmployeePensionDetailsRevised")

        sqlArrayList.Add("DELETE FROM TDSRevisedDataFile")
        sqlArrayList.Add("DELETE FROM OrganizationMasterRevised")

        ' The schema list has already served all of its lookups, so it is released before the
        ' statements run.
        dtabTable.Dispose()

        ' The whole list runs as one transaction through executeTransaction, and this function
        ' returns True only when that call reports True.
        If ClsDLDataManager.executeTransaction(sqlArrayList) = True Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Builds one export table chosen by EmpCheck: 1 for employee deductees, 2 for other deductees,
    ''' 3 for transactions listed in TranIDTable, 5 for the challans whose ids are in EmpID, and 7
    ''' for fixed-deposit interest records. Any other value returns Nothing. Unlike EmpExporttoExcel
    ''' it always reads the 2013 tables, adds the IsTotalAmountDeposited, IsNewRegime and
    ''' IsGrossedUp columns, and uses SysCode 2026 for the remittance lookup.
    ''' </summary>
    Public Shared Function EmpExporttoExcel2026(ByVal EmpID As String, ByVal EmpCheck As Integer, Optional ByVal sfinyear As Integer = 0, Optional ByVal sForcode As String = "", Optional ByVal OrgId As String = "") As DataTable
        Dim dtbView As DataTable = Nothing
        Dim SSQL As String = ""
        If EmpCheck = 1 Then  ' Employee 
            SSQL = ""
            SSQL = "Select DeducteeCode AS [Deductee Code], FirstName as Name ,"
            SSQL += " isnull(FlatNo,'') as FlatNo,"
            SSQL += " isnull(Premises,'') as Premises,"
            SSQL += " isnull(Road,'') as Road,"
            SSQL += " isnull(Area,'') as Area,"
            SSQL += " isnull(city,'') as city,"
            ' State is a subquery that replaces the stored state code with its text from
            ' getStateOrder, matched on Syscode.
            SSQL += " (Select [Text] from getStateOrder where Syscode=State) as State,"
            SSQL += " isnull(PinCode,'') as PinCode,"
            SSQL += " isnull(PAN,'') as PAN,"
            SSQL += " DateofBirth,"
            SSQL += " DateofJoining,"
            SSQL += " IIF(Gender=1,'Female','Male') as Gender,"
            SSQL += " isnull(FatherName,'') as FatherName, "
            SSQL += " isnull(EmailId,'') as EmailId, "
            SSQL += " isnull(Designation,'') as Designation, " 'TDS-B2C3
            ' The stored RecptType starts at zero while PickCode list 18 numbers its entries from
            ' 1, hence RecptType+1. For example, RecptType 0 reads the entry with Order1 = 1.
            SSQL += " (Select [Text] from PickCode where Pickcode=18 and [Order1]=(RecptType+1)) as RecptType, DT.IsTotalAmountDeposited " 'TDS-B2C3

            ' The organisation filter is added only when OrgId is non-blank after trimming.
            ' DeducteeType 0 or 2 selects the employee-type records, and the Deductee branch below
            ' uses 0 or 1 instead.
            SSQL = SSQL & " From DeducteeMaster where DeducteeType in (0,2) " _
                    & IIf(OrgId.Trim.Length > 0, " and orgid = '" & OrgId & "'", "")
            ' Leaves out deductees recorded in DeducteeActive for this organisation and year.
            ' ActiveYear is compared as text, so sfinyear 2024 becomes '2024'.
            SSQL = SSQL + " AND DeducteeID NOT IN(SELECT DISTINCT DeduteeId FROM DeducteeActive WHERE orgid = '" + OrgId + "' AND ActiveYear='" & sfinyear & "')"
            dtbView = ClsDLDataManager.getTable(SSQL, True, False)

        ElseIf EmpCheck = 2 Then  'Deductee
            SSQL = ""
            SSQL = "Select DeducteeCode AS [Deductee Code], FirstName as Name ,"
            SSQL += " isnull(FlatNo,'') as FlatNo,"
            SSQL += " isnull(Premises,'') as Premises,"
            SSQL += " isnull(Road,'') as Road,"
            SSQL += " isnull(Area,'') as Area,"
            SSQL += " isnull(city,'') as city,"
            SSQL += " (Select [Text] from getStateOrder where Syscode=State) as State,"
            SSQL += " isnull(PinCode,'') as PinCode,"
            SSQL += " isnull(PAN,'') as PAN,"
            SSQL += " isnull(EmailId,'') as EmailId, "
            SSQL += " (Select  [Text] from PickCode where Pickcode=18 and [Order1]=(RecptType+1)) as RecptType,"
            SSQL += " isnull(DedTIN,'') as TIN,"
            SSQL += " isnull(DedContact,'') as ContactNo,"
            SSQL += " isnull(DedAddress,'') as Address,"
            SSQL += " iif(isnull(IsDeducteeResident,'')='','',iif(IsDeducteeResident='Y','Non-resident','Resident')) as [Residential status],"
            SSQL += " iif(isnull(PermanentEstablishment,'')='','',PermanentEstablishment) as [Permanent establishment], DT.IsTotalAmountDeposited "
            SSQL = SSQL & " From  DeducteeMaster where DeducteeType in (0,1) " _
                   & IIf(OrgId.Trim.Length > 0, " and orgid = '" & OrgId & "'", "")
            SSQL = SSQL + " AND DeducteeID NOT IN(SELECT DISTINCT DeduteeId FROM DeducteeActive WHERE orgid = '" + OrgId + "' AND ActiveYear='" & sfinyear & "')"
            dtbView = ClsDLDataManager.getTable(SSQL, True, False)

        ElseIf EmpCheck = 3 Then  'Transaction
            ' Every form code reads the same joined rows: each deductee with its 2013 transactions
            ' and their challan serial, limited to transaction ids in TranIDTable, which has to be
            ' filled before the call, and ordered by challan serial. Only the column list changes
            ' with sForcode.
            Select Case sForcode
                Case "27Q"
                    SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, DT.SectionCode, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction, DT.CertificateNo,DT.TDSDTAARate,DT.Natureofremittance,DT.UNIACKNO,DT.CountryMade,DT.AmtPaidExeedOneCrore,DT.AmtPaidExeedTwentyLakh, DT.IsTotalAmountDeposited, IIF(ISNULL(DT.IsNewRegime,0)=0, 'N', 'Y') AS IsNewRegime, IIF(ISNULL(DT.IsGrossedUp,0)=0, 'N', 'Y') AS IsGrossedUp " _
                        & " FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions2013 AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "

                    dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                Case "27EQ"
                    SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, DT.SectionCode, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction, DT.TotalValueofPurchase,DT.CertificateNo, IIF(DM.IsDeducteeResident='Y','Yes','No') AS [IsResident], IIF(DT.IsTDSliable27EQ=1,'Yes','No') AS [TCS Applicabilty], DT.IsTotalAmountDeposited, IIF(ISNULL(DT.IsNewRegime,0)=0, 'N', 'Y') AS IsNewRegime, IIF(ISNULL(DT.IsGrossedUp,0)=0, 'N', 'Y') AS IsGrossedUp" _
                        & " FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions2013 AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "

                    dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                Case "26Q"
                    SSQL = ""
                    SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, "
                    ' For section 94I, Option1 '6' is exported as 4IA and '7' as 4IB, and other
                    ' section codes pass through unchanged. IsNotFiledThreePreceeding becomes Yes
                    ' only for the text 'True' and No for every other value.
                    SSQL += " iif(Dt.[SectionCode]='94I' And DT.[Option1]='6','4IA',iif(Dt.[SectionCode]='94I' And DT.[Option1]='7','4IB',Dt.SectionCode))  as [SectionCode] , iif(DT.IsNotFiledThreePreceeding='True','Yes',iif(DT.IsNotFiledThreePreceeding='','No','No')) As IsNotFiledThreePreceeding, "
                    SSQL += " DT.PaymentAmount,DT.AmtPaidExeedTwentyLakh,DT.AmtPaidExeedOneCrore,DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, "
                    SSQL += " DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction, DT.TotalValueofPurchase,DT.CertificateNo, DT.IsTotalAmountDeposited"
                    SSQL = SSQL & " FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions2013 AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "
                    dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                Case Else
                    SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, DT.SectionCode, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction,DT.CertificateNo, DT.IsTotalAmountDeposited" _
                        & " FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions2013 AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "
                    dtbView = ClsDLDataManager.getTable(SSQL, True, False)
            End Select

            Select Case sForcode
                Case "27Q"
                    ' Natureofremittance and CountryMade hold list codes that are replaced below
                    ' by their descriptions, so the columns' MaxLength is raised to 350 to let the
                    ' longer text be stored.
                    dtbView.Columns("Natureofremittance").MaxLength = 350
                    dtbView.Columns("CountryMade").MaxLength = 350
                    For indx As Double = 0 To dtbView.Rows.Count - 1
                        Dim Natureofremittanceval As String = String.Empty
                        Dim CountryMadeval As String = String.Empty
                        Try
                            ' The remittance nature comes from PickCode list 24 restricted to
                            ' SysCode 2026, and the country from list 29. If either lookup throws,
                            ' both fields of that row become blank.
                            Natureofremittanceval = ClsDLDataManager.GetScalarValue("Select [Text]  from Pickcode where PickCode = 24 and Order1=" + dtbView.Rows(indx).Item("Natureofremittance").ToString() + " and SysCode=2026")
                            CountryMadeval = ClsDLDataManager.GetScalarValue("Select [Text] from Pickcode where PickCode = 29 and Order1=" + dtbView.Rows(indx).Item("CountryMade").ToString() + " ")
                        Catch ex As Exception
                            Natureofremittanceval = ""
                            CountryMadeval = ""
                        End Try
                        dtbView.Rows(indx).Item("Natureofremittance") = Natureofremittanceval.ToString()
                        dtbView.Rows(indx).Item("CountryMade") = CountryMadeval.ToString()
                    Next
                    ' AcceptChanges marks the rewritten rows as unchanged, so the table reads as
                    ' freshly loaded data.
                    dtbView.AcceptChanges()
                Case Else

            End Select

            For RowIndx As Double = 0 To dtbView.Rows.Count - 1
                ' The column is picked by position, index 10, and a different column sits at that
                ' position in each sForcode column list. Reordering a SELECT above changes which
                ' field this test checks.
                If IsDBNull(dtbView.Rows(RowIndx).Item(10)) Then
                    dtbView.Rows(RowIndx).Delete()
                    dtbView.AcceptChanges()
                    Return dtbView
                End If
            Next
        ElseIf EmpCheck = 5 Then
            ' EmpID is placed directly inside IN (...), so it must already be a comma-separated
            ' list in SQL form, for example 'id1','id2'. Cess is reported as EducationCess plus
            ' SHEC, and the deposit date is converted with style 103.
            SSQL = "SELECT ChallanSerial.SerialNumber as [Serial No], HeadEntryTaxDeposit2013.ChallanMonth as [Month], HeadEntryTaxDeposit2013.SectionCode as [Section Code], HeadEntryTaxDeposit2013.IncomeTax as [TDS (Income Tax)], HeadEntryTaxDeposit2013.Surcharge, HeadEntryTaxDeposit2013.EducationCess + SHEC as [Health & Education Cess], " _
                    & " HeadEntryTaxDeposit2013.Penalty as [Fees], HeadEntryTaxDeposit2013.Interest, HeadEntryTaxDeposit2013.Others, HeadEntryTaxDeposit2013.TotalAmount as [Total Tax Deposited], HeadEntryTaxDeposit2013.BSRCode as [BSR Code], CONVERT(VARCHAR, HeadEntryTaxDeposit2013.DateDeposit, 103) as [Date on which tax deposited], HeadEntryTaxDeposit2013.ChallanNo as [Transfer voucher / challan serial No], iif(HeadEntryTaxDeposit2013.BookEntry=1,'Yes','No') as [Whether TDS deposited by book entry?] , HeadEntryTaxDeposit2013.Recpt24G as [24G Receipt No] , HeadEntryTaxDeposit2013.DDOSeq as [DDO Seq Code],HeadEntryTaxDeposit2013.MinorHead as [Minor Head],HeadEntryTaxDeposit2013.Interest1 as [Interest 1],HeadEntryTaxDeposit2013.Others1 as [Others 1] FROM HeadEntryTaxDeposit2013 INNER JOIN ChallanSerial ON HeadEntryTaxDeposit2013.Challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit2013.Challanid in (" _
                   & EmpID & ") order by ChallanSerial.SerialNumber"
            dtbView = ClsDLDataManager.getTable(SSQL, True, False)
        ElseIf EmpCheck = 7 Then
            ' Selects the organisation's deposits whose maturity year is sfinyear or later and
            ' whose maturity date is not yet past. Today's date is written as yyyy-MM-dd for
            ' CONVERT style 120. CSTR turns the three flag columns into text so they can hold the
            ' words written below.
            SSQL = "SELECT GLHeadID, CustomerNum, Name, PAN, EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, InterestPayablePeriod, InterestPaid, Status, CSTR(IsTDSApplicable) AS IsTDSApplicable, CSTR(IsResident) AS IsResident, CSTR(RecptType) AS RecptType FROM FDInterestUserData FDI WHERE FDI.Orgid = '" & OrgId & "' and Year(FDI.MaturityDate) >= " & sfinyear & " and CONVERT(datetime, '" & DateTime.Now.ToString("yyyy-MM-dd") & "', 120) <= FDI.MaturityDate ORDER BY FDI.EffectiveDate, Name"
            dtbView = ClsDLDataManager.getTable(SSQL, True, False)
            Dim objGeneric As New GenricClass.RecipientType
            If dtbView.Rows.Count > 0 Then
                ' The ReadOnly flag is cleared on the three computed columns so the loop below can
                ' overwrite their values.
                dtbView.Columns("IsTDSApplicable").ReadOnly = False
                dtbView.Columns("IsResident").ReadOnly = False
                dtbView.Columns("RecptType").ReadOnly = False
                For indxR As Double = 0 To dtbView.Rows.Count - 1
                    ' A flag value of 1 becomes Yes and any other number becomes No. For example,
                    ' "0" converts to 0 and gives No.
                    dtbView.Rows(indxR)("IsTDSApplicable") = IIf(CInt(dtbView.Rows(indxR)("IsTDSApplicable")) = "1", "Yes", "No")
                    dtbView.Rows(indxR)("IsResident") = IIf(CInt(dtbView.Rows(indxR)("IsResident")) = "1", "Yes", "No")
                    ' The receipt-type code is replaced by whatever
                    ' GenricClass.RecipientType.GetRecptType returns for it.
                    dtbView.Rows(indxR)("RecptType") = objGeneric.GetRecptType(dtbView.Rows(indxR)("RecptType"))
                Next
            End If
        End If
        Return dtbView
    End Function
    ''' <summary>
    ''' Uses the same EmpCheck meanings as EmpExporttoExcel2026, but chooses tables and columns by
    ''' sfinyear. Years from 2013 read the 2013 transaction and challan tables, and earlier years
    ''' read DeducteeTransactions and HeadEntryTaxDeposit. None of these queries include the
    ''' IsNewRegime or IsGrossedUp columns.
    ''' </summary>
    Public Shared Function EmpExporttoExcel(ByVal EmpID As String, ByVal EmpCheck As Integer, Optional ByVal sfinyear As Integer = 0, Optional ByVal sForcode As String = "", Optional ByVal OrgId As String = "") As DataTable
        Dim dtbView As DataTable = Nothing
        Dim SSQL As String = ""
        If EmpCheck = 1 Then  ' Employee 
            SSQL = ""
            SSQL = "Select DeducteeCode AS [Deductee Code], FirstName as Name ,"
            SSQL += " isnull(FlatNo,'') as FlatNo,"
            SSQL += " isnull(Premises,'') as Premises,"
            SSQL += " isnull(Road,'') as Road,"
            SSQL += " isnull(Area,'') as Area,"
            SSQL += " isnull(city,'') as city,"
            SSQL += " (Select [Text] from getStateOrder where Syscode=State) as State,"
            SSQL += " isnull(PinCode,'') as PinCode,"
            SSQL += " isnull(PAN,'') as PAN,"
            SSQL += " DateofBirth,"
            SSQL += " DateofJoining,"
            SSQL += " IIF(Gender=1,'Female','Male') as Gender,"
            SSQL += " isnull(FatherName,'') as FatherName, "
            SSQL += " isnull(EmailId,'') as EmailId, "
            SSQL += " isnull(Designation,'') as Designation, " 'TDS-B2C3
            SSQL += " (Select  [Text] from PickCode where Pickcode=18 and [Order1]=(RecptType+1)) as RecptType" 'TDS-B2C3

            SSQL = SSQL & " From  DeducteeMaster where DeducteeType in (0,2) " _
                    & IIf(OrgId.Trim.Length > 0, " and orgid = '" & OrgId & "'", "")
            SSQL = SSQL + " AND DeducteeID NOT IN(SELECT DISTINCT DeduteeId FROM DeducteeActive WHERE orgid = '" + OrgId + "' AND ActiveYear='" & sfinyear & "')"
            dtbView = ClsDLDataManager.getTable(SSQL, True, False)

        ElseIf EmpCheck = 2 Then  'Deductee
            SSQL = ""
            SSQL = "Select DeducteeCode AS [Deductee Code], FirstName as Name ,"
            SSQL += " isnull(FlatNo,'') as FlatNo,"
            SSQL += " isnull(Premises,'') as Premises,"
            SSQL += " isnull(Road,'') as Road,"
            SSQL += " isnull(Area,'') as Area,"
            SSQL += " isnull(city,'') as city,"
            SSQL += " (Select [Text] from getStateOrder where Syscode=State) as State,"
            SSQL += " isnull(PinCode,'') as PinCode,"
            SSQL += " isnull(PAN,'') as PAN,"
            SSQL += " isnull(EmailId,'') as EmailId, "
            SSQL += " (Select  [Text] from PickCode where Pickcode=18 and [Order1]=(RecptType+1)) as RecptType,"
            SSQL += " isnull(DedTIN,'') as TIN,"
            SSQL += " isnull(DedContact,'') as ContactNo,"
            SSQL += " isnull(DedAddress,'') as Address,"
            SSQL += " iif(isnull(IsDeducteeResident,'')='','',iif(IsDeducteeResident='Y','Non-resident','Resident')) as [Residential status],"
            SSQL += " iif(isnull(PermanentEstablishment,'')='','',PermanentEstablishment) as [Permanent establishment]"
            SSQL = SSQL & " From  DeducteeMaster where DeducteeType in (0,1) " _
                   & IIf(OrgId.Trim.Length > 0, " and orgid = '" & OrgId & "'", "")
            SSQL = SSQL + " AND DeducteeID NOT IN(SELECT DISTINCT DeduteeId FROM DeducteeActive WHERE orgid = '" + OrgId + "' AND ActiveYear='" & sfinyear & "')"
            dtbView = ClsDLDataManager.getTable(SSQL, True, False)

        ElseIf EmpCheck = 3 Then  'Transaction
            ' sfinyear defaults to 0, so a caller that omits it always lands in the pre-2013
            ' branch below.
            If sfinyear >= 2013 Then
                Select Case sForcode
                    Case "27Q"
                        SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, DT.SectionCode, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction, DT.CertificateNo,DT.TDSDTAARate,DT.Natureofremittance,DT.UNIACKNO,DT.CountryMade,DT.AmtPaidExeedOneCrore,DT.AmtPaidExeedTwentyLakh " _
                            & " FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions2013 AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "

                        dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                    Case "27EQ"
                        SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, DT.SectionCode, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction, DT.TotalValueofPurchase,DT.CertificateNo, IIF(DM.IsDeducteeResident='Y','Yes','No') AS [IsResident], IIF(DT.IsTDSliable27EQ=1,'Yes','No') AS [TCS Applicabilty] " _
                            & " FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions2013 AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "

                        dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                    Case "26Q"
                        SSQL = ""
                        SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, "
                        SSQL += " iif(Dt.[SectionCode]='94I' And DT.[Option1]='6','4IA',iif(Dt.[SectionCode]='94I' And DT.[Option1]='7','4IB',Dt.SectionCode))  as [SectionCode] , iif(DT.IsNotFiledThreePreceeding='True','Yes',iif(DT.IsNotFiledThreePreceeding='','No','No')) As IsNotFiledThreePreceeding, "
                        SSQL += " DT.PaymentAmount,DT.AmtPaidExeedTwentyLakh,DT.AmtPaidExeedOneCrore,DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, "
                        SSQL += " DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction, DT.TotalValueofPurchase,DT.CertificateNo "
                        SSQL = SSQL & " FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions2013 AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "
                        dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                    Case Else
                        SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, DT.SectionCode, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction,DT.CertificateNo, DT.IsTotalAmountDeposited" _
                            & " FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions2013 AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "
                        dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                End Select
            Else
                ' The older query has no form-specific columns and no certificate number, and it
                ' joins the older DeducteeTransactions table.
                SSQL = "SELECT ChallanTranSerial.ChallanSerial, DM.DeducteeCode AS [Deductee Code], DM.FirstName AS [Deductee Name], DM.PAN, DT.SectionCode, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser, DT.SHECAmtUser, DT.TotalAmtUser, DT.TotalTaxDeductedorCollected, DT.ReasonforNonDeduction, DT.TotalValueofPurchase  FROM (DeducteeMaster AS DM LEFT JOIN DeducteeTransactions AS DT ON DM.DeducteeID = DT.DeducteeId) LEFT JOIN ChallanTranSerial ON DT.Transactionid = ChallanTranSerial.TransactionID where DT.Transactionid in (Select TID From TranIDTable) order by ChallanTranSerial.ChallanSerial "
                dtbView = ClsDLDataManager.getTable(SSQL, True, False)
            End If
            ' Code-to-text replacement applies only from 2013 onwards and only for 27Q, since the
            ' older query has no Natureofremittance or CountryMade columns.
            If sfinyear >= 2013 Then
                Select Case sForcode
                    Case "27Q"
                        dtbView.Columns("Natureofremittance").MaxLength = 350
                        dtbView.Columns("CountryMade").MaxLength = 350
                        For indx As Double = 0 To dtbView.Rows.Count - 1
                            Dim Natureofremittanceval As String = String.Empty
                            Dim CountryMadeval As String = String.Empty
                            Try
                                ' SysCode 2026 restricts the remittance list to the newer entries
                                ' only for sfinyear 2026 and later. Earlier years match on Order1
                                ' alone.
                                If sfinyear >= 2026 Then
                                    Natureofremittanceval = ClsDLDataManager.GetScalarValue("Select [Text]  from Pickcode where PickCode = 24 and Order1=" + dtbView.Rows(indx).Item("Natureofremittance").ToString() + " and SysCode=2026")
                                Else
                                    Natureofremittanceval = ClsDLDataManager.GetScalarValue("Select [Text]  from Pickcode where PickCode = 24 and Order1=" + dtbView.Rows(indx).Item("Natureofremittance").ToString() + " ")
                                End If
                                CountryMadeval = ClsDLDataManager.GetScalarValue("Select [Text] from Pickcode where PickCode = 29 and Order1=" + dtbView.Rows(indx).Item("CountryMade").ToString() + " ")
                            Catch ex As Exception
                                Natureofremittanceval = ""
                                CountryMadeval = ""
                            End Try
                            dtbView.Rows(indx).Item("Natureofremittance") = Natureofremittanceval.ToString()
                            dtbView.Rows(indx).Item("CountryMade") = CountryMadeval.ToString()
                        Next
                        dtbView.AcceptChanges()
                    Case Else

                End Select
            End If

            ' The same positional test on column index 10 as in the 2026 variant. In the pre-2013
            ' column list, index 10 is SurchargeAmtUser.
            For RowIndx As Double = 0 To dtbView.Rows.Count - 1
                If IsDBNull(dtbView.Rows(RowIndx).Item(10)) Then
                    dtbView.Rows(RowIndx).Delete()
                    dtbView.AcceptChanges()
                    Return dtbView
                End If
            Next
        ElseIf EmpCheck = 5 Then
            If sfinyear >= 2013 Then
                ' The branches after 2013 differ only in the cess caption: "Health & Education
                ' Cess" after 2017 and "Education Cess" for 2013 to 2017. Both export a blank
                ' Section Code.
                If sfinyear > 2017 Then
                    SSQL = "SELECT ChallanSerial.SerialNumber as [Serial No], HeadEntryTaxDeposit2013.ChallanMonth as [Month], ''  as [Section Code], HeadEntryTaxDeposit2013.IncomeTax as [TDS (Income Tax)], HeadEntryTaxDeposit2013.Surcharge, HeadEntryTaxDeposit2013.EducationCess + SHEC as [Health & Education Cess], " _
                    & " HeadEntryTaxDeposit2013.Penalty as [Fees], HeadEntryTaxDeposit2013.Interest, HeadEntryTaxDeposit2013.Others, HeadEntryTaxDeposit2013.TotalAmount as [Total Tax Deposited], HeadEntryTaxDeposit2013.BSRCode as [BSR Code], CONVERT(VARCHAR, HeadEntryTaxDeposit2013.DateDeposit, 103) as [Date on which tax deposited], HeadEntryTaxDeposit2013.ChallanNo as [Transfer voucher / challan serial No], iif(HeadEntryTaxDeposit2013.BookEntry=1,'Yes','No') as [Whether TDS deposited by book entry?] , HeadEntryTaxDeposit2013.Recpt24G as [24G Receipt No] , HeadEntryTaxDeposit2013.DDOSeq as [DDO Seq Code],HeadEntryTaxDeposit2013.MinorHead as [Minor Head],HeadEntryTaxDeposit2013.Interest1 as [Interest 1],HeadEntryTaxDeposit2013.Others1 as [Others 1] FROM HeadEntryTaxDeposit2013 INNER JOIN ChallanSerial ON HeadEntryTaxDeposit2013.Challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit2013.Challanid in (" _
                   & EmpID & ") order by ChallanSerial.SerialNumber"
                    dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                Else
                    SSQL = "SELECT ChallanSerial.SerialNumber as [Serial No], HeadEntryTaxDeposit2013.ChallanMonth as [Month], ''  as [Section Code], HeadEntryTaxDeposit2013.IncomeTax as [TDS (Income Tax)], HeadEntryTaxDeposit2013.Surcharge, HeadEntryTaxDeposit2013.EducationCess + SHEC as [Education Cess], " _
                   & " HeadEntryTaxDeposit2013.Penalty as [Fees], HeadEntryTaxDeposit2013.Interest, HeadEntryTaxDeposit2013.Others, HeadEntryTaxDeposit2013.TotalAmount as [Total Tax Deposited], HeadEntryTaxDeposit2013.BSRCode as [BSR Code], CONVERT(VARCHAR, HeadEntryTaxDeposit2013.DateDeposit, 103) as [Date on which tax deposited], HeadEntryTaxDeposit2013.ChallanNo as [Transfer voucher / challan serial No], iif(HeadEntryTaxDeposit2013.BookEntry=1,'Yes','No') as [Whether TDS deposited by book entry?] , HeadEntryTaxDeposit2013.Recpt24G as [24G Receipt No] , HeadEntryTaxDeposit2013.DDOSeq as [DDO Seq Code],HeadEntryTaxDeposit2013.MinorHead as [Minor Head],HeadEntryTaxDeposit2013.Interest1 as [Interest 1],HeadEntryTaxDeposit2013.Others1 as [Others 1] FROM HeadEntryTaxDeposit2013 INNER JOIN ChallanSerial ON HeadEntryTaxDeposit2013.Challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit2013.Challanid in (" _
                  & EmpID & ") order by ChallanSerial.SerialNumber"
                    dtbView = ClsDLDataManager.getTable(SSQL, True, False)
                End If
            Else
                ' Before 2013 the old challan table is used. It has a real Section Code, a cheque
                ' number column and an unformatted deposit date, and it has no Fees or Minor Head
                ' columns.
                SSQL = "SELECT ChallanSerial.SerialNumber as [Serial No], HeadEntryTaxDeposit.ChallanMonth as [Month], HeadEntryTaxDeposit.SectionCode as [Section Code], HeadEntryTaxDeposit.IncomeTax as [TDS (Income Tax)], HeadEntryTaxDeposit.Surcharge, HeadEntryTaxDeposit.EducationCess + SHEC as [Education Cess]," _
                        & " HeadEntryTaxDeposit.Interest, HeadEntryTaxDeposit.Others, HeadEntryTaxDeposit.TotalAmount as [Total Tax Deposited], HeadEntryTaxDeposit.ChequeNo as [Cheque/DD No (if any)], HeadEntryTaxDeposit.BSRCode as [BSR Code], HeadEntryTaxDeposit.DateDeposit as [Date on which tax deposited], HeadEntryTaxDeposit.ChallanNo as [Transfer voucher / challan serial No], iif(HeadEntryTaxDeposit.BookEntry=1,'Yes','No') as [Whether TDS deposited by book entry?] , HeadEntryTaxDeposit.Recpt24G as [24G Receipt No] , HeadEntryTaxDeposit.DDOSeq as [DDO Seq Code],HeadEntryTaxDeposit.Interest1 as [Interest 1],HeadEntryTaxDeposit.Others1 as [Others 1] FROM HeadEntryTaxDeposit INNER JOIN ChallanSerial ON HeadEntryTaxDeposit.Challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit.Challanid in (" _
                       & EmpID & ") order by ChallanSerial.SerialNumber"
                dtbView = ClsDLDataManager.getTable(SSQL, True, False)
            End If
        ElseIf EmpCheck = 7 Then
            ' Same fixed-deposit query and Yes/No rewriting as the 2026 variant.
            SSQL = "SELECT GLHeadID, CustomerNum, Name, PAN, EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, InterestPayablePeriod, InterestPaid, Status, CSTR(IsTDSApplicable) AS IsTDSApplicable, CSTR(IsResident) AS IsResident, CSTR(RecptType) AS RecptType FROM FDInterestUserData FDI WHERE FDI.Orgid = '" & OrgId & "' and Year(FDI.MaturityDate) >= " & sfinyear & " and CONVERT(datetime, '" & DateTime.Now.ToString("yyyy-MM-dd") & "', 120) <= FDI.MaturityDate ORDER BY FDI.EffectiveDate, Name"
            dtbView = ClsDLDataManager.getTable(SSQL, True, False)
            Dim objGeneric As New GenricClass.RecipientType
            If dtbView.Rows.Count > 0 Then
                dtbView.Columns("IsTDSApplicable").ReadOnly = False
                dtbView.Columns("IsResident").ReadOnly = False
                dtbView.Columns("RecptType").ReadOnly = False
                For indxR As Double = 0 To dtbView.Rows.Count - 1
                    dtbView.Rows(indxR)("IsTDSApplicable") = IIf(CInt(dtbView.Rows(indxR)("IsTDSApplicable")) = "1", "Yes", "No")
                    dtbView.Rows(indxR)("IsResident") = IIf(CInt(dtbView.Rows(indxR)("IsResident")) = "1", "Yes", "No")
                    dtbView.Rows(indxR)("RecptType") = objGeneric.GetRecptType(dtbView.Rows(indxR)("RecptType"))
                Next
            End If
        End If
        Return dtbView
    End Function
    ''' <summary>
    ''' Returns a DataSet with one table per query in str, built by getDataSet. Table 0 is the
    ''' per-employee salary computation whose column captions are form serial numbers, and the later
    ''' tables are detail lists: allowances, Chapter VIA sections, the Others section, and for later
    ''' years landlord, lender, superannuation and 12BA perquisites. If an exception occurs it is
    ''' swallowed and the caller receives Nothing.
    ''' </summary>
    Public Shared Function SalExporttoExcel(ByVal EmpID As String, ByVal finyear As Integer, ByVal orgid As String, Optional ByVal detailsTable As String = "EmployeeSalaryDetails") As DataSet
        Dim dtbView As DataSet = Nothing
        Dim str() As String
        Dim SSQL As String = ""
        Try

            ' Sets how many queries are produced: 8 slots for finyear 2016 and later, 6 for 2013
            ' to 2015, and 4 before that. For example, finyear 2014 gives ReDim str(5).
            ReDim str(IIf(finyear >= 2016, 7, IIf(finyear >= 2013 And finyear < 2016, 5, 3)))
            'Old  Serial No.
            '335 - 1a as [Salary as per provisions of the Income-tax Act, 1961 u/s 17(1)]
            '336 - 1b as [Value of perquisites u/s 17(2) (as per Form No. 12BA, wherever applicable)]
            '337 - 1c as [Profits in lieu of salary under section 17(3) (as per Form No. 12BA, whereverapplicable)]
            '347 - (2) as [Less: Exemptions under section 10 / allowance u/s 10]
            '338 - (1a+1b+1c-2) as [Balance of salary]
            '339 - 3 as [Any other income reported by the employee]
            '340 - (4 = 1 + 3) as [Gross Total Income]
            '348 - 4a as [Deductions under Chapter-VIA]
            '349 - 4b as [Incentive paid is section 54 / 54EC etc.]
            '350 - 4C as [Others if any]
            '351 - (5 = 4 - 4a - 4b - 4c) as [Total taxable income]
            '352 - 6a as [Income chargeable under the head House Property]
            ' 354 - 6b as [Income chargeable under the head other sources]
            '355 - (7) Add : Income under any other head (if any):
            '356 - (8) as [Less: Deductions u/s 80C, 80CAG, 80CC, 80CCD, 80CCG, 80TTA]
            '357 - (9) as [Less : Deduction under other provisions of chapter VI]
            '358 - (10) as [Total deductions under chapter VI]
            '359 - (11=7-10) as [Total Tax income]
            '360 - (12) as [Tax on total income]
            '361 - (8. as [Health and Education Cess on Tax Income]
            '362 - (13a) as [Total tax payable]
            '363 = 13b as [Relief u/s 89]
            '364 = 13c as [Net tax payable]
            '365 - 14a as [Tax deducted at source]
            '366 - 14b as [Total Amount of Donation]
            '367 - (15 = 14a + 14b) as [Balance Tax Payable]
            '368 - 16a as [Interest / Fee / Penalty payable for late return]
            '380 - 16b as [Total tax payable / refundable]

            'New Serial No.
            '356 - 1a  as [Salary as per provisions of the Income-tax Act, 1961 u/s 17(1)]
            '357 - 1b  as [Value of perquisites u/s 17(2) (as per Form No. 12BA, wherever applicable)]
            '358 - 1c  as [Profits in lieu of salary under section 17(3) (as per Form No. 12BA, wherever applicable)]
            '368 - (2)  as [Less: Exemptions under section 10 / allowance u/s 10]
            '359 - (1a+1b+1c-2) as [Balance of salary]
            '360 - 3 as [Any other income reported by the employee]
            '361  - (4 = 1 + 3) as [Gross Total Income]
            '370 - (4a)  as [Deductions under Chapter-VIA]
            '371 - (4b)  as [Incentive paid is section 54 / 54EC etc.]
            '372 - (4C)  as [Others if any]
            '373 - (5 = 4 - 4a - 4b - 4c)  as [Total taxable income]
            '374 - (6a)  as [Income chargeable under the head House Property]
            '376  - (6b)  as [Income chargeable under the head other sources]
            '377 - (7)  as [Add : Income under any other head (if any):]
            '378 - (8)  as [Less: Deductions u/s 80C, 80CAG, 80CC, 80CCD, 80CCG, 80TTA]
            '379 - (9)  as [Less : Deduction under other provisions of chapter VI]
            '380 - (10)  as [Total deductions under chapter VI]
            '381 - (11=7-10)  as [Total Tax income]
            '382 - (12)  as [Tax on total income]
            '383 - (8.A)  as [Deduction in respect of AY 2019-20 under section 87 A]
            '384 - (12.1)  as [Tax on Total Income after Deduction u/s 87A]
            '385 - (8.B)  as [Surcharge on Tax]
            '386 - (8.C)  as [Health and Education Cess on Tax Income]
            '387 - (13a)  as [Total tax payable]
            '388 - = 13b  as [Relief u/s 89]
            '389 - = 13c  as [Net tax payable]
            '390 - 14a  as [Tax deducted at source]
            '391 - 14B  as [Corresponding TAN No(in case of tax collected)]
            '392 - 14c  as [Tax Paid in respect of Three Preceding Financial Years]
            '393 - 14d  as [Previous Year Tax Deducted]
            '394 - (14d=14a+14b)  as [Total Tax Deducted]
            '395 - 15a  as [Balance Tax Payable]
            '396 - 15b  as [Whether he paid taxes voluntarily under section 140A]
            '396A   as [Additional Tax Payable]
            '397 - 16a as [Interest under 234A]
            '398 - 16b as [Interest under 234B]
            '399 - 16C as [Interest under 234C]
            '400 - (16d = 16a + 16b + 16c + 16A)  as [Total interest and Tax Payable]

            If finyear >= 2024 Then

                ' From 2024 the exported regime flag is inverted, so a stored 'Y' reads No. The
                ' captions number each figure, and captions containing = show how the computed
                ' columns are derived from the others.
                SSQL = "select iif(regime115BAC='Y','No','Yes') as regime115BAC, DM.DeducteeCode as [EMP CODE], PAN, "
                SSQL += " fld1a as [335],"
                SSQL += " fld1b as [336],"
                SSQL += " fld1c as [337],"
                SSQL += " fld2 as [347],"
                ' Worked example: fld1a 500000, fld1b 20000, fld1c 0 and fld2 30000 give 338 =
                ' 490000, and PrvEmpAmt 10000 then makes 340 = 500000.
                SSQL += " fld1a+fld1b+fld1c-fld2 as [338=(335+336+337-347)],"
                SSQL += " PrvEmpAmt as [339],"
                SSQL += " ((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt) as [340=(338+339)],"
                SSQL += " (fld337A) as [348],"
                SSQL += " fld4b as [349] ,"
                SSQL += " fld4c as [350] ,"
                ' Continuing the example, fld337A 50000, fld4b 2500 and fld4c 0 give 351 = 500000
                ' - 52500 = 447500.
                SSQL += " (((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt)-(fld4b+fld4c+fld337A)) as [351=(338+339-(348+349+350)))] ,"
                SSQL += " HPIncome as [352],"
                SSQL += " OtherSource1922B as [354],"
                SSQL += " fld8 as [355=(351+352+354)],"
                ' The Chapter VIA deductible total of all sections other than 'Others' is capped
                ' at 150000. A sum of 180000 exports as 150000, 90000 stays 90000, and an employee
                ' with no entries gets 0.
                SSQL += " iif((isnull(VIAnonOther.DsumnonOther,0)=0),0,iif(VIAnonOther.DsumnonOther>150000,150000,VIAnonOther.DsumnonOther)) as [356],"
                SSQL += " isnull(VIAOther.DsumOther,0) as [365],"
                SSQL += " Fld10 as [376=(356+357+358+359+360+361+362+363+364+365)],"
                SSQL += " fld11 as [380=(355-379)],"
                ' 381 adds the 87A rebate back to fld12, so fld12 holds tax after the rebate. For
                ' example, fld12 10000 with Rebate87A 2000 gives 381 = 12000 and 382 = 2000.
                SSQL += " fld12+Rebate87A as [381],"
                SSQL += " Rebate87A as [382] ,"
                SSQL += " surcharge as [383] ,"
                SSQL += " Ecess+Shec as [384] ,"
                SSQL += " fld13III as [385] ,"
                ' With fld12 10000, surcharge 0, Ecess+Shec 400 and fld13III 0, this gives 386 =
                ' 10400. The rebate is not subtracted again because it is already left out of
                ' fld12.
                SSQL += " ((fld12+surcharge+Ecess+Shec)-fld13III) as [386=(381+383+384-(382+385))] ,"
                ' Tax deducted by the current employer is the total minus the tax reported from
                ' previous employers, and 389 shows the total itself.
                SSQL += " (TotTaxDed-PrvTaxDed) as [387] ,"
                SSQL += " PrvTaxDed as [388] ,"
                SSQL += " TotTaxDed as [389=(387+388+388A)],"
                SSQL += " fld17 as [390=(386-389)], "
                SSQL += " iif(PanFur='Y','Yes','No') as [378], "
                SSQL += " fld388A as [388A] "
                ' Each salary row with fld1a above 0 for this year and organisation is joined to
                ' its deductee. Two grouped subqueries total the Chapter VIA details per salaryid,
                ' one for Section 'Others' and one for all other sections. The left joins keep
                ' employees who have no detail rows, which is why the sums are wrapped in isnull.
                SSQL += "  from ((EmployeeSalarydetails  ESD  inner join DeducteeMaster DM on Esd.EmpID=DM.DeducteeID) Left Outer join "
                SSQL += "  (select salaryid, sum(isnull(GrossAmt,0)) as gsumOther, sum(isnull(DeductibleAmt,0)) as DsumOther,sum(isnull(QualifyingAmt,0)) as QsumOther from EmployeeChapVIADetails "
                SSQL += "  where [Section]='Others'  group by salaryid  )  VIAOther on ESD.Salaryid=VIAOther.salaryid ) Left outer join  "
                SSQL += "  (select salaryid, sum(isnull(GrossAmt,0)) as gsumnonOther,sum(isnull(DeductibleAmt,0)) as DsumnonOther, sum(isnull(QualifyingAmt,0)) as QsumnonOther from EmployeeChapVIADetails "
                SSQL += "  where [Section] <>'Others' group by salaryid ) VIAnonOther on  ESD.Salaryid=VIAnonOther.salaryid  where Esd.fld1a > 0 and Esd.Finyear=" & finyear & " and ESd.Orgid='" & orgid & "' order by DM.deducteecode"
            ElseIf finyear > 2019 Then
                'TDS-FY23

                If finyear < 2023 Then
                    ' For 2020 to 2022 a stored 'Y' exports as Yes. From 2023 onwards the mapping
                    ' flips, so the same 'Y' exports as No.
                    SSQL = "select iif(regime115BAC='Y','Yes','No') as regime115BAC, DM.DeducteeCode as [EMP CODE],PAN, "
                Else
                    SSQL = "select iif(regime115BAC='Y','No','Yes') as regime115BAC, DM.DeducteeCode as [EMP CODE],PAN, "
                End If
                SSQL += " fld1a as [335],"
                SSQL += " fld1b as [336],"
                SSQL += " fld1c as [337],"
                SSQL += " fld2 as [347],"
                SSQL += " fld1a+fld1b+fld1c-fld2 as [338=(335+336+337-347)],"
                SSQL += " PrvEmpAmt as [339],"
                SSQL += " ((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt) as [340=(338+339)],"
                SSQL += " (fld337A) as [348],"
                SSQL += " fld4b as [349] ,"
                SSQL += " fld4c as [350] ,"
                SSQL += " (((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt)-(fld4b+fld4c+fld337A)) as [351=(338+339-(348+349+350))] ,"
                SSQL += " HPIncome as [352],"
                SSQL += " OtherSource1922B as [354],"
                SSQL += " fld8 as [355=(351+352+354)],"
                SSQL += " iif((isnull(VIAnonOther.DsumnonOther,0)=0),0,iif(VIAnonOther.DsumnonOther>150000,150000,VIAnonOther.DsumnonOther)) as [356],"
                SSQL += " isnull(VIAOther.DsumOther,0) as [365],"
                ' From here the serial captions differ from the 2024 branch: the totals are 366 =
                ' 356 + 365, and the tax figures are numbered 368 to 377 instead of 381 to 390.
                SSQL += " Fld10 as [366=(356+365)],"

                SSQL += " fld11 as [367=(355-366)],"
                SSQL += " fld12+Rebate87A as [368],"
                SSQL += " Rebate87A as [369] ,"
                SSQL += " surcharge as [370] ,"
                SSQL += " Ecess+Shec as [371] ,"
                SSQL += " fld13III as [372] ,"
                SSQL += " ((fld12+surcharge+Ecess+Shec)-fld13III) as [373=(368+370+371-(369+372))] ,"
                SSQL += " (TotTaxDed-PrvTaxDed) as [374] ,"
                SSQL += " PrvTaxDed as [375] ,"
                SSQL += " TotTaxDed as [376=(374+375)],"
                SSQL += " fld17 as [377=(373-376)], "
                SSQL += " iif(PanFur='Y','Yes','No') as [378]"
                SSQL += "  from ((EmployeeSalarydetails  ESD  inner join DeducteeMaster DM on Esd.EmpID=DM.DeducteeID) Left Outer join "
                SSQL += "  (select salaryid, sum(isnull(GrossAmt,0)) as gsumOther, sum(isnull(DeductibleAmt,0)) as DsumOther,sum(isnull(QualifyingAmt,0)) as QsumOther from EmployeeChapVIADetails "
                SSQL += "  where [Section]='Others'  group by salaryid  )  VIAOther on ESD.Salaryid=VIAOther.salaryid ) Left outer join  "
                SSQL += "  (select salaryid, sum(isnull(GrossAmt,0)) as gsumnonOther,sum(isnull(DeductibleAmt,0)) as DsumnonOther, sum(isnull(QualifyingAmt,0)) as QsumnonOther from EmployeeChapVIADetails "
                SSQL += "  where [Section] <>'Others' group by salaryid ) VIAnonOther on  ESD.Salaryid=VIAnonOther.salaryid  where Esd.fld1a > 0 and Esd.Finyear=" & finyear & " and ESd.Orgid='" & orgid & "' order by DM.deducteecode"

            ElseIf finyear > 2017 Then

                ' 2018 and 2019 have no regime column. Null handling uses iif(isnull(x,0)=0,0,x),
                ' which yields the same values as the plain isnull form used in later years.
                SSQL = "select DM.DeducteeCode as [EMP CODE],PAN, "
                SSQL += " fld1a as [335],"
                SSQL += " fld1b as [336],"
                SSQL += " fld1c as [337],"
                SSQL += " fld2 as [347],"
                SSQL += " fld1a+fld1b+fld1c-fld2 as [338=(335+336+337-347)],"
                SSQL += " PrvEmpAmt as [339],"
                SSQL += " ((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt) as [340=(338+339)],"
                SSQL += " (fld337A) as [348],"
                SSQL += " fld4b as [349],"
                SSQL += " fld4c as [350],"
                SSQL += " (((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt)-(fld4b+fld4c+fld337A)) as [351=(338+339-(348+349+350))] ,"
                SSQL += " HPIncome as [352],"
                SSQL += " OtherSource1922B as [354],"
                SSQL += " fld8 as [355=(351+352+354)],"
                SSQL += " iif(isnull(VIAnonOther.DsumnonOther,0)=0,0,iif(VIAnonOther.DsumnonOther>150000,150000,VIAnonOther.DsumnonOther)) as [356],"
                SSQL += " iif(isnull(VIAOther.DsumOther,0)=0,0,VIAOther.DsumOther) as [365],"
                SSQL += " Fld10 as [366=(356+365)],"
                SSQL += " fld11 as [367=(355-366)],"
                SSQL += " fld12+Rebate87A as [368],"
                SSQL += " Rebate87A as [369] ,"
                SSQL += " surcharge as [370] ,"
                SSQL += " Ecess+Shec as [371] ,"
                SSQL += " fld13III as [372] ,"
                SSQL += " ((fld12+surcharge+Ecess+Shec)-fld13III) as [373=(368+370+371-(369+372))] ,"
                SSQL += " (TotTaxDed-PrvTaxDed) as [374] ,"
                SSQL += " PrvTaxDed as [375] ,"
                SSQL += " TotTaxDed as [376=(374+375)],"
                SSQL += " fld17 as [377=(373-376)], "
                SSQL += " iif(PanFur='Y','Yes','No') as [378]"
                SSQL += "  from ((EmployeeSalarydetails  ESD  INNER JOIN DeducteeMaster DM on Esd.EmpID=DM.DeducteeID ) LEFT OUTER JOIN "
                SSQL += "  (SELECT salaryid, sum(iif(isnull(GrossAmt,0)=0,0,GrossAmt)) as gsumOther, sum(iif(isnull(DeductibleAmt,0)=0,0,DeductibleAmt)) as DsumOther,sum(iif(isnull(QualifyingAmt,0)=0,0,QualifyingAmt)) as QsumOther from EmployeeChapVIADetails "
                SSQL += "  where [Section]='Others' group by salaryid) VIAOther on ESD.Salaryid=VIAOther.salaryid) LEFT OUTER JOIN  "
                SSQL += "  (select salaryid, sum(iif(isnull(GrossAmt,0)=0,0,GrossAmt)) as gsumnonOther, sum(iif(isnull(DeductibleAmt,0)=0,0,DeductibleAmt)) as DsumnonOther, sum(iif(isnull(QualifyingAmt,0)=0,0,QualifyingAmt)) as QsumnonOther from EmployeeChapVIADetails "
                SSQL += "  where [Section] <>'Others' group by salaryid) VIAnonOther on  ESD.Salaryid=VIAnonOther.salaryid  where Esd.fld1a > 0 and Esd.Finyear=" & finyear & " and ESd.Orgid='" & orgid & "' order by DM.deducteecode"

            ElseIf finyear >= 2014 And finyear <= 2017 Then

                ' For 2014 to 2017 the captions start at 335A. Figure 341 comes from fld7 rather
                ' than the house-property and other-source columns, and 348 to 350 from Chapter
                ' VIA, figure 348 = fld337A, are not part of the deduction.
                SSQL = "select DM.DeducteeCode as [EMP CODE],PAN,fld1a as [335A],fld1b as [335B],fld1c as [335C],fld2 as [335D],"
                SSQL += " fld1a+fld1b+fld1c-fld2 as [335=(335A+335B+335C-335D)],"
                SSQL += " PrvEmpAmt as [336],"
                SSQL += " ((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt) as [337=(335+336)],"
                SSQL += " fld4b as [338], fld4c as [339], "
                SSQL += " (((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt)-(fld4b+fld4c)) as [340=(337-(338+339))], "
                SSQL += " fld7 as [341],"
                SSQL += " fld8 as [342=(340+341)],"
                ' The non-Others deductible total is capped at 150000 here. The Others column,
                ' 344, uses the qualifying amount rather than the deductible amount.
                SSQL += " iif(isnull(VIAnonOther.DsumnonOther,0)=0,0,iif(VIAnonOther.DsumnonOther>150000,150000,VIAnonOther.DsumnonOther)) as [343],"
                SSQL += " iif(isnull(VIAOther.QsumOther,0)=0,0,VIAOther.QsumOther) as [344],"
                SSQL += " Fld10 as [345=(343+344)], "
                SSQL += " fld11 as [346=(342-345)], "
                SSQL += " fld12+Rebate87A as [347A], "
                SSQL += " Rebate87A as [347B], "
                SSQL += " fld12 as [347=(347A-347B)], "
                SSQL += " surcharge as [348], "
                ' Cess is kept whenever fld11 exceeds 10000000. Below that, it is zeroed for the
                ' PAN placeholders PANNOTAVBL, PANINVALID and PANAPPLIED. For example, fld11
                ' 600000 with PAN 'PANAPPLIED' exports 0, and fld11 12000000 exports Ecess+Shec.
                SSQL += " iif(fld11>10000000,Ecess+Shec,iif((PAN='PANNOTAVBL' or PAN='PANINVALID'or PAN='PANAPPLIED'),0,Ecess+Shec)) as [349], "
                SSQL += " fld13III as [350], "
                ' Repeats the cess expression from 349 inline, so 351 always matches 347 + 348 +
                ' 349 - 350. Any change to the rule has to be made in both places.
                SSQL += " ((fld12+surcharge+iif(fld11>10000000,Ecess+Shec,iif((PAN='PANNOTAVBL' or PAN='PANINVALID'or PAN='PANAPPLIED'),0,Ecess+Shec)))-fld13III) as [351=(347+348+349-350)], "
                SSQL += " (TotTaxDed-PrvTaxDed) as [352], "
                SSQL += " PrvTaxDed as [353], "
                SSQL += " TotTaxDed as [354=(352+353)], "
                SSQL += " fld17 as [355=(351-354)], "
                SSQL += " iif(PanFur='Y','Yes','No') as [356]"
                SSQL += "  from ((EmployeeSalarydetails  ESD  INNER JOIN DeducteeMaster DM on Esd.EmpID=DM.DeducteeID) LEFT OUTER JOIN "
                SSQL += "  (select salaryid, sum(iif(isnull(GrossAmt,0)=0,0,GrossAmt)) as gsumOther, sum(iif(isnull(DeductibleAmt,0)=0,0,DeductibleAmt)) as DsumOther, sum(iif(isnull(QualifyingAmt,0)=0,0,QualifyingAmt)) as QsumOther from EmployeeChapVIADetails "
                SSQL += "  where [Section]='Others'  group by salaryid )  VIAOther on ESD.Salaryid=VIAOther.salaryid ) LEFT OUTER JOIN  "
                SSQL += "  (select salaryid, sum (iif(isnull(GrossAmt,0)=0,0,GrossAmt)) as gsumnonOther, sum(iif(isnull(DeductibleAmt,0)=0,0,DeductibleAmt)) as DsumnonOther, sum(iif(isnull(QualifyingAmt,0)=0,0,QualifyingAmt)) as QsumnonOther from EmployeeChapVIADetails "
                SSQL += "  where [Section] <>'Others' group by salaryid ) VIAnonOther on  ESD.Salaryid=VIAnonOther.salaryid  where Esd.fld1a > 0 and Esd.Finyear=" & finyear & " and ESd.Orgid='" & orgid & "' order by DM.deducteecode"

            ElseIf finyear = 2013 Then

                ' Same layout as 2014 to 2017, except that the non-Others Chapter VIA total is
                ' capped at 100000 instead of 150000.
                SSQL = "select DM.DeducteeCode as [EMP CODE],PAN,fld1a as [335A],fld1b as [335B],fld1c as [335C],fld2 as [335D],"
                SSQL += " fld1a+fld1b+fld1c-fld2 as [335=(335A+335B+335C-335D)],"
                SSQL += " PrvEmpAmt as [336],"
                SSQL += " ((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt) as [337=(335+336)],"
                SSQL += " fld4b as [338], fld4c as [339], "
                SSQL += " (((fld1a+fld1b+fld1c-fld2)+PrvEmpAmt)-(fld4b+fld4c)) as [340=(337-(338+339))], "
                SSQL += " fld7 as [341], "
                SSQL += " fld8 as [342=(340+341)], "
                SSQL += " iif(isnull(VIAnonOther.DsumnonOther,0)=0,0,iif(VIAnonOther.DsumnonOther>100000,100000,VIAnonOther.DsumnonOther)) as [343], "
                SSQL += " iif(isnull(VIAOther.QsumOther,0)=0,0,VIAOther.QsumOther) as [344],"
                SSQL += " Fld10 as [345=(343+344)],"
                SSQL += " fld11 as [346=(342-345)],"
                SSQL += " fld12+Rebate87A as [347A],"
                SSQL += " Rebate87A as [347B] ,"
                SSQL += " fld12 as [347=(347A-347B)] ,"
                SSQL += " surcharge as [348] ,"
                SSQL += " iif(fld11>10000000,Ecess+Shec,iif((PAN='PANNOTAVBL' or PAN='PANINVALID'or PAN='PANAPPLIED'),0,Ecess+Shec)) as [349], "
                SSQL += " fld13III as [350], "
                SSQL += " ((fld12+surcharge+iif(fld11>10000000,Ecess+Shec,iif((PAN='PANNOTAVBL' or PAN='PANINVALID'or PAN='PANAPPLIED'),0,Ecess+Shec)))-fld13III) as [351=(347+348+349-350)], "
                SSQL += " (TotTaxDed-PrvTaxDed) as [352], "
                SSQL += " PrvTaxDed as [353], "
                SSQL += " TotTaxDed as [354=(352+353)], "
                SSQL += " fld17 as [355=(351-354)], "
                SSQL += " iif(PanFur='Y','Yes','No') as [356]"
                SSQL += "  from ((EmployeeSalarydetails  ESD  INNER JOIN DeducteeMaster DM on Esd.EmpID=DM.DeducteeID) LEFT OUTER JOIN "
                SSQL += "  (select salaryid, sum(iif(isnull(GrossAmt,0)=0,0,GrossAmt)) as gsumOther, sum(iif(isnull(DeductibleAmt,0)=0,0,DeductibleAmt)) as DsumOther, sum(iif(isnull(QualifyingAmt,0)=0,0,QualifyingAmt)) as QsumOther from EmployeeChapVIADetails "
                SSQL += "  where [Section]='Others'  group by salaryid )  VIAOther on ESD.Salaryid=VIAOther.salaryid) LEFT OUTER JOIN  "
                SSQL += "  (select salaryid, sum(iif(isnull(GrossAmt,0)=0,0,GrossAmt)) as gsumnonOther, sum(iif(isnull(DeductibleAmt,0)=0,0,DeductibleAmt)) as DsumnonOther, sum(iif(isnull(QualifyingAmt,0)=0,0,QualifyingAmt)) as QsumnonOther from EmployeeChapVIADetails "
                SSQL += "  where [Section] <>'Others' group by salaryid ) VIAnonOther on  ESD.Salaryid=VIAnonOther.salaryid  where Esd.fld1a > 0 and Esd.Finyear=" & finyear & " and ESd.Orgid='" & orgid & "' order by DM.deducteecode"

            Else
                'OLD Sections
                SSQL = "select DM.DeducteeCode as [EMP CODE],PAN,fld1a as [332A],fld1b as [332B],fld1c as [332C],fld2 as [332D], "
                ' Before 2013 the sums are plain, without null handling or caps, so an employee
                ' with no Chapter VIA rows of a kind gets a null in 337 or 338, and cess is split
                ' into 343E with 343S fixed at 0.
                SSQL += "  fld1a+fld1b+fld1c-fld2 as [332A+332B+332C-332D],fld4b as [333A],fld4c as [333B],fld4b+fld4c as [333A+333B] , "
                SSQL += "  fld6 as [334],fld7 as [335],fld8 as [336],VIAnonOther.DsumnonOther as [337],VIAOther.QsumOther as [338],fld10 as [339], "
                SSQL += "  fld11 as [340],fld12 as [341],surcharge as [342],Ecess as [343E],0 as [343S],fld13III as [344],fld15 as [345],fld16 as [346],fld17 as [347]  "
                SSQL += "  from ((  EmployeeSalarydetails  ESD  INNER JOIN DeducteeMaster DM on Esd.EmpID=DM.DeducteeID ) LEFT OUTER JOIN  "
                SSQL += "  (select salaryid ,sum (GrossAmt) as gsumOther,sum(DeductibleAmt) as DsumOther,sum(QualifyingAmt) as QsumOther from EmployeeChapVIADetails "
                SSQL += "  where [Section]='Others'  group by salaryid  )  VIAOther on ESD.Salaryid=VIAOther.salaryid ) "
                SSQL += "  LEFT OUTER JOIN  (select salaryid ,sum (GrossAmt) as gsumnonOther,sum(DeductibleAmt) as DsumnonOther,sum(QualifyingAmt) as QsumnonOther from EmployeeChapVIADetails  "
                SSQL += "  where [Section] <>'Others' group by salaryid ) VIAnonOther on  ESD.Salaryid=VIAnonOther.salaryid  where Esd.fld1a > 0 and Esd.Finyear=" & finyear & " and ESd.Orgid='" & orgid & "' order by DM.deducteecode"

            End If

            ' Slot 0 is always the salary computation query, so the first table of the returned
            ' DataSet is always the summary.
            str(0) = SSQL

            ' From 2018 the detail queries filter es.Empid by EmpID and also by finyear. Earlier
            ' years filter es.Salaryid by EmpID instead, so the ids the caller passes must match
            ' the year being exported.
            If finyear >= 2018 Then
                str(1) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],[ExemptSection] as [Exemptsection],ea.[Section],AllDesc as [DESCRIPTION],AllAmt as [AMOUNT 347] from EmployeeAllowances ea,EmployeesalaryDetails es,DeducteeMaster dm where ea.Salaryid = es.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Empid in (" & EmpID & ") and es.finyear=" & finyear & " order by dm.DeducteeCode"
                str(2) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],ecd.[SECTION],ecd.Description as [DESCRIPTION],GrossAmt as [GROSS AMOUNT],QualifyingAmt as [QUALIYFING AMOUNT],DeductibleAmt as [DEDUCTIBLE AMOUNT 356] from EmployeeChapVIADetails ecd,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = ecd.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Empid in (" & EmpID & ") and es.finyear=" & finyear & " and ecd.[section] <> 'Others' order by dm.DeducteeCode"
                str(3) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],ecd.Description as [SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U],GrossAmt as [GROSS AMOUNT],QualifyingAmt as [QUALIYFING AMOUNT],DeductibleAmt as [DEDUCTIBLE AMOUNT 365] from EmployeeChapVIADetails ecd,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = ecd.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Empid in (" & EmpID & ") and es.finyear=" & finyear & " and ecd.[section] = 'Others' order by dm.DeducteeCode"
                str(4) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],ellp.[LandLordName] as [Land Lord Name],ellp.LandLordPAN as [Land Lord PAN] from EmployeeHRAWithLandLordPAN ellp,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = ellp.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Empid in (" & EmpID & ") and es.finyear=" & finyear & " order by dm.DeducteeCode"
                str(5) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],elp.[LenderName] as [Lender Name],elp.LenderPAN as [Lender PAN] from EmployeeHousePropertyLenderPAN elp,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = elp.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Empid in (" & EmpID & ") and es.finyear=" & finyear & " order by dm.DeducteeCode"
                str(6) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],esa.[NameSuperannuationFund] as [Name Superannuation Fund],esa.Datefrom as [Date from superannuation fund] ,esa.DateTo as [Date to superannuation fund] ,esa.AmtPrincipalSuper as [Amount of contribution repaid superannuation fund] ,esa.AvgRateTaxProceedingThreeYrs as [Average rate of deduction of tax] ,esa.AmtDeductionSuper as [Amount of tax deducted on repayment] ,esa.GrossTotIncome as [Gross total income superannuation fund] from EmployeeSuperAnnuationAdditional esa,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = esa.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Empid in (" & EmpID & ") and es.finyear=" & finyear & " order by dm.DeducteeCode"
                ' The 12BA perquisite query ignores EmpID and takes every employee of the
                ' organisation for the year whose value, recovery or chargeable amount is above 0,
                ' leaving out the SnOrder 180 entry and ordering by code and SNO.
                str(7) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO], ebad.PerquisitesName AS [Nature of perquisites], ebad.ValueofPerq AS [Value of perquisites as per rules] , ebad.AmtRecovered AS [Amount, if any, recovered from the employee] , ebad.AmtChargeable AS [Amount of perquisite chargeable to tax] From Employee12BADetails ebad , EmployeesalaryDetails es, DeducteeMaster dm  where es.EmpId = ebad.Empid and dm.deducteeid = ebad.empid and es.finyear = ebad.finyear and dm.orgid=ebad.orgid AND ebad.orgid ='" & orgid & "' and es.Finyear=" & finyear & " and (ebad.ValueofPerq > 0 Or ebad.AmtRecovered > 0 Or ebad.AmtChargeable > 0)  and ebad.SnOrder <> 180 order by dm.DeducteeCode , ebad.SNO"
            Else
                str(1) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],AllDesc as [DESCRIPTION],AllAmt as [AMOUNT 332D] from EmployeeAllowances ea,EmployeesalaryDetails es,DeducteeMaster dm where ea.Salaryid = es.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Salaryid in (" & EmpID & ") order by dm.DeducteeCode"
                str(2) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],[SECTION],ecd.Description as [DESCRIPTION],GrossAmt as [GROSS AMOUNT],QualifyingAmt as [QUALIYFING AMOUNT],DeductibleAmt as [DEDUCTIBLE AMOUNT 337] from EmployeeChapVIADetails ecd,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = ecd.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Salaryid in (" & EmpID & ") and [section] <> 'Others' order by dm.DeducteeCode"
                str(3) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],ecd.Description as [SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U],GrossAmt as [GROSS AMOUNT],QualifyingAmt as [QUALIYFING AMOUNT],DeductibleAmt as [DEDUCTIBLE AMOUNT 338] from EmployeeChapVIADetails ecd,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = ecd.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Salaryid in (" & EmpID & ") and [section] = 'Others' order by dm.DeducteeCode"
                ' For 2016 and 2017, slots 4 to 7 hold the same four detail queries as in later
                ' years, but filtered by Salaryid.
                If finyear >= 2016 Then
                    str(4) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],ellp.[LandLordName] as [Land Lord Name],ellp.LandLordPAN as [Land Lord PAN] from EmployeeHRAWithLandLordPAN ellp,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = ellp.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Salaryid in (" & EmpID & ") order by dm.DeducteeCode"
                    str(5) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],elp.[LenderName] as [Lender Name],elp.LenderPAN as [Lender PAN] from EmployeeHousePropertyLenderPAN elp,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = elp.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Salaryid in (" & EmpID & ") order by dm.DeducteeCode"
                    str(6) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],esa.[NameSuperannuationFund] as [Name Superannuation Fund],esa.Datefrom as [Date from superannuation fund] ,esa.DateTo as [Date to superannuation fund] ,esa.AmtPrincipalSuper as [Amount of contribution repaid superannuation fund] ,esa.AvgRateTaxProceedingThreeYrs as [Average rate of deduction of tax] ,esa.AmtDeductionSuper as [Amount of tax deducted on repayment] ,esa.GrossTotIncome as [Gross total income superannuation fund] from EmployeeSuperAnnuationAdditional esa,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = esa.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Salaryid in (" & EmpID & ") order by dm.DeducteeCode"
                    str(7) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO], ebad.PerquisitesName AS [Nature of perquisites], ebad.ValueofPerq AS [Value of perquisites as per rules] , ebad.AmtRecovered AS [Amount, if any, recovered from the employee] , ebad.AmtChargeable AS [Amount of perquisite chargeable to tax] From Employee12BADetails ebad , EmployeesalaryDetails es, DeducteeMaster dm  where es.EmpId = ebad.Empid and dm.deducteeid = ebad.empid and es.finyear = ebad.finyear and dm.orgid=ebad.orgid AND ebad.orgid ='" & orgid & "' and es.Finyear=" & finyear & " and (ebad.ValueofPerq > 0 Or ebad.AmtRecovered > 0 Or ebad.AmtChargeable > 0)  and ebad.SnOrder <> 180 order by dm.DeducteeCode , ebad.SNO"
                End If
                ' For 2013 to 2015 only the superannuation query fills slot 4, and slot 5 is left
                ' unset. Before 2013 only slots 0 to 3 exist.
                If finyear >= 2013 And finyear < 2016 Then
                    str(4) = "select dm.DeducteeCode as [Employee Serial No],PAN as [EMP PAN NO],esa.[NameSuperannuationFund] as [Name Superannuation Fund],esa.Datefrom as [Date from superannuation fund] ,esa.DateTo as [Date to superannuation fund] ,esa.AmtPrincipalSuper as [Amount of contribution repaid superannuation fund] ,esa.AvgRateTaxProceedingThreeYrs as [Average rate of deduction of tax] ,esa.AmtDeductionSuper as [Amount of tax deducted on repayment] ,esa.GrossTotIncome as [Gross total income superannuation fund] from EmployeeSuperAnnuationAdditional esa,EmployeesalaryDetails es,DeducteeMaster dm where es.Salaryid = esa.Salaryid and dm.deducteeid = es.empid and dm.orgid=es.orgid and es.Salaryid in (" & EmpID & ") order by dm.DeducteeCode"
                End If

            End If
            ' Annexure III takes the same figures from the pension records.
            For i As Integer = 0 To str.Length - 1
                ' The replacement ignores case, so both the EmployeeSalaryDetails and
                ' EmployeesalaryDetails spellings in these queries are redirected to detailsTable.
                ' With the default argument, the text stays as it is.
                str(i) = Replace(str(i), "EmployeeSalaryDetails", detailsTable, , , CompareMethod.Text)
            Next
            dtbView = ClsDLDataManager.getDataSet(str)
            Return dtbView

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns a two-query DataSet for one organisation, year and quarter: declarations from
    ''' TableForm15GH and income details from IncomeDetailsForm15GH. Each is joined to
    ''' DeducteeMaster15GH on both deductee and organisation and sorted by deductee code. ReDim
    ''' str(2) gives three slots, and only the first two are filled.
    ''' </summary>
    Public Shared Function Forn15GHExporttoExcel(ByVal EmpID As String, ByVal finyear As Integer, ByVal orgid As String, ByVal Qtr As String) As DataSet
        Dim dtbView As DataSet = Nothing
        Dim str() As String
        Dim SSQL As String = ""
        Try
            ReDim str(2)
            SSQL = "select PAN AS [EMP PAN NO], "
            SSQL += "  TGH.UIDNumber as [Unique Identification No], "
            ' A stored WhetherIncomeTax of 1 exports as No, and every other value exports as Yes.
            SSQL += "  iif(TGH.WhetherIncomeTax=1,'No','Yes') as [Whether assessed to tax], "
            SSQL += "  TGH.Ifyeslatestassessmentyear as [If yes latest assessment year], "
            SSQL += "  TGH.EstIncome as [Estimated income], "
            SSQL += "  TGH.EstTotalIncome as [Estimated total income of the PY], "
            SSQL += "  TGH.TotalForm15G as [Total No of Form No 15G filed], "
            SSQL += "  TGH.AggregateAmt15G as [Aggregate amount of income], "
            SSQL += "  TGH.DeclarationDate as [Date on which Declaration is received], "
            SSQL += "  TGH.AmtIncomePaid as [Amount of income paid], "
            SSQL += "  TGH.IncomePaidDate as [Date on which the income has been paid/credited], "
            SSQL += "  TGH.FormType as [Form Type] "
            SSQL += "  from TableForm15GH  TGH  inner join DeducteeMaster15GH DM on TGH.DeducteeID=DM.DeducteeID and TGH.OrgId=DM.OrgId "
            SSQL += "  where TGH.Finyear=" & finyear & " and TGH.Orgid='" & orgid & "' and TGH.Quarter='" & Qtr & "' order by DM.deducteecode"
            str(0) = SSQL

            SSQL = ""
            SSQL = "select PAN as [EMP PAN NO], "
            SSQL += "  IGH.UIDNumber as [Unique Identification No], "
            SSQL += "  IGH.IDNumberOrAccountNo as [Identification No Or relevent/Account No], "
            SSQL += "  IGH.NatureOfIncome as [Nature of income], "
            SSQL += "  IGH.SectionUnderTaxDeduductible as [Section], "
            SSQL += "  IGH.AmtIncomePaid as [Amount of Income], "
            SSQL += "  IGH.FormType as [Form Type] "
            SSQL += "  from IncomeDetailsForm15GH IGH inner join DeducteeMaster15GH DM on IGH.DeducteeID=DM.DeducteeID and IGH.OrgId=DM.OrgId "
            SSQL += "  where IGH.Finyear=" & finyear & " and IGH.Orgid='" & orgid & "' and IGH.Quarter='" & Qtr & "' order by DM.deducteecode"
            str(1) = SSQL

            dtbView = ClsDLDataManager.getDataSet(str)
            Return dtbView

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Builds the deductee list for 15G or 15H declarations of one organisation, with FormType
    ''' chosen by EmpCheck. The 15G list adds status and residential status columns, and the 15H
    ''' list adds date of birth instead. After loading, both spellings of one state name are
    ''' unified.
    ''' </summary>
    Public Shared Function Ded15GHExporttoExcel(ByVal EmpID As String, ByVal EmpCheck As String, Optional ByVal sfinyear As Integer = 0, Optional ByVal sForcode As String = "", Optional ByVal OrgId As String = "") As DataTable
        Dim dtbView As DataTable = Nothing
        Dim SSQL As String = ""
        If EmpCheck = "15G" Then
            SSQL = ""
            SSQL = "Select FirstName as [Name] ,"
            SSQL += " iif(isnull(PAN,'')='','',PAN) as [PAN],"
            ' Status is read from PickCode list 35, matched directly on RecptType without the +1
            ' offset used by list 18 in the export functions above.
            SSQL += " (Select [Text] from PickCode where Pickcode=35 and [Order1]=RecptType) as [Status],"
            ' RecState 0, 1 and 2 map to the three residential categories, and any other value
            ' gives an empty string.
            SSQL += " iif(RecState=0,'Resident',iif(RecState=1,'Non Resident',iif(RecState=2,'Resident but not Ordinarily resident',''))) as [Residential Status],"
            SSQL += " iif(isnull(FlatNo,'')='','',FlatNo) as [Flat Door Block],"
            SSQL += " iif(isnull(Premises,'')='','',Premises) as [Premises],"
            SSQL += " iif(isnull(Road,'')='','',Road) as [Road Street Lane],"
            SSQL += " iif(isnull(Area,'')='','',Area) as [Area Locality],"
            SSQL += " iif(isnull(city,'')='','',city) as [Town City District],"
            ' State code 99 is looked up as Order1 37. All other codes are used as stored.
            SSQL += " (Select [Text] from getStateOrder where Order1=iif(state=99,37,state)) as [State],"
            SSQL += " iif(isnull(PinCode,'')='','',PinCode) as [PIN],"
            SSQL += " iif(isnull(EmailId,'')='','',EmailId) as [Email], "
            SSQL += " iif(isnull(STDCode,'')='','',STDCode) as [STD Code],"
            SSQL += " iif(isnull(Telephone,'')='','',Telephone) as [Telephone],"
            SSQL += " iif(isnull(MobileNo,'')='','',MobileNo) as [MobileNo],"
            SSQL += " IIF(Gender=1,'Female','Male') as [Gender],"
            SSQL += " iif(isnull(FatherName,'')='','',FatherName) as [FatherName], "
            SSQL += " iif(isnull(Designation,'')='','',Designation) as [Designation] " 'TDS-B2C3
            SSQL = SSQL & " From  DeducteeMaster15GH where FormType='15G' and orgid = '" & OrgId & "'"
        ElseIf EmpCheck = "15H" Then
            SSQL = ""
            SSQL = "Select FirstName as [Name] ,"
            SSQL += " iif(isnull(PAN,'')='','',PAN) as [PAN],"
            SSQL += " iif(isnull(DateofBirth,'')='','',DateofBirth) as [DateofBirth] ,"
            SSQL += " iif(isnull(FlatNo,'')='','',FlatNo) as [Flat Door Block],"
            SSQL += " iif(isnull(Premises,'')='','',Premises) as [Premises],"
            SSQL += " iif(isnull(Road,'')='','',Road) as [Road Street Lane],"
            SSQL += " iif(isnull(Area,'')='','',Area) as [Area Locality],"
            SSQL += " iif(isnull(city,'')='','',city) as [Town City District],"
            SSQL += " (Select [Text] from getStateOrder where Order1=iif(state=99,37,state)) as [State],"
            SSQL += " iif(isnull(PinCode,'')='','',PinCode) as [PIN],"
            SSQL += " iif(isnull(EmailId,'')='','',EmailId) as [Email], "
            SSQL += " iif(isnull(STDCode,'')='','',STDCode) as [STD Code],"
            SSQL += " iif(isnull(Telephone,'')='','',Telephone) as [Telephone],"
            SSQL += " iif(isnull(MobileNo,'')='','',MobileNo) as [MobileNo],"
            SSQL += " IIF(Gender=1,'Female','Male') as [Gender],"
            SSQL += " iif(isnull(FatherName,'')='','',FatherName) as [FatherName], "
            SSQL += " iif(isnull(Designation,'')='','',Designation) as [Designation] " 'TDS-B2C3
            SSQL = SSQL & " From  DeducteeMaster15GH where FormType='15H' and orgid = '" & OrgId & "'"
        End If
        dtbView = ClsDLDataManager.getTable(SSQL, True, False)
        ' After the query the two spellings UTTARAKHAND and UTTARANCHAL are compared in upper case
        ' and both are written as UTTARANCHAL. AcceptChanges then marks the rows as unmodified.
        If dtbView.Rows.Count > 0 Then
            For indxR As Integer = 0 To dtbView.Rows.Count - 1
                If dtbView.Rows(indxR).Item("State").ToString.ToUpper = "UTTARAKHAND" Or dtbView.Rows(indxR).Item("State").ToString.ToUpper = "UTTARANCHAL" Then
                    dtbView.Rows(indxR).Item("State") = "UTTARANCHAL"
                End If
            Next
            dtbView.AcceptChanges()
        End If
        Return dtbView
    End Function
    ''' <summary>
    ''' Maps a recipient-type caption to its numeric code, the reverse of RecipientType. A leading
    ''' "code - " prefix is removed first, so "5 - HUF" becomes "HUF" and returns 5. Blank text
    ''' returns 0, and text matching no case also yields 0, the default for Short.
    ''' </summary>
    Public Shared Function GetRecipientCodeFromType(ByVal Type As String) As Short
        If Type.Contains(" - ") Then
            ' Only the text after the first " - " is kept, with surrounding spaces trimmed.
            Type = Type.Substring(Type.IndexOf(" - ") + 3).Trim
        End If
        Select Case Type
            Case "Individual", "" : Return 0
            Case "Resident Non - Corporate" : Return 1
            Case "Domestic Company" : Return 2
            Case "UTI" : Return 3
            Case "Life Insurance Corporation" : Return 4
            Case "HUF" : Return 5
            Case "Firm" : Return 6
            Case "Banking/Financial Institution" : Return 7
            Case "Non-Resident" : Return 8
            Case "Non-Domestic Company" : Return 9
            Case "Offshore Fund" : Return 10
            Case "Foreign Institution" : Return 11
            Case "Non-Resident HUF" : Return 12
            Case "Co-operative Society" : Return 13
            Case "Local Authority" : Return 14
            Case "AOP (except companies as members)" : Return 15
            Case "AOP (companies as members)" : Return 16
            Case "BOI" : Return 17
            Case "Artifical Juridical Person" : Return 18
            Case "Others" : Return 19
        End Select
    End Function
    ''' <summary>
    ''' Maps the numeric codes read during a text import to recipient-type captions. The trailing
    ''' comment on each case shows a two-digit code next to the case value, and the two are not
    ''' equal for every case.
    ''' </summary>
    Public Shared Function RecipientTypeForConsoTxtImport(ByVal Code As Integer) As String
        Select Case Code
            Case 2 '01
                Return "Individual"
            Case 1 '02
                Return "Domestic Company"
            Case 3 '03
                Return "HUF"
            Case 5 '04
                Return "AOP (companies as members)"
            Case 4 '05
                Return "AOP (except companies as members)"
            Case 6 '06
                Return "Co-operative Society"
            Case 7 '07
                Return "Firm"
            Case 8 '08
                Return "BOI"
            Case 9 '09
                Return "Artifical Juridical Person"
            Case 10 '10
                Return "Others"
            Case Else
                Return 2
        End Select
    End Function
    ''' <summary>
    ''' Returns the caption for internal codes 0 to 19, and "" for any other code. Passing the
    ''' result to GetRecipientCodeFromType gives back the code, for example 13 gives "Co-operative
    ''' Society" and then 13 again.
    ''' </summary>
    Public Shared Function RecipientType(ByVal Code As Integer) As String
        Dim Str As String = ""
        Select Case Code
            Case 0 : Str = "Individual"
            Case 1 : Str = "Resident Non - Corporate"
            Case 2 : Str = "Domestic Company"
            Case 3 : Str = "UTI"
            Case 4 : Str = "Life Insurance Corporation"
            Case 5 : Str = "HUF"
            Case 6 : Str = "Firm"
            Case 7 : Str = "Banking/Financial Institution"
            Case 8 : Str = "Non-Resident"
            Case 9 : Str = "Non-Domestic Company"
            Case 10 : Str = "Offshore Fund"
            Case 11 : Str = "Foreign Institution"
            Case 12 : Str = "Non-Resident HUF"
            Case 13 : Str = "Co-operative Society"
            Case 14 : Str = "Local Authority"
            Case 15 : Str = "AOP (except companies as members)"
            Case 16 : Str = "AOP (companies as members)"
            Case 17 : Str = "BOI"
            Case 18 : Str = "Artifical Juridical Person"
            Case 19 : Str = "Others"
        End Select
        Return Str
    End Function
    ''' <summary>
    ''' Collapses the twenty internal recipient codes into two-digit codes, and several internal
    ''' codes share one result. For example, HUF (5) and Non-Resident HUF (12) both give "03", and
    ''' ten internal codes give "10". A code outside 0 to 19 is returned as its own text, so 25
    ''' gives "25".
    ''' </summary>
    Public Shared Function RecipientTypeCode(ByVal Code As Integer) As String
        Select Case Code
            Case 0 : Return "02"
            Case 1 : Return "10"
            Case 2 : Return "01"
            Case 3 : Return "10"
            Case 4 : Return "10"
            Case 5 : Return "03"
            Case 6 : Return "07"
            Case 7 : Return "10"
            Case 8 : Return "10"
            Case 9 : Return "01"
            Case 10 : Return "10"
            Case 11 : Return "10"
            Case 12 : Return "03"
            Case 13 : Return "06"
            Case 14 : Return "10"
            Case 15 : Return "04"
            Case 16 : Return "05"
            Case 17 : Return "08"
            Case 18 : Return "09"
            Case 19 : Return "10"
            Case Else
                Return Code
        End Select

    End Function
    ''' <summary>
    ''' Uses its own numbering for 15G and 15H recipients, running from 1 to 9. Zero and any other
    ''' value outside that range return "".
    ''' </summary>
    Public Shared Function GetRecipientType15GH(ByVal Code As Integer) As String
        Dim Str As String = ""
        Select Case Code
            Case 1 : Str = "Individual"
            Case 2 : Str = "HUF"
            Case 3 : Str = "AOP/BOI"
            Case 4 : Str = "AOP(trust)"
            Case 5 : Str = "Local Authority"
            Case 6 : Str = "Artifical Juridical Person"
            Case 7 : Str = "Co-Operative Society"
            Case 8 : Str = "Co-Operative Bank"
            Case 9 : Str = "Private Discretionary Trust"
            Case Else : Str = ""
        End Select
        Return Str
    End Function
    ''' <summary>
    ''' Imports one challan, the row at index ChallanRow, from an old-application table. The deposit
    ''' date's month is converted to a financial-year month and kept within the stated quarter. The
    ''' header fields are collected under a new GUID and saved through ClsDLChallan, and then every
    ''' row of TransTable is imported against that challan. Returns False when any step throws.
    ''' </summary>
    Public Shared Function ImportChallanFromOldApplication(ByVal ChallanTable As DataTable, ByVal TransTable As DataTable, ByVal NewOrgID As String, ByVal ChallanRow As Integer) As Boolean
        Try
            If ChallanTable.Rows.Count > 0 Then
                Dim QtrNo As Integer = ChallanTable.Rows(ChallanRow).Item("Quarter")
                Dim ChallanMonth As Integer
                ' A null deposit date leaves ChallanMonth at 0. No mapping case below matches 0,
                ' so the quarter clamp later sets it to the quarter's last month.
                If Not IsDBNull(ChallanTable.Rows(ChallanRow).Item("DateDeposit")) Then
                    ChallanMonth = CDate(ChallanTable.Rows(ChallanRow).Item("DateDeposit")).Month
                End If
                ' Calendar months become financial-year months counted from April: April gives 1,
                ' May gives 2, December gives 9 and January gives 10.
                If ChallanMonth = 1 Then
                    ChallanMonth = 10
                ElseIf ChallanMonth = 2 Then
                    ChallanMonth = 11
                ElseIf ChallanMonth = 3 Then
                    ChallanMonth = 12
                ElseIf ChallanMonth = 4 Then
                    ChallanMonth = 1
                ElseIf ChallanMonth = 5 Then
                    ChallanMonth = 2
                ElseIf ChallanMonth = 6 Then
                    ChallanMonth = 3
                ElseIf ChallanMonth = 7 Then
                    ChallanMonth = 4
                ElseIf ChallanMonth = 8 Then
                    ChallanMonth = 5
                ElseIf ChallanMonth = 9 Then
                    ChallanMonth = 6
                ElseIf ChallanMonth = 10 Then
                    ChallanMonth = 7
                ElseIf ChallanMonth = 11 Then
                    ChallanMonth = 8
                ElseIf ChallanMonth = 12 Then
                    ChallanMonth = 9
                End If
                ' A month outside the stated quarter is replaced by that quarter's last month. For
                ' example, quarter 1 with a deposit in July, month 4, becomes 3, and a missing
                ' date in quarter 3 becomes 9. A quarter other than 1 to 4 leaves the month as it
                ' is.
                If QtrNo = 1 Then
                    If ChallanMonth = 1 Or ChallanMonth = 2 Or ChallanMonth = 3 Then
                        ChallanMonth = ChallanMonth
                    Else
                        ChallanMonth = 3
                    End If

                ElseIf QtrNo = 2 Then
                    If ChallanMonth = 4 Or ChallanMonth = 5 Or ChallanMonth = 6 Then
                        ChallanMonth = ChallanMonth
                    Else
                        ChallanMonth = 6
                    End If

                ElseIf QtrNo = 3 Then
                    If ChallanMonth = 7 Or ChallanMonth = 8 Or ChallanMonth = 9 Then
                        ChallanMonth = ChallanMonth
                    Else
                        ChallanMonth = 9
                    End If

                ElseIf QtrNo = 4 Then
                    If ChallanMonth = 10 Or ChallanMonth = 11 Or ChallanMonth = 12 Then
                        ChallanMonth = ChallanMonth
                    Else
                        ChallanMonth = 12
                    End If
                End If
                Dim QtrCode As String = QtrNo
                Dim Challanid As String = System.Guid.NewGuid.ToString
                'Add Header
                Dim ChallanAl As New Collections.SortedList
                ChallanAl.Add("Orgid", NewOrgID)
                ChallanAl.Add("Challanid", Challanid)
                ' FinYear is taken from the first four characters of FinancialYear, so that text
                ' has to start with a four-digit year or CInt throws.
                ChallanAl.Add("FinYear", CInt(ChallanTable.Rows(ChallanRow).Item("FinancialYear").ToString.Substring(0, 4)))
                ChallanAl.Add("SectionCode", Convert.ToString(ChallanTable.Rows(ChallanRow).Item("SectionCode")))
                ChallanAl.Add("FormCode", Convert.ToString(ChallanTable.Rows(ChallanRow).Item("FormNo")))
                ChallanAl.Add("TaxActuallyDeposited", ChallanTable.Rows(ChallanRow).Item("TotalTax"))
                ChallanAl.Add("IncomeTax", ChallanTable.Rows(ChallanRow).Item("TDS"))
                ChallanAl.Add("Surcharge", ChallanTable.Rows(ChallanRow).Item("Surcharge"))
                ChallanAl.Add("ChallanMonth", ChallanMonth)
                ChallanAl.Add("EducationCess", ChallanTable.Rows(ChallanRow).Item("EducationCess"))
                ChallanAl.Add("Interest", ChallanTable.Rows(ChallanRow).Item("Interest"))
                ChallanAl.Add("Others", ChallanTable.Rows(ChallanRow).Item("Others"))
                ' TotalAmount is recalculated from its parts rather than copied from TotalTax. For
                ' example, TDS 1000, Surcharge 0, EducationCess 30, Interest 0 and Others 0 give
                ' 1030.
                ChallanAl.Add("TotalAmount", Val(ChallanTable.Rows(ChallanRow).Item("TDS")) + Val(ChallanTable.Rows(ChallanRow).Item("Surcharge")) + Val(ChallanTable.Rows(ChallanRow).Item("EducationCess")) + Val(ChallanTable.Rows(ChallanRow).Item("Interest")) + Val(ChallanTable.Rows(ChallanRow).Item("Others")))
                ChallanAl.Add("ChequeNo", Convert.ToString(ChallanTable.Rows(ChallanRow).Item("ChequeNo")))
                ChallanAl.Add("ChallanNo", Convert.ToString(ChallanTable.Rows(ChallanRow).Item("ChallanNo")))
                ' An empty cheque date or deposit date is left out of the SortedList altogether
                ' rather than stored as a null value.
                If IsDBNull(ChallanTable.Rows(ChallanRow).Item("ChequeDate")) Then
                Else
                    ChallanAl.Add("ChequeDate", ChallanTable.Rows(ChallanRow).Item("ChequeDate"))
                End If
                ChallanAl.Add("BSRCode", Convert.ToString(ChallanTable.Rows(ChallanRow).Item("BSRCode").ToString()))
                ChallanAl.Add("BankName", Convert.ToString(ChallanTable.Rows(ChallanRow).Item("BankName")))
                If IsDBNull(ChallanTable.Rows(ChallanRow).Item("DateDeposit")) Then
                Else
                    ChallanAl.Add("DateDeposit", CDate(ChallanTable.Rows(ChallanRow).Item("DateDeposit")))
                End If
                ' TDSDeposited is compared without regard to case: No gives Bookentryflag 0 and
                ' Yes gives 1, and any other text adds no Bookentryflag key.
                If ChallanTable.Rows(ChallanRow).Item("TDSDeposited").ToString.ToLower = "No".ToLower Then
                    ChallanAl.Add("Bookentryflag", 0)
                ElseIf ChallanTable.Rows(ChallanRow).Item("TDSDeposited").ToString.ToLower = "Yes".ToLower Then
                    ChallanAl.Add("Bookentryflag", 1)
                End If
                ' Only challans whose TDS is above zero are saved, and for the rest neither the
                ' challan nor its transactions are imported.
                If Val(ChallanTable.Rows(ChallanRow).Item("TDS")) > 0 Then
                    ' The next RowNo is the highest existing HeadEntryTaxDeposit RowNo plus one.
                    ' An empty table returns "", which is taken as 0, so the first row gets 1.
                    Dim RowNo As String = IIf(ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit.RowNo) FROM HeadEntryTaxDeposit") = "", 0, ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit.RowNo) FROM HeadEntryTaxDeposit"))

                    ChallanAl.Add("RowNo", CInt(RowNo) + 1)
                    Dim objClsDLTChalln As New ClsDLChallan("", False, 0)
                    ' The string returned by UpdateDataTableOfChallan is passed on as the serial
                    ' number for every transaction imported below.
                    Dim Str As String = objClsDLTChalln.UpdateDataTableOfChallan(ChallanAl, "", QtrCode)
                    ' All rows of TransTable are attached to this one challan, so the caller must
                    ' pass a table holding only this challan's transactions.
                    ImportTransactionFromOldApplication(ChallanAl.Item("Challanid").ToString, Str, TransTable, ChallanAl.Item("Orgid").ToString, ChallanTable.Rows(ChallanRow).Item("FinancialYear").ToString.Substring(0, 4))
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Imports each row of an old-application transaction table into the given challan. For each
    ''' row it splits tax into amounts and percentage rates, finds the deductee by PAN or creates
    ''' one, gives the row the next Reliefreturn number, and saves it through ClsDLTransaction. An
    ''' exception stops the loop and returns False.
    ''' </summary>
    Public Shared Function ImportTransactionFromOldApplication(ByVal ChallanID As String, ByVal SerialNum As String, ByVal TransTable As DataTable, ByVal NewOrgID As String, ByVal finyear As Integer) As Boolean
        Try
            If TransTable.Rows.Count > 0 Then
                For indxR As Integer = 0 To TransTable.Rows.Count - 1
                    Dim TransactionID As String = System.Guid.NewGuid.ToString
                    'Add Details
                    Dim TranAl As New Collections.SortedList
                    TranAl.Add("Orgid", NewOrgID)
                    TranAl.Add("Transactionid", TransactionID)
                    TranAl.Add("Challanid", ChallanID)
                    TranAl.Add("SectionCode", Convert.ToString(TransTable.Rows(indxR).Item("SectionCode")))
                    TranAl.Add("FinYear", finyear)
                    TranAl.Add("PaymentAmount", CDbl(TransTable.Rows(indxR).Item("AmountPayment")))
                    If IsDBNull(TransTable.Rows(indxR).Item("DateTaxDeducted")) Then
                    Else
                        TranAl.Add("DateTaxDeducted", CDate(TransTable.Rows(indxR).Item("DateTaxDeducted")))
                    End If
                    If IsDBNull(TransTable.Rows(indxR).Item("DateAmountPaid")) Then
                    Else
                        TranAl.Add("DateAmountPaid", CDate(TransTable.Rows(indxR).Item("DateAmountPaid")))

                    End If

                    ' For finyear 2009 the components are folded together. For 92A and 92B,
                    ' surcharge is merged into TDS and cess stays separate. For other sections,
                    ' surcharge and cess are both merged into TDS. Each rate is a rounded
                    ' percentage of AmountPayment.
                    If finyear = 2009 Then
                        If Convert.ToString(TransTable.Rows(indxR).Item("SectionCode")) = "92A" Or Convert.ToString(TransTable.Rows(indxR).Item("SectionCode")) = "92B" Then

                            ' Example: AmountPayment 10000, Tax 1000, Surcharge 100 and EduCess 33
                            ' give TDSAmtUser 1100, TDSRateUser Round(10 + 1) = 11, ECAmtUser 33
                            ' and ECRateUser 0.33.
                            TranAl.Add("TDSAmtUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("Tax")) + CDbl(TransTable.Rows(indxR).Item("Surcharge"))))
                            TranAl.Add("SurchargeAmtUser", CDbl(0))
                            TranAl.Add("ECAmtUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("EduCess"))))
                            TranAl.Add("TDSRateUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("Tax")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment")) + CDbl(TransTable.Rows(indxR).Item("Surcharge")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment"))))
                            TranAl.Add("SurchargeRateUser", CDbl(0))

                            TranAl.Add("ECRateUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("EduCess")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment")), 2))
                        Else
                            ' With the same numbers, the other sections give TDSAmtUser
                            ' Round(1133) = 1133 and TDSRateUser Round(11.33) = 11, with no
                            ' separate surcharge or cess.
                            TranAl.Add("TDSAmtUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("Tax")) + CDbl(TransTable.Rows(indxR).Item("Surcharge")) + CDbl(TransTable.Rows(indxR).Item("EduCess"))))
                            TranAl.Add("SurchargeAmtUser", CDbl(0))
                            TranAl.Add("ECAmtUser", CDbl(0))
                            TranAl.Add("TDSRateUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("Tax")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment")) + CDbl(TransTable.Rows(indxR).Item("Surcharge")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment")) + CDbl(TransTable.Rows(indxR).Item("EduCess")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment"))))
                            TranAl.Add("SurchargeRateUser", CDbl(0))
                            TranAl.Add("ECRateUser", CDbl(0))
                        End If
                    Else
                        ' Other years keep the three amounts separate. The TDS and surcharge rates
                        ' are rounded to whole percentages, while the cess rate is left unrounded,
                        ' so Tax 1000 and EduCess 33 on 10000 give 10 and 0.33.
                        TranAl.Add("TDSAmtUser", CDbl(TransTable.Rows(indxR).Item("Tax")))
                        TranAl.Add("SurchargeAmtUser", CDbl(TransTable.Rows(indxR).Item("Surcharge")))
                        TranAl.Add("ECAmtUser", CDbl(TransTable.Rows(indxR).Item("EduCess")))
                        ' These are Double divisions, so an AmountPayment of 0 yields Infinity or
                        ' NaN instead of raising an error.
                        TranAl.Add("TDSRateUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("Tax")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment"))))
                        TranAl.Add("SurchargeRateUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("Surcharge")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment"))))
                        TranAl.Add("ECRateUser", CDbl(TransTable.Rows(indxR).Item("EduCess")) * 100 / CDbl(TransTable.Rows(indxR).Item("AmountPayment")))
                    End If
                    TranAl.Add("SHECAmtUser", CDbl(0))
                    ' The total is always the rounded sum of tax, surcharge and cess, whatever the
                    ' year or section.
                    TranAl.Add("TotalAmtUser", Math.Round(CDbl(TransTable.Rows(indxR).Item("Tax")) + CDbl(TransTable.Rows(indxR).Item("Surcharge")) + CDbl(TransTable.Rows(indxR).Item("EduCess"))))
                    TranAl.Add("Interest", CDbl(TransTable.Rows(indxR).Item("Interest")))
                    TranAl.Add("FormCode", Convert.ToString(TransTable.Rows(indxR).Item("FormNo")))
                    TranAl.Add("TotalTaxDeductedorCollected", CDbl(TransTable.Rows(indxR).Item("TotalTaxDeposited")))
                    TranAl.Add("TotalTaxdeposited", CDbl(TransTable.Rows(indxR).Item("TotalTaxDeposited")))
                    TranAl.Add("ReasonforNonDeduction", Convert.ToString(TransTable.Rows(indxR).Item("Reason")))
                    TranAl.Add("TotalValueofPurchase", CDbl(TransTable.Rows(indxR).Item("PurchaseValue")))
                    ' SurchargeCheck records only whether any surcharge was deducted, and it is
                    ' set True for every value above zero.
                    If CDbl(TransTable.Rows(indxR).Item("Surcharge")) > 0 Then
                        TranAl.Add("SurchargeCheck", True)
                    Else
                        TranAl.Add("SurchargeCheck", False)
                    End If

                    Dim DeducteeId As String
                    ' A real PAN identifies the deductee within the organisation. For the
                    ' placeholders PANNOTAVBL, PANAPPLIED and PANINVALID, which many deductees can
                    ' share, the name has to match as well.
                    If TransTable.Rows(indxR).Item("PANNo") <> "PANNOTAVBL" And TransTable.Rows(indxR).Item("PANNo") <> "PANAPPLIED" And TransTable.Rows(indxR).Item("PANNo") <> "PANINVALID" Then
                        DeducteeId = ClsDLDataManager.GetScalarValue("select deducteeID from DeducteeMaster where PAN = '" & SqlText(Trim(TransTable.Rows(indxR).Item("PANNo"))) & "' and OrgID = '" & SqlText(Trim(NewOrgID)) & "'")
                    Else
                        DeducteeId = ClsDLDataManager.GetScalarValue("select deducteeID from DeducteeMaster where FirstName = '" & SqlText(Trim(TransTable.Rows(indxR).Item("DeducteeName"))) & "' and PAN = '" & SqlText(Trim(TransTable.Rows(indxR).Item("PANNo"))) & "' and OrgID = '" & SqlText(Trim(NewOrgID)) & "'")

                    End If
                    Dim DeducteeID2 As String = System.Guid.NewGuid.ToString
                    ' When no deductee matches, one is inserted with the next code, the maximum
                    ' code plus one. A blank maximum is taken as 1, so the first code written is
                    ' 2. The state comes from Val, and a blank pin code becomes 0.
                    If DeducteeId = "" Then
                        Dim Code As String = ClsDLDataManager.GetScalarValue("select max(Deducteecode) from deducteemaster where orgid = '" & SqlText(Trim(NewOrgID)) & "'")
                        Code = IIf(Code = "", CStr(1), Code)
                        ClsDLDataManager.executequery("insert into DeducteeMaster(OrgID,DeducteeID,DeducteeCode,FirstName,FlatNo,Premises,Road,Area,city,State,PinCode,PAN)" _
                                                & "Values('" & SqlText(Trim(NewOrgID)) & "','" & DeducteeID2 & "'," & CInt(Code) + 1 & ",'" & SqlText(Trim(TransTable.Rows(indxR).Item("DeducteeName"))) & "','" & SqlText(Trim(TransTable.Rows(indxR).Item("Address1"))) & "','" & SqlText(Trim(TransTable.Rows(indxR).Item("Address2"))) & "','" & SqlText(Trim(TransTable.Rows(indxR).Item("Address3"))) & "','" & SqlText(Trim(TransTable.Rows(indxR).Item("Address4"))) & "','" & SqlText(Trim(TransTable.Rows(indxR).Item("Address5"))) & "'," & Val(Trim(TransTable.Rows(indxR).Item("State"))) & "," & IIf(Trim(TransTable.Rows(indxR).Item("PinCode")) = "", "0", Val(Trim(TransTable.Rows(indxR).Item("PinCode")))) & ",'" & SqlText(Trim(TransTable.Rows(indxR).Item("PANNo"))) & "')", True)
                        ' The new GUID becomes the transaction's deductee, so later rows in the
                        ' same import with the same PAN or name find this record instead of adding
                        ' another.
                        DeducteeId = DeducteeID2
                    End If
                    TranAl.Add("DeducteeId", Convert.ToString(DeducteeId))
                    ' Reliefreturn is the highest value in the older DeducteeTransactions table
                    ' plus one, with a blank result taken as 0, so each imported row gets the next
                    ' number.
                    Dim Reliefreturn As String = ClsDLDataManager.GetScalarValue("SELECT max(DeducteeTransactions.Reliefreturn)FROM DeducteeTransactions")
                    If Reliefreturn = "" Then
                        Reliefreturn = 0
                    End If
                    TranAl.Add("Reliefreturn", CInt(Reliefreturn) + 1)
                    Dim objClsDLTran As New ClsDLTransaction("", False, 0)
                    objClsDLTran.UpdateDataTableOfTransaction(TranAl, SerialNum, "")
                Next
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Removes every row belonging to one organisation from the current, 2013-format, revised and
    ''' optional tables, and runs the deletes as one transaction through executeTransaction. Tables
    ''' that exist only in some database versions are checked in the schema list first. The order
    ''' matters because some deletes find their rows through tables that are deleted later.
    ''' </summary>
    Public Shared Function Deleteorganization(ByVal NewOrgID As String) As Boolean

        Dim dtabTable As DataTable = ClsDLDataManager.GetDataBaseTable

        Dim sGetSQL As String = ""
        Dim sqlArrayList As New ArrayList
        'delete transaction from deducteetransaaction
        sGetSQL = "delete from deducteetransactions where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete chllansrno from chllanserial
        sGetSQL = "delete from ChallanSerial where ChallnId in (Select ChallanID from HeadEntryTaxDeposit where orgid = '" & Trim(NewOrgID) & "' ) "
        ' ChallanSerial and ChallanTranSerial rows are found through HeadEntryTaxDeposit, so these
        ' two deletes have to run before the HeadEntryTaxDeposit rows are removed. Otherwise the
        ' subqueries would match nothing.
        sqlArrayList.Add(sGetSQL)
        'delete transaction id from challantranserial
        sGetSQL = "delete from ChallanTranSerial where ChallanId in (Select ChallanID from HeadEntryTaxDeposit where orgid = '" & Trim(NewOrgID) & "') "
        sqlArrayList.Add(sGetSQL)
        'delete challanid from head entry
        sGetSQL = "delete from HeadEntryTaxDeposit where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete deductee from deductee master
        sGetSQL = "delete from deducteeMaster where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from employeeVIA
        sGetSQL = "delete from EmployeeChapVIADetails where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from Employeeallownces
        sGetSQL = "delete from EmployeeAllowances where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from Employeesalary detail
        sGetSQL = "delete from EmployeesalaryDetails where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete employeepensiondetails
        sGetSQL = "delete from EmployeePensionDetails where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)


        'delete from orgauthorize
        sGetSQL = "delete from OrgAuthorisedPersons where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from acknowledgement
        sGetSQL = "delete from AcknowledgementMaster where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from orgbank 
        sGetSQL = "delete from OrgBankDetails where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from OrgTDS details
        sGetSQL = "delete from OrgTDSDetail where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from OrgSeries details
        sGetSQL = "delete from OrgSeriesDetail where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from org master
        sGetSQL = "delete from OrganizationMaster where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        ' Also removes OrganizationMaster rows whose OrgName is null, whichever organisation they
        ' belong to.
        sGetSQL = "delete from OrganizationMaster where OrgName IS NULL "
        sqlArrayList.Add(sGetSQL)

        'delete transaction from deducteetransaaction
        sGetSQL = "delete from deducteetransactions2013 where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete chllansrno from chllanserial
        sGetSQL = "delete from ChallanSerial where ChallnId in (Select ChallanID from HeadEntryTaxDeposit2013 where orgid = '" & Trim(NewOrgID) & "') "
        ' The same child-before-parent order is repeated for the 2013 challan tables, with serials
        ' removed before HeadEntryTaxDeposit2013.
        sqlArrayList.Add(sGetSQL)
        'delete transaction id from challantranserial
        sGetSQL = "delete from ChallanTranSerial where ChallanId in (Select ChallanID from HeadEntryTaxDeposit2013 where orgid = '" & Trim(NewOrgID) & "') "
        sqlArrayList.Add(sGetSQL)
        'delete challanid from head entry
        sGetSQL = "delete from HeadEntryTaxDeposit2013 where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)


        'revision
        'delete transaction from deducteetransaaction
        sGetSQL = "delete from deducteetransactionsRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete chllansrno from chllanserial
        sGetSQL = "delete from ChallanSerialRevised where ChallnId in (Select ChallanID from HeadEntryTaxDepositRevised where orgid = '" & Trim(NewOrgID) & "' ) "
        ' Revised data follows the same order, with ChallanSerialRevised and
        ' ChallanTranSerialRevised removed before HeadEntryTaxDepositRevised.
        sqlArrayList.Add(sGetSQL)
        'delete transaction id from challantranserial
        sGetSQL = "delete from ChallanTranSerialRevised where ChallanId in (Select ChallanID from HeadEntryTaxDepositRevised where orgid = '" & Trim(NewOrgID) & "') "
        sqlArrayList.Add(sGetSQL)
        'delete challanid from head entry
        sGetSQL = "delete from HeadEntryTaxDepositRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete deductee from deductee master
        sGetSQL = "delete from deducteeMasterRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from employeeVIA
        sGetSQL = "delete from EmployeeChapVIADetailsRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from Employeeallownces
        sGetSQL = "delete from EmployeeAllowancesRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)

        'delete from gratuityAllownces
        sGetSQL = "delete from GratuityAllowancesRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from Employeesalary detail
        sGetSQL = "delete from EmployeesalaryDetailsRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from Employeespensiondetail
        sGetSQL = "delete from EmployeePensionDetailsRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from orgauthorize
        sGetSQL = "delete from OrgAuthorisedPersonsRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from OrgTDS details
        sGetSQL = "delete from OrgTDSDetailRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)

        'delete from org master
        sGetSQL = "delete from OrganizationMasterRevised where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        ' As with the current master above, revised organisation rows with a null OrgName are
        ' removed for every organisation.
        sGetSQL = "delete from OrganizationMasterRevised where OrgName IS NULL"
        sqlArrayList.Add(sGetSQL)
        sGetSQL = "delete from TDSRevisedDataFile where orgid = '" & Trim(NewOrgID) & "'"
        sqlArrayList.Add(sGetSQL)
        'delete from Deducteeactive
        sGetSQL = "delete from DeducteeActive where orgid = '" + Trim(NewOrgID) & "' "
        sqlArrayList.Add(sGetSQL)
        'delete previous token number details
        If dtabTable.Select("TABLE_NAME='PreviousTokenNo'").Length > 0 Then
            sGetSQL = "delete from PreviousTokenNo where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If

        If dtabTable.Select("TABLE_NAME='Employee12BADetails'").Length > 0 Then
            sGetSQL = "delete from Employee12BADetails where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='Employee12BAOthers'").Length > 0 Then
            sGetSQL = "delete from Employee12BAOthers where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='Employee12BAOthersBenefit'").Length > 0 Then
            sGetSQL = "delete from Employee12BAOthersBenefit where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeHousePropertyLenderPAN'").Length > 0 Then
            sGetSQL = "delete from EmployeeHousePropertyLenderPAN where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeHRAWithLandLordPAN'").Length > 0 Then
            sGetSQL = "delete from EmployeeHRAWithLandLordPAN where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeSuperAnnuationAdditional'").Length > 0 Then
            sGetSQL = "delete from EmployeeSuperAnnuationAdditional where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeHousePropertyLenderPANRevised'").Length > 0 Then
            sGetSQL = "delete from EmployeeHousePropertyLenderPANRevised where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeHRAWithLandLordPANRevised'").Length > 0 Then
            sGetSQL = "delete from EmployeeHRAWithLandLordPANRevised where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='EmployeeSuperAnnuationAdditionalRevised'").Length > 0 Then
            sGetSQL = "delete from EmployeeSuperAnnuationAdditionalRevised where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If

        If dtabTable.Select("TABLE_NAME='AcknowledgementMaster15GH'").Length > 0 Then
            sGetSQL = "delete from AcknowledgementMaster15GH where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='IncomeDetailsForm15GH'").Length > 0 Then
            sGetSQL = "delete from IncomeDetailsForm15GH where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='TableForm15GH'").Length > 0 Then
            sGetSQL = "delete from TableForm15GH where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If
        If dtabTable.Select("TABLE_NAME='DeducteeMaster15GH'").Length > 0 Then
            sGetSQL = "delete from DeducteeMaster15GH where orgid = '" + Trim(NewOrgID) & "' "
            sqlArrayList.Add(sGetSQL)
        End If

        dtabTable.Dispose()

        ' Returns True only when executeTransaction reports success for the whole list.
        If ClsDLDataManager.executeTransaction(sqlArrayList) = True Then
            Return True
        End If
        Return False

    End Function
End Class
