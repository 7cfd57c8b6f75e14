' Wraps database access for the application behind shared members that run stored procedures and
' ad hoc queries and return DataTables, DataSets or scalar values. Connection strings are read
' once from configuration and passed through DecryptString. One shared OleDb connection, conn,
' serves the query helpers, and open_connect and close_connect manage it with small retry loops.
' Most procedure wrappers build their own OleDb connection and command and fill a DataSet through
' a data adapter. The query helpers also use a SqlClient path that first removes the Provider
' keyword from the SQL connection string. Errors are handled per method: some show a message box,
' some log, and some let the exception reach the caller.
Imports System.Data.OleDb
Imports System.Configuration
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Text
Imports GenricClass
Imports System.Text.RegularExpressions

Partial Public Class ClsDLDataManager

    Shared Adap As OleDbDataAdapter
    Public Shared cmd As OleDbCommand
    Private Shared connOld As OleDbConnection

    Public Shared cleardatabase() As Boolean

    Friend Shared ReadOnly Password As String = "<database-password>"

    ''' <summary>
    ''' Used as the message box title when UpdateSalaryData or GetSalaryData report an exception.
    ''' </summary>
    Public Shared sProdName As String = "Valrelix's e-TDS Returns"
    ''' <summary>
    ''' Built from the folder the application runs from, with a fixed subfolder name appended.
    ''' </summary>
    Public Shared DataPath As String = My.Application.Info.DirectoryPath & "\ValrelixeData"
    ''' <summary>
    ''' OleDb connection string taken from the "connectionstr" configuration entry and decrypted. As
    ''' a shared initializer it runs once, when the class is first used. If the entry is absent,
    ''' ToString is called on Nothing and the class fails to initialize.
    ''' </summary>
    Public Shared filepath As String = DecryptString(ConfigurationManager.ConnectionStrings("connectionstr").ToString())

    ''' <summary>
    ''' Decrypted SQL connection string. getTable checks it for a Provider= keyword to pick the
    ''' OleDb or SqlClient path, and GetTableByName and getTableOld strip that keyword before using
    ''' it with SqlClient.
    ''' </summary>
    Public Shared sqlConnstr As String = DecryptString(ConfigurationManager.ConnectionStrings("sqlconnectionstr").ToString())
    Public Shared gCurrentFinyear As Integer = 2024

    ''' <summary>
    ''' Single connection shared by open_connect, close_connect, getTable and getTableOld. Several
    ''' procedure wrappers also open it if it is closed, and it stays open after they return.
    ''' </summary>
    Public Shared conn As OleDbConnection = New OleDbConnection(filepath)

    ''' <summary>
    ''' Opens the shared connection only when it is closed, so calling it on an open connection does
    ''' nothing.
    ''' </summary>
    Public Shared Sub open_connect()
        Dim _attemptCount As Integer = 0
Retry:
        Try
            ' The counter goes up before each try, so a failing Open runs three times in total:
            ' counts 1 and 2 jump back to Retry, and count 3 rethrows the last exception to the
            ' caller.
            _attemptCount += 1
            If conn.State = ConnectionState.Closed Then
                conn.Open()
            End If
        Catch ex As Exception
            If _attemptCount < 3 Then GoTo Retry
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Closes the shared connection and swallows close errors after up to five attempts, so callers
    ''' never get an exception from it.
    ''' </summary>
    Public Shared Sub close_connect(Optional ByVal ExitApp As Boolean = False)
        Dim _attemptCount As Integer = 0
Retry:
        Try
            System.GC.WaitForFullGCComplete()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If

        Catch ex As Exception
            ' Only failed attempts are counted here, so after the fifth failure control falls out
            ' of the Catch without rethrowing.
            _attemptCount += 1
            If _attemptCount < 5 Then GoTo Retry
        Finally
            ' Runs whenever the Try block is left, so Close is called again even after a
            ' successful close above.
            conn.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Runs a query over SqlClient and loads the rows into a new DataTable named TableName. On any
    ''' error it logs the full exception text and returns Nothing, so callers must check for
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetTableByName(ByVal qry As String, TableName As String) As DataTable
        Try
            ' Removes everything from the first "Provider" up to the next semicolon, ignoring
            ' case, because SqlClient rejects that keyword. For example, "Provider=X;Data
            ' Source=Y;" becomes "Data Source=Y;".
            Dim cleanedConnStr As String = System.Text.RegularExpressions.Regex.Replace(sqlConnstr, "Provider.*?;", "", RegexOptions.IgnoreCase)
            Dim StoreValue As DataTable
            StoreValue = New DataTable(TableName)

            Using connection As New SqlClient.SqlConnection(cleanedConnStr)
                connection.Open()
                Using command As New SqlClient.SqlCommand(qry, connection)
                    clsloggerDAL.Clslogger.LogInfo(connection.DataSource)
                    Using reader As SqlClient.SqlDataReader = command.ExecuteReader()
                        StoreValue.Load(reader)
                    End Using
                End Using
            End Using

            Return StoreValue
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs usp_UpdateSalaryData and returns True on success. On any error, including an Orgid or
    ''' SalaryId that is not a valid Guid, it shows the message in a box titled sProdName and
    ''' returns False.
    ''' </summary>
    Public Shared Function UpdateSalaryData(ByVal Orgid As String, SalaryId As String, ByVal finyear As Integer, ByVal ddqtr As Integer, formcode As String, flag As Integer) As Boolean
        ReclaimMemory()
        Try
            Using argConn As OleDbConnection = New OleDbConnection(filepath)

            Dim argCMD = New OleDbCommand()
            argCMD.CommandText = "usp_UpdateSalaryData"
            argCMD.CommandType = CommandType.StoredProcedure
            argCMD.Connection = argConn
            ' OleDb binds parameters by position, so the order of these AddWithValue calls must
            ' match the procedure's parameter list, whatever names they carry.
            argCMD.Parameters.AddWithValue("@Orgid", New Guid(Orgid))
            argCMD.Parameters.AddWithValue("@Salaryid", New Guid(SalaryId))
            argCMD.Parameters.AddWithValue("@finyear", finyear)

            argCMD.Parameters.AddWithValue("@flag", flag)
            ' CommandTimeout is in seconds, so long-running procedures have a large limit before
            ' the call fails.
            argCMD.CommandTimeout = 16000
            If argConn.State = ConnectionState.Closed Then argConn.Open()
            argCMD.ExecuteNonQuery()
            argCMD.Dispose() : argConn.Dispose()
            Return True
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly, sProdName)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs usp_GetSalaryData for one salary record and returns its first result set as a
    ''' DataTable. On error it shows a message box and returns Nothing.
    ''' </summary>
    Public Shared Function GetSalaryData(SalaryId As String, flag As Integer) As DataTable
        ReclaimMemory()
        Try
            Using argConn As OleDbConnection = New OleDbConnection(filepath)

            Dim argCMD = New OleDbCommand()
            argCMD.CommandText = "usp_GetSalaryData"
            argCMD.CommandType = CommandType.StoredProcedure
            argCMD.Connection = argConn
            argCMD.Parameters.AddWithValue("@Salaryid", New Guid(SalaryId))
            argCMD.Parameters.AddWithValue("@flag", flag)
            argCMD.CommandTimeout = 16000
            If argConn.State = ConnectionState.Closed Then argConn.Open()
            Dim dtTemp As New DataTable
            argCMD.CommandTimeout = 16000
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(argCMD)
            Dim cb As New OleDbCommandBuilder(da)
            ' Opens the shared conn if it is closed, although the fill runs on argConn. The shared
            ' connection is left open afterwards.
            If conn.State = ConnectionState.Closed Then conn.Open()
            ' Fill opens argConn itself if it is closed and returns it to its previous state
            ' afterwards, so the earlier explicit Open leaves argConn open until Dispose.
            da.Fill(dtTemp)
            da.Dispose() : cb.Dispose() : argCMD.Dispose() : argConn.Dispose()
            Return dtTemp
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly, sProdName)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one page of challan rows for an organisation, quarter, year and form, filtered by
    ''' optional challan, cheque and serial values and by one search field. There is no Try here, so
    ''' a bad Orgid Guid or a database error reaches the caller.
    ''' </summary>
    Public Shared Function GetChallanData(ByVal Orgid As String, ByVal ddqtr As Integer, ByVal finyear As Integer _
                                          , ByVal formcode As String, ByVal pageNumber As Integer, flag As Integer _
                                          , Optional pagesize As Integer = 24 _
                                          , Optional ByVal ChallanNo As String = "" _
                                          , Optional ByVal ChequeNo As String = "" _
                                           , Optional ByVal ChallanSerial As String = "" _
                                           , Optional ByVal SearchParam As String = "" _
                                          , Optional ByVal SearchText As String = ""
                                          ) As DataSet
        ' Maps the label shown to the user onto the token the procedure expects. Any label not
        ' listed becomes an empty string before it is sent.
        Select Case SearchParam
            Case "BSR Code"
                SearchParam = "BSRCode"
                ' Searching by BSR code clears any cheque number passed in, so the procedure gets
                ' an empty ChequeNo for that search.
                ChequeNo = ""
            Case "Date of Deposit"
                SearchParam = "DateofDeposit"
                SearchText = ConvertDateForSQL(SearchText)
            Case "Tax Actual Desposited"
                SearchParam = "TaxActualDesposited"
            Case "Income tax"
                SearchParam = "IncomeTax"
            Case "Interest"
                SearchParam = "Interest"
            Case "Total Amount"
                SearchParam = "TotalAmount"

            Case "Challan Status"
                SearchParam = "ChallanStatus"

                ' Status text is normalised without regard to case. For example, "m" becomes
                ' "MATCHED", "0" becomes "UNMATCHED", and anything else becomes the literal string
                ' "NULL".
                Select Case SearchText.ToUpper

                    Case "MATCHED", "M", "1"
                        SearchText = "MATCHED"
                    Case "UNMATCHED", "U", "0"
                        SearchText = "UNMATCHED"
                    Case Else
                        SearchText = "NULL"
                End Select

            Case Else
                SearchParam = ""
        End Select
        ReclaimMemory()
        Dim argConn As OleDbConnection = New OleDbConnection(filepath)

        Dim argCMD = New OleDbCommand()
        argCMD.CommandText = "usp_GetChallanData"
        argCMD.CommandType = CommandType.StoredProcedure
        argCMD.Connection = argConn
        argCMD.Parameters.AddWithValue("@Orgid", New Guid(Orgid))
        argCMD.Parameters.AddWithValue("@ddqtr", ddqtr)
        argCMD.Parameters.AddWithValue("@finyear", finyear)
        argCMD.Parameters.AddWithValue("@formcode", formcode)
        argCMD.Parameters.AddWithValue("@pageNumber", pageNumber)
        argCMD.Parameters.AddWithValue("@flag", flag)
        ' pagesize defaults to 24 rows. pageNumber is passed through unchanged, so its base (0 or
        ' 1) is whatever the procedure expects.
        argCMD.Parameters.AddWithValue("@pagesize", pagesize)
        argCMD.Parameters.AddWithValue("@ChallanNo", ChallanNo)
        argCMD.Parameters.AddWithValue("@ChequeNo", ChequeNo)
        argCMD.Parameters.AddWithValue("@ChallanSerial", ChallanSerial)
        argCMD.Parameters.AddWithValue("@SearchParam", SearchParam)
        argCMD.Parameters.AddWithValue("@SearchText", SearchText)
        Dim dtTemp As New DataSet
        argCMD.CommandTimeout = 16000
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(argCMD)
        Dim cb As New OleDbCommandBuilder(da)
        If conn.State = ConnectionState.Closed Then conn.Open()
        da.Fill(dtTemp)
        da.Dispose() : cb.Dispose() : argCMD.Dispose() : argConn.Dispose()
        Return dtTemp
    End Function

    ''' <summary>
    ''' Runs usp_GetTransactionsData and returns the first table of the result. Exceptions are
    ''' rethrown unchanged, and if the procedure returns no result set, reading Tables(0) throws.
    ''' </summary>
    Public Shared Function GetTransactionsData(ByVal Orgid As String, ByVal ddqtr As Integer, ByVal finyear As Integer _
                                              , ByVal formcode As String, flag As Integer) As DataTable
        Dim argDset = New DataSet()
        Try
            ReclaimMemory()
            Dim conStringTemp = filepath
            Dim argConn As OleDbConnection = New OleDbConnection(filepath)

            Dim argCMD = New OleDbCommand("usp_GetTransactionsData", argConn)
            argCMD.CommandText = "usp_GetTransactionsData"
            argCMD.CommandType = CommandType.StoredProcedure
            argCMD.Connection = argConn
            argCMD.Parameters.AddWithValue("@Orgid", New Guid(Orgid))

            argCMD.Parameters.AddWithValue("@ddqtr", ddqtr)
            argCMD.Parameters.AddWithValue("@finyear", finyear)
            argCMD.Parameters.AddWithValue("@formcode", formcode)
            argCMD.Parameters.AddWithValue("@flag", flag)
            ' This procedure gets a longer timeout in seconds than the other wrappers, which use
            ' 16000.
            argCMD.CommandTimeout = 90000

            Dim daTemp = New OleDbDataAdapter(argCMD)
            Dim cbTemp = New OleDbCommandBuilder(daTemp)
            argDset.Clear()
            daTemp.Fill(argDset)
            daTemp.Dispose() : cbTemp.Dispose() : argCMD.Dispose()
            argConn.Dispose()
        Catch ex As Exception
            Throw
        End Try

        Return argDset.Tables(0)
    End Function

    ''' <summary>
    ''' Returns the first cell of the first row from usp_GetTaxableAllowances as a Double. Database
    ''' errors propagate, but an empty result or a value that cannot be converted yields 0.
    ''' </summary>
    Public Shared Function GetTaxableAllowances(ByVal SalaryID As String, ByVal PeriodTypeId As Integer) As Double
        Dim argDset = New DataSet()
        Try
            ReclaimMemory()
            Dim argConn As OleDbConnection = New OleDbConnection(filepath)
            Dim argCMD = New OleDbCommand()
            argCMD.CommandText = "usp_GetTaxableAllowances"
            argCMD.CommandType = CommandType.StoredProcedure
            argCMD.Connection = argConn
            argCMD.Parameters.AddWithValue("@SalaryID", New Guid(SalaryID))
            argCMD.Parameters.AddWithValue("@PeriodTypeId", PeriodTypeId)
            ' No CommandTimeout is set, so this call keeps the command's default timeout, unlike
            ' the other wrappers.
            Dim daTemp = New OleDbDataAdapter(argCMD)
            Dim cbTemp = New OleDbCommandBuilder(daTemp)
            argDset.Clear()
            daTemp.Fill(argDset)
            daTemp.Dispose() : cbTemp.Dispose() : argCMD.Dispose()
            argConn.Dispose()
        Catch ex As Exception
            Throw
        End Try
        Try
            ' A DBNull cell, a missing row or a missing table all throw here and are turned into
            ' 0. For example, a single row holding 1250.5 returns 1250.5.
            Return Convert.ToDouble(argDset.Tables(0).Rows(0)(0))
        Catch ex As Exception
            Return 0.00
        End Try
    End Function
    ''' <summary>
    ''' Returns one page of Annexure II rows for an organisation and year, filtered by optional
    ''' deductee code, first name and PAN. Like GetAnnexureIIIData, it has no error handling, so
    ''' failures reach the caller.
    ''' </summary>
    Public Shared Function GetAnnexureIIData(ByVal Orgid As String _
                                             , ByVal finyear As Integer, ByVal pageNumber As Integer _
                                             , flag As Integer, Optional pagesize As Integer = 24 _
                                             , Optional ByVal DeducteeCode As String = "" _
                                             , Optional ByVal FirstName As String = "" _
                                             , Optional ByVal PAN As String = "") As DataSet

        ReclaimMemory()
        Dim argConn As OleDbConnection = New OleDbConnection(filepath)
        Dim argCMD = New OleDbCommand()
        argCMD.CommandText = "usp_GetAnnexureIIData"
        argCMD.CommandType = CommandType.StoredProcedure
        argCMD.Connection = argConn
        argCMD.Parameters.AddWithValue("@Orgid", New Guid(Orgid))
        argCMD.Parameters.AddWithValue("@finyear", finyear)
        argCMD.Parameters.AddWithValue("@pageNumber", pageNumber)
        argCMD.Parameters.AddWithValue("@flag", flag)
        argCMD.Parameters.AddWithValue("@pagesize", pagesize)
        argCMD.Parameters.AddWithValue("@DeducteeCode", DeducteeCode)
        argCMD.Parameters.AddWithValue("@FirstName", FirstName)
        argCMD.Parameters.AddWithValue("@PAN", PAN)
        Dim dtTemp As New DataSet
        argCMD.CommandTimeout = 16000
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(argCMD)
        Dim cb As New OleDbCommandBuilder(da)
        ' Opens the shared conn if it is closed. The fill itself runs on argConn, which Fill opens
        ' and closes.
        If conn.State = ConnectionState.Closed Then conn.Open()
        da.Fill(dtTemp)
        da.Dispose() : cb.Dispose() : argCMD.Dispose() : argConn.Dispose()
        Return dtTemp
    End Function

    ''' <summary>
    ''' Same parameters as GetAnnexureIIData but calls usp_GetAnnexureIIIData, so the two stay in
    ''' step only if both procedures take the same parameter order.
    ''' </summary>
    Public Shared Function GetAnnexureIIIData(ByVal Orgid As String, ByVal finyear As Integer, ByVal pageNumber As Integer _
                                             , flag As Integer, Optional pagesize As Integer = 24 _
                                             , Optional ByVal DeducteeCode As String = "" _
                                             , Optional ByVal FirstName As String = "" _
                                             , Optional ByVal PAN As String = "") As DataSet

        ReclaimMemory()

        Dim argConn As OleDbConnection = New OleDbConnection(filepath)
        Dim argCMD = New OleDbCommand()
        argCMD.CommandText = "usp_GetAnnexureIIIData"
        argCMD.CommandType = CommandType.StoredProcedure
        argCMD.Connection = argConn
        argCMD.Parameters.AddWithValue("@Orgid", New Guid(Orgid))
        argCMD.Parameters.AddWithValue("@finyear", finyear)
        argCMD.Parameters.AddWithValue("@pageNumber", pageNumber)
        argCMD.Parameters.AddWithValue("@flag", flag)
        argCMD.Parameters.AddWithValue("@pagesize", pagesize)
        argCMD.Parameters.AddWithValue("@DeducteeCode", DeducteeCode)
        argCMD.Parameters.AddWithValue("@FirstName", FirstName)
        argCMD.Parameters.AddWithValue("@PAN", PAN)

        Dim dtTemp As New DataSet
        argCMD.CommandTimeout = 16000
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(argCMD)
        Dim cb As New OleDbCommandBuilder(da)
        If conn.State = ConnectionState.Closed Then conn.Open()
        da.Fill(dtTemp)
        da.Dispose() : cb.Dispose() : argCMD.Dispose() : argConn.Dispose()
        Return dtTemp
    End Function

    ''' <summary>
    ''' Returns one page of annexure rows for an organisation, quarter, year and form, with optional
    ''' name, PAN, challan serial and one mapped search field. Errors are logged and the method
    ''' returns whatever dtTemp holds at that point.
    ''' </summary>
    Public Shared Function GetAnnexureData(ByVal Orgid As String, ByVal ddqtr As Integer, ByVal finyear As Integer, ByVal formcode As String, ByVal pageNumber As Integer _
                                        , flag As Integer, Optional pagesize As Integer = 24 _
                                        , Optional ByVal FirstName As String = "" _
                                        , Optional ByVal PAN As String = "" _
                                        , Optional ByVal ChallanSerial As String = "" _
                                        , Optional ByVal SearchParam As String = "" _
                                        , Optional ByVal SearchText As String = "") As DataSet
        ' Starting as Nothing means an error before the DataSet is created, such as an invalid
        ' Orgid, returns Nothing. An error during Fill returns the new, possibly partly filled,
        ' DataSet.
        Dim dtTemp As DataSet = Nothing
        Select Case SearchParam
            Case "Section Code"
                SearchParam = "SectionCode"

            Case "Date of Payment"
                SearchParam = "DateAmountPaid"
                ' Both date searches convert the user's text with ConvertDateForSQL before it is
                ' sent, while other search values are passed through as typed.
                SearchText = ConvertDateForSQL(SearchText)
            Case "Date of Deduction"
                SearchParam = "DateTaxDeducted"
                SearchText = ConvertDateForSQL(SearchText)
            Case "Amount Paid"
                SearchParam = "PaymentAmount"
            Case "TDS"
                SearchParam = "TDSAmtUser"
            Case "Tax Deducted"
                SearchParam = "TaxDeducted"
            Case "Tax Deposited"
                SearchParam = "TaxDeposited"
            Case "Reason for Lower"
                SearchParam = "ReasonforLower"


            Case "Book Entry"
                SearchParam = "BookEntry"
                ' Reduces the user's answer to "1" or "0". "yes", "Y" and "true" give "1"; "no"
                ' and "false" give "0"; "2" parses as a nonzero integer and gives "1"; non-numeric
                ' text such as "abc" gives "0".
                Select Case SearchText.ToUpper
                    Case "YES", "Y", "TRUE", "1"
                        SearchText = "1"
                    Case "NO", "N", "FALSE", "0"
                        SearchText = "0"
                    Case Else
                        Dim num As Integer
                        If Integer.TryParse(SearchText, num) Then SearchText = If(num <> 0, "1", "0") Else SearchText = "0"
                End Select
            Case Else
                SearchParam = ""
        End Select

        ReclaimMemory()
        Try

            Dim argConn As OleDbConnection = New OleDbConnection(filepath)
            Dim argCMD = New OleDbCommand()
            argCMD.CommandText = "usp_GetAnnexureData"
            argCMD.CommandType = CommandType.StoredProcedure
            argCMD.Connection = argConn
            argCMD.Parameters.AddWithValue("@Orgid", New Guid(Orgid))
            argCMD.Parameters.AddWithValue("@ddqtr", ddqtr)
            argCMD.Parameters.AddWithValue("@finyear", finyear)
            argCMD.Parameters.AddWithValue("@formcode", formcode)
            argCMD.Parameters.AddWithValue("@pageNumber", pageNumber)
            argCMD.Parameters.AddWithValue("@flag", flag)
            argCMD.Parameters.AddWithValue("@pagesize", pagesize)
            argCMD.Parameters.AddWithValue("@FirstName", FirstName)
            argCMD.Parameters.AddWithValue("@PAN", PAN)
            argCMD.Parameters.AddWithValue("@ChallanSerial", ChallanSerial)
            argCMD.Parameters.AddWithValue("@SearchParam", SearchParam)
            argCMD.Parameters.AddWithValue("@SearchText", SearchText)
            dtTemp = New DataSet
            argCMD.CommandTimeout = 16000
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(argCMD)
            Dim cb As New OleDbCommandBuilder(da)
            If conn.State = ConnectionState.Closed Then conn.Open()
            da.Fill(dtTemp)
            da.Dispose() : cb.Dispose() : argCMD.Dispose() : argConn.Dispose()
        Catch ex As Exception
            clsloggerDAL.Clslogger.LogInfo("Error in frmTransactionParameter " & ex.Message)
        End Try
        Return dtTemp
    End Function

    ''' <summary>
    ''' Runs a query on the shared OleDb connection and, if that fails for any reason, runs the same
    ''' query again over SqlClient with the Provider keyword removed. iCheck is set to report
    ''' success, and the method returns Nothing on a final failure.
    ''' </summary>
    Public Shared Function getTableOld(qry As String, Optional sMessage As Boolean = True, Optional ByRef iCheck As Boolean = False) As DataTable
        Dim DtTemp As DataTable
        Try
            DtTemp = Nothing

            DtTemp = New DataTable
            Try

                open_connect()
                ' Stored in the shared cmd field, so the command is visible to other code in the
                ' class after this call.
                cmd = New OleDbCommand(qry, conn)
                cmd.CommandTimeout = 120
                clsloggerDAL.Clslogger.LogInfo(conn.DataSource)
                ' If the reader fails partway through, DtTemp may already hold some rows when the
                ' SqlClient retry loads into the same table.
                DtTemp.Load(cmd.ExecuteReader)
            Catch ex As Exception
                Dim cleanedConnStr As String = System.Text.RegularExpressions.Regex.Replace(sqlConnstr, "Provider.*?;", "", RegexOptions.IgnoreCase)
                Using con As New SqlConnection(cleanedConnStr)

                Using sqlCmd = New SqlClient.SqlCommand(qry, con)

                    con.Open()
                    clsloggerDAL.Clslogger.LogInfo(con.DataSource)
                    DtTemp.Load(sqlCmd.ExecuteReader)
                End Using
                End Using
            End Try
            iCheck = True
        Catch ex As Exception
            If sMessage Then
                clsloggerDAL.getErrorMsg(ex.Message)
            End If

            iCheck = False
            ' With sMessage False the failure is silent, and callers rely on iCheck or a Nothing
            ' result to detect it.
            DtTemp = Nothing
            Return DtTemp

        Finally
            ' Runs on success and on failure, so the shared connection is closed after every call,
            ' including when the SqlClient path was used.
            close_connect()


        End Try
        Return DtTemp
    End Function

    ''' <summary>
    ''' Runs an ad hoc query and returns its rows, choosing the provider up front instead of falling
    ''' back after a failure. iCheck returns True only after the rows have loaded, and on error the
    ''' method returns Nothing.
    ''' </summary>
    Public Shared Function getTable(qry As String, Optional sMessage As Boolean = True, Optional ByRef iCheck As Boolean = False) As DataTable
        Dim dtTemp As DataTable
        Try
            dtTemp = New DataTable
            'Reset flag before each attempt
            iCheck = False

            ' Check the provider from the connection string.
            Dim useOleDb As Boolean = sqlConnstr.IndexOf("Provider=", StringComparison.OrdinalIgnoreCase) >= 0

            ' When sqlConnstr names a provider, the query runs on the shared conn, which is built
            ' from filepath rather than from sqlConnstr.
            If useOleDb Then
                open_connect()
                Using oleCmd As New OleDbCommand(qry, conn)
                    oleCmd.CommandTimeout = 120
                    clsloggerDAL.Clslogger.LogInfo(conn.DataSource)
                    Using reader As OleDbDataReader = oleCmd.ExecuteReader()
                        dtTemp.Load(reader)
                    End Using
                End Using
            Else
                ' Same provider stripping as GetTableByName, so SqlClient gets a connection string
                ' without the OLE DB keyword.
                Dim cleanedConnStr As String = System.Text.RegularExpressions.Regex.Replace(sqlConnstr, "Provider.*?;", "", RegexOptions.IgnoreCase)
                Using conSql As New SqlConnection(cleanedConnStr)
                    Using sqlCmd As New SqlCommand(qry, conSql)
                        sqlCmd.CommandTimeout = 120
                        conSql.Open()
                        clsloggerDAL.Clslogger.LogInfo(conSql.DataSource)
                        Using reader As SqlDataReader = sqlCmd.ExecuteReader()
                            dtTemp.Load(reader)
                        End Using
                    End Using
                End Using
            End If

            ' Set only after the reader has been fully loaded, so a failure on either path leaves
            ' iCheck False.
            iCheck = True
        Catch ex As Exception
            If sMessage Then
                clsloggerDAL.getErrorMsg(ex.Message)
            End If
            iCheck = False
            dtTemp = Nothing
            Return dtTemp
        Finally
            ' close_connect swallows its own errors, so this Finally never replaces the query's
            ' exception or result.
            close_connect()
        End Try
        Return dtTemp
    End Function
End Class
