' Keeps the database schema and a few input checks in line with what the application expects.
' add_datafields is the main path: it builds parallel arrays of column names and SQL type strings
' and passes them to AlterTable. AlterTable asks IsColumnExists which names already exist and
' blanks those, rewrites DEFAULT clauses, and issues ALTER TABLE ... ADD for the rest.
' AlterTableCol instead changes the types of existing columns and re-creates their defaults. Both
' change the arrays they receive, so callers build fresh arrays before reusing names on another
' table. Option Compare Text makes the string = comparisons in this module case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System
Imports System.Data


Imports System.Windows.Forms

Imports System.Diagnostics

Imports System.Security.Cryptography


Imports Microsoft.Win32

Imports System.Net.Mail

Partial Module modCommon


#Region "Function GetVersion"


    ''' <summary>
    ''' Get the Version Description
    ''' </summary>
    Public Function GetVersionDescription(ByVal sVersionNo As String) As String
' Jump target: after a description containing "http" is rewritten below, control comes back here
' to read it again, so the caller receives the stored replacement text instead of the old one.
adonlylable:
        GetVersionDescription = ""
        Try
            ' Single quotes in the version number are doubled so it fits inside the quoted SQL
            ' literal; this scalar read supplies the initial result.
            GetVersionDescription = DataAccessLayer.ClsDLDataManager.GetScalarValue("select Description from etdsLiveUpdate where LiveUpdateNo='" + Replace(sVersionNo, "'", "''") + "' ")
            If GetVersionDescription.Contains("http") Then
                Dim DateLiveUpdate As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("select DateOfLiveUpdate from etdsLiveUpdate where LiveUpdateNo='" + Replace(sVersionNo, "'", "''") + "' ")
                ' The inner Try lets a failed read of the date (for example a Nothing value) pass
                ' on unchanged; otherwise the lowercased text, with every "as on" removed, goes on
                ' to conversion.
                Try
                    DateLiveUpdate = DateLiveUpdate.ToLower.Replace("as on", "")
                Catch ex As Exception

                End Try

                DateLiveUpdate = ConvertDateForSQL(DateLiveUpdate)
                ' Slashes in the converted date become spaces, so the stored text reads as
                ' "Updated on" followed by space-separated date parts.
                DateLiveUpdate = DateLiveUpdate.Replace("/", " ")
                ' Overwrites the description in the table itself, so later calls for the same
                ' version skip this branch, as long as the date text carries no "http".
                DataAccessLayer.ClsDLDataManager.executequery("Update etdsLiveUpdate set Description='Updated on " + Replace(DateLiveUpdate, "'", "''") + "' where LiveUpdateNo='" + Replace(sVersionNo, "'", "''") + "' ", True)
                GoTo adonlylable
            End If
        Catch ex As Exception
            ' Any database or conversion error is only logged; the function then returns the value
            ' last assigned, which is an empty string if the first read failed.
            Clslogger.LogInfo(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Value is not read; the call opens FrmProgress with ShowDialog, which blocks the caller until
    ''' that dialog closes.
    ''' </summary>
    Public Sub ProgreeBarFlow(ByVal Value As Int32)
        FrmProgress.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reports whether the text holds any of the nine characters Windows rejects in file names; Or,
    ''' not OrElse, so every test is evaluated.
    ''' </summary>
    Public Function IsContainSpecialChar(ByVal str As String) As Boolean
        Try
            IsContainSpecialChar = False
            If str.Contains("\") Or _
                str.Contains("/") Or _
                str.Contains(":") Or _
                str.Contains("*") Or _
                str.Contains("?") Or _
                str.Contains("""") Or _
                str.Contains("<") Or _
                str.Contains(">") Or _
                str.Contains("|") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' A Nothing argument makes Contains throw; the error is logged here and the function
            ' falls through with its default False.
            Clslogger.LogInfo(" error while Checking regular expression in the string:" + str)
        End Try
    End Function

    ''' <summary>
    ''' Filters a key code for organisation names: it returns the code unchanged when the key is
    ''' allowed and 0 to reject it.
    ''' </summary>
    Public Function CharacterCheckOrgName(ByVal keypress As Integer) As Integer

        Select Case keypress
            ' Allowed ASCII codes are digits 48-57, capitals 65-90 and lowercase 97-122, then
            ' space 32, hyphen 45, period 46, ampersand 38, and backspace 8 so the user can still
            ' erase. For example 64 ('@') falls to Case Else and yields 0.
            Case 48 To 57
                Return keypress
            Case 65 To 90
                Return keypress
            Case 97 To 122
                Return keypress
            Case 32
                Return keypress
            Case 45
                Return keypress
            Case 46
                Return keypress
            Case 38
                Return keypress
            Case 8
                Return keypress
            Case Else
                Return 0
        End Select


    End Function


    ''' <summary>
    ''' Checks a table's columns against a list and rewrites the list in place. The one-row query
    ''' returns the table's schema, and each name already present is blanked. The result is True
    ''' only if every entry was a non-blank existing name.
    ''' </summary>
    Public Function IsColumnExists(ByVal Tablename As String, ByRef Columns As String(), ByVal primarykey As String) As Boolean
        IsColumnExists = True
        Dim myTable As New DataTable
        Dim query As String = "select top 1 * from " & Tablename
        myTable = DataAccessLayer.ClsDLDataManager.getTable(query, True, False)

        For i As Integer = 0 To Columns.Length - 1
            ' A blank entry counts as missing. So an array already blanked by an earlier call
            ' reports False, and AlterTable then loops over it but adds nothing.
            If Columns(i) = "" Then
                IsColumnExists = False
            Else
                Try
                    ' Looking up a missing name returns Nothing, so reading ColumnName throws and
                    ' the Catch marks the list incomplete; a hit blanks the entry. Example:
                    ' {"A","B"} with only A present becomes {"","B"} and the function returns
                    ' False.
                    Dim colname As String = myTable.Columns(Columns(i)).ColumnName.ToString
                    Columns(i) = ""
                Catch ex As Exception
                    IsColumnExists = False
                End Try
            End If
        Next

    End Function


    ''' <summary>
    ''' Adds missing columns. Columns and datatype are parallel arrays and both are changed in
    ''' place. Returns True once any ALTER has run, and False when every column already existed.
    ''' </summary>
    Public Function AlterTable(ByVal Tablename As String, ByVal Columns() As String, ByVal datatype() As String, ByVal primarykey As String, ByVal Action As String) As Boolean
        Dim myTable As New DataTable
        Try
            If Not IsColumnExists(Tablename, Columns, primarykey) Then
                For i As Integer = 0 To Columns.Length - 1
                    If Action.ToLower = "add".ToLower Then
                        ' A numeric zero default is kept as written; any other default value is
                        ' wrapped in quotes. "Varchar(1) DEFAULT O" becomes "Varchar(1)
                        ' DEFAULT'O'", where the +8 steps past "DEFAULT" and the space after it. A
                        ' trailing space stays inside the quotes, and "float DEFAULT -1" becomes
                        ' "float  DEFAULT'-1'".
                        If datatype(i).ToUpper.Contains(" DEFAULT 0") Then
                            datatype(i) = datatype(i)
                        ElseIf datatype(i).ToUpper.Contains(" DEFAULT ") Then
                            datatype(i) = datatype(i).Substring(0, datatype(i).ToUpper.IndexOf("DEFAULT")) + " DEFAULT'" + datatype(i).Substring(datatype(i).ToUpper.IndexOf("DEFAULT") + 8) + "'"
                        End If

                        ' Entries blanked by IsColumnExists are existing columns and are skipped
                        ' here.
                        If Len(Columns(i)) > 0 Then
                            Dim Query As String

                            ' NUMBER and YESNO are mapped to NVARCHAR, and the Replace works on
                            ' the uppercased string. So "YesNo DEFAULT NO", already quoted above,
                            ' ends as "NVARCHAR(10)  DEFAULT'NO'".
                            If datatype(i).ToUpper.Contains("NUMBER ") Then
                                datatype(i) = datatype(i).ToUpper.Replace("NUMBER ", "NVARCHAR(5) ")
                                Query = "alter table " & Tablename & " add " & Columns(i) & " " & datatype(i)
                            ElseIf datatype(i).ToUpper.Contains("YESNO ") Then
                                datatype(i) = datatype(i).ToUpper.Replace("YESNO ", "NVARCHAR(10) ")
                                Query = "alter table " & Tablename & " add " & Columns(i) & " " & datatype(i)
                            Else
                                Query = "alter table " & Tablename & " add " & Columns(i) & " " & datatype(i)
                            End If

                            ' Each column gets its own ALTER. An exception ends the loop, so later
                            ' columns of the same call stay missing and are picked up again on the
                            ' next run.
                            DataAccessLayer.ClsDLDataManager.executequery(Query, True)
                            Clslogger.LogInfo("Column " & Columns(i) & " added to the table " & Tablename)
                            AlterTable = True
                        End If
                    End If
                Next
            Else
                AlterTable = False
            End If

            ' The module-level flag is set after any pass that reaches here without an exception,
            ' whether or not a column was added.
            If Not rectificationDone Then
                rectificationDone = True
            End If


        Catch ex As Exception
            Clslogger.LogInfo("error while adding columns to table " & Tablename & " -" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Changes the type of columns without checking that they exist; entries in the datatype array
    ''' may be rewritten in place.
    ''' </summary>
    Public Function AlterTableCol(ByVal Tablename As String, ByVal Columns() As String, ByVal datatype() As String, ByVal primarykey As String, ByVal Action As String) As Boolean
        Dim myTable As New DataTable
        Try
            For i As Integer = 0 To Columns.Length - 1
                If Action.ToLower = "add".ToLower Then
                    If Len(Columns(i)) > 0 Then
                        Dim Query As String
                        If datatype(i).ToUpper.Contains(" DEFAULT ") Then
                            ' DOUBLE becomes DECIMAL, and this replacement uppercases the whole
                            ' type string.
                            If datatype(i).ToUpper.Contains("DOUBLE") Then
                                datatype(i) = datatype(i).ToUpper.Replace("DOUBLE", "DECIMAL")
                            End If
                            ' Dynamic SQL collects every default constraint on the named table,
                            ' across all its columns, and drops them, because SQL Server will not
                            ' alter a column that a default is bound to. The table is matched
                            ' through its QUOTENAME form, which is the name wrapped in brackets.
                            Query = "EXEC('DECLARE @sql1 NVARCHAR(MAX) = N''''; SELECT @sql1 += N'' ALTER TABLE '' + QUOTENAME(OBJECT_SCHEMA_NAME(parent_object_id)) + ''.'' + QUOTENAME(OBJECT_NAME(parent_object_id)) + '' DROP CONSTRAINT '' + QUOTENAME(name) + '';'' FROM sys.default_constraints WHERE QUOTENAME(OBJECT_NAME(parent_object_id))=''[" + Tablename + "]'' EXEC sp_executesql @sql1')"
                            DataAccessLayer.ClsDLDataManager.executequery(Query, True)
                            If datatype(i).Trim.Contains(" ") Then
                                ' Only the type before the first space is applied, so "float
                                ' DEFAULT 0" changes the column to float.
                                Query = "ALTER TABLE " & Tablename & " ALTER COLUMN " & Columns(i) & " " & datatype(i).Trim.Substring(0, datatype(i).Trim.IndexOf(" "))
                            Else
                                Query = "ALTER TABLE " & Tablename & " ALTER COLUMN " & Columns(i) & " " & datatype(i)
                            End If

                            DataAccessLayer.ClsDLDataManager.executequery(Query, True)
                            If datatype(i).Trim.Contains(" ") Then
                                ' Re-creates the default for this column as a Unicode literal. For
                                ' "float DEFAULT 0" the text from the first space on is " DEFAULT
                                ' 0", which becomes N'0'.
                                Query = "ALTER TABLE " & Tablename & " ADD DEFAULT (N'" & datatype(i).Substring(datatype(i).IndexOf(" ")).ToUpper.Replace("DEFAULT", "").Trim & "') FOR " & Columns(i)
                                DataAccessLayer.ClsDLDataManager.executequery(Query, True)
                            End If
                        Else
                            ' Without a default clause, the whole string is the new type.
                            Query = "ALTER TABLE " & Tablename & " ALTER COLUMN " & Columns(i) & " " & datatype(i)
                            DataAccessLayer.ClsDLDataManager.executequery(Query, True)
                            Clslogger.LogInfo("Column " & Columns(i) & " altered to the table " & Tablename)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Clslogger.LogInfo("error while adding columns to table " & Tablename & " -" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Runs a fixed list of index creations and drops on named tables whatever the argument; what
    ''' happens when an index already exists or is absent is up to CreateIndexOnTable.
    ''' </summary>
    Public Function getTableIndex(ByVal tablename As String) As Boolean

        DataAccessLayer.ClsDLDataManager.CreateIndexOnTable("CREATE INDEX DeducteeTransactions2013_DeducteeId ON DeducteeTransactions2013(DeducteeId)", True)
        DataAccessLayer.ClsDLDataManager.CreateIndexOnTable("DROP INDEX DeducteeTransactions2013_OrgId ON DeducteeTransactions2013", True)
        DataAccessLayer.ClsDLDataManager.CreateIndexOnTable("CREATE INDEX DeducteeTransactions2013_ChallanId ON DeducteeTransactions2013(ChallanId)", True)
        DataAccessLayer.ClsDLDataManager.CreateIndexOnTable("CREATE INDEX HeadEntryTaxDeposit2013_Orgid ON HeadEntryTaxDeposit2013(Orgid)", True)
        DataAccessLayer.ClsDLDataManager.CreateIndexOnTable("DROP INDEX DeducteeMaster_DeducteeID ON DeducteeMaster", True)

        DataAccessLayer.ClsDLDataManager.CreateIndexOnTable("CREATE INDEX EmployeesalaryDetails_Empid ON EmployeesalaryDetails(Empid)", True)
        DataAccessLayer.ClsDLDataManager.CreateIndexOnTable("CREATE INDEX EmployeesalaryDetails_orgid ON EmployeesalaryDetails(orgid)", True)

    End Function

    ''' <summary>
    ''' Brings many tables up to the current column set. Because AlterTable adds only missing
    ''' columns, running this again leaves existing columns untouched.
    ''' </summary>
    Public Sub add_datafields()
        Dim Columns2() As String = {"Quarter", "FormType", "RecordType", "CorrectionType", "Ifyeslatestassessmentyear"}
        Dim datatype2() As String = {"varchar(10)", "varchar(15)", "varchar(20)", "varchar(20)", "varchar(8)"}
        ' These first calls sit outside any Try; AlterTable catches its own errors.
        AlterTable("TableForm15GH", Columns2, datatype2, "DeducteeID", "Add")

        Dim Columns1() As String = {"Quarter", "FormType", "RecordType", "CorrectionType", "UIDNumber"}
        Dim datatype1() As String = {"varchar(10)", "varchar(15)", "varchar(20)", "varchar(20)", "varchar(50)"}
        AlterTable("IncomeDetailsForm15GH", Columns1, datatype1, "DeducteeID", "Add")

        Dim Columns() As String = {"DedAddress", "DedContact", "DedTIN", "PermanentEstablishment", "IsDeducteeResident", "RecptType"}
        Dim datatype() As String = {"varchar(150)", "varchar(15)", "varchar(25)", "varchar(2)", "varchar(2)", "varchar(50)"}
        AlterTable("DeducteeMaster", Columns, datatype, "DeducteeID", "Add")

        ' Runs even when RecptType already existed, since AlterTable never changes existing
        ' columns; this sets the width to 50 on older databases too.
        DataAccessLayer.ClsDLDataManager.executequery("ALTER TABLE DeducteeMaster ALTER COLUMN RecptType Varchar(50)", True)


        Dim Columns9() As String = {"CitAddrress", "CitCity", "CitPinCode", "GstinNo"}
        Dim datatype9() As String = {"varchar(100)", "varchar(25)", "varchar(6)", "VARCHAR(15)"}
        AlterTable("organizationmaster", Columns9, datatype9, "orgid", "Add")

        Dim Columns8() As String = {"prmobileno", "extrafield", "RecordFlag", "PRAltStdCode", "PRAltPhone", "PRAltEmail"}
        ' Columns7 through Columns20 are only declared here and applied inside the Try below, in
        ' the order listed there rather than by their numbers.
        Dim datatype8() As String = {"varchar(10)", "Varchar(100)", "Varchar(1) DEFAULT O", "Varchar(6)", "Varchar(12)", "Varchar(150)"}

        Dim Columns7() As String = {"Recpt24G", "DDoSeq", "ExtraCol"}
        Dim datatype7() As String = {"varchar(10)", "varchar(10)", "varchar(15)"}

        Dim Columns3() As String = {"Fvu_lineno", "FVu_ch_sequenceno", "Fvu_return_version", "ch_qtr", "challan_status_indic", "RecordFlag", "CHAmtFlag", "Interest1", "Others1", "TDSFileBookEntry", "CHBulkUpdFlag"}
        ' Entries line up by index with Columns3. "DEFAULT 0" (zero) stays numeric, while "DEFAULT
        ' O" (a letter) gets quoted by AlterTable.
        Dim datatype3() As String = {"float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "VARCHAR(1) DEFAULT O ", "VARCHAR(2) DEFAULT O", "float DEFAULT 0", "float DEFAULT 0", "VARCHAR(1)", "float DEFAULT 0 "}

        Dim Columns4() As String = {"DD_Fvu_lineno", "DD_FVU_ch_sequenceno", "DD_FVU_dd_sequenceno", "DD_fvu_returnver", "DDqtr", "DD_status_indicator", "RecordFlag", "DTAmtFlag", "PanUpdateFlag", "TorgRate", "DDTypeT", "DDNameT", "PanCountUpdate", "SurCheck2", "SurCheck3", "BulkUpdFlag", "FVUMode"}
        Dim datatype4() As String = {"float", "float", "float", "float", "float", "float", "VARCHAR(1) DEFAULT O", "VARCHAR(2) DEFAULT O", "VARCHAR(2) DEFAULT O ", "float DEFAULT 0 ", "float DEFAULT 0 ", "varchar(80)", "float DEFAULT 0 ", "YesNo DEFAULT NO", "YesNo DEFAULT NO", "float DEFAULT 0 ", "varchar(2) DEFAULT O"}

        Dim Columns5() As String = {"sd_Fvu_lineno", "sd_fvu_sdno", "sd_status", "sd_record_status", "Allowance", "CapVI", "OTH", "RecordFlag", "PanUpdateFlag", "PanCountUpdate", "Rebate87A", "FVUMode", "fld337A", "HPIncome", "OtherSource1922B"}
        Dim datatype5() As String = {"float", "float", "float", "Varchar(6)", "float", "float", "float", "Varchar(1) DEFAULT O", "VARCHAR(2) DEFAULT O ", "float DEFAULT 0 ", "float DEFAULT 0 ", "varchar(2) DEFAULT O", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0"}

        Dim Columns6() As String = {"RecordFlag", "ExemptSection"}
        Dim datatype6() As String = {"varchar(1) DEFAULT O ", "Varchar(200)"}

        Dim Columns10() As String = {"RoundOffSal", "RoundOffAnx", "RecordFlag", "AINCode"}
        Dim datatype10() As String = {"bit", "bit", "Varchar(1) DEFAULT O", "Varchar(15)"}

        Dim Columns11() As String = {"RecordFlag", "PanUpdateFlag", "DNameFlag", "PanvalidFlag", "PanCountUpdate", "FlagPanVerify", "TraceDBName", "RecptType"}
        Dim datatype11() As String = {"VARCHAR(1) DEFAULT O", "VARCHAR(2)", "VARCHAR(2)", "Bit DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "VARCHAR(180)", "Varchar(50)"}

        Dim Columns12() As String = {"RecordFlag", "TANReg", "Altstdcode", "AltPhno", "AltEmailId"}
        Dim datatype12() As String = {"Varchar(1) DEFAULT O", "Varchar(15)", "Varchar(6)", "Varchar(12)", "Varchar(150)"}

        Dim Columns13() As String = {"RecordFlag"}
        Dim datatype13() As String = {"Varchar(1) DEFAULT O"}

        Dim Columns19() As String = {"QuestIndex", "QuestAns"}
        Dim datatype19() As String = {"float DEFAULT -1", "Varchar(50)"}

        Dim Columns14() As String = {"fld6II", "PrvEmpAmt", "TotTaxDed", "PrvTaxDed", "PanFur"}
        Dim datatype14() As String = {"float DEFAULT 0 ", "float DEFAULT 0 ", "float DEFAULT 0 ", "float DEFAULT 0 ", "Varchar(1) DEFAULT N"}

        Dim Columns16() As String = {"FeeDep"}
        Dim datatype16() As String = {"float DEFAULT 0 "}

        Dim Columns15() As String = {"PRPan"}
        Dim datatype15() As String = {"Varchar(10)"}

        Dim Columns20() As String = {"Fld388A"}
        Dim datatype20() As String = {"float DEFAULT 0 "}

        Try
            ' Each call reads the table's columns afresh, so two calls on the same table each see
            ' what the earlier one added.
            AlterTable("HeadentryTaxdeposit", Columns7, datatype7, "Challanid", "Add")
            AlterTable("OrgAuthorisedPersons", Columns8, datatype8, "orgid", "Add")
            AlterTable("HeadentryTaxdeposit", Columns3, datatype3, "orgid", "Add")
            AlterTable("DeducteeTransactions", Columns4, datatype4, "Transactionid", "Add")
            AlterTable("EmployeesalaryDetails", Columns5, datatype5, "orgid", "Add")
            AlterTable("EmployeeAllowances", Columns6, datatype6, "orgid", "Add")
            AlterTable("organizationmaster", Columns10, datatype10, "orgid", "Add")
            AlterTable("DeducteeMaster", Columns11, datatype11, "orgid", "Add")
            AlterTable("OrgTDSDetail", Columns12, datatype12, "orgid", "Add")
            AlterTable("EmployeeChapVIADetails", Columns13, datatype13, "orgid", "Add")
            AlterTable("EmployeesalaryDetails", Columns14, datatype14, "orgid", "Add")
            AlterTable("OrgAuthorisedPersons", Columns15, datatype15, "orgid", "Add")
            ' A fresh array is needed because the previous call blanked names that already existed
            ' and may have rewritten the types; reused, it would add nothing to the next table.
            Columns15 = {"PRPan"}
            datatype15 = {"Varchar(10)"}
            AlterTable("OrgAuthorisedPersonsRevised", Columns15, datatype15, "orgid", "Add")
            AlterTable("HeadentryTaxdeposit", Columns16, datatype16, "Challanid", "Add")
            ' SQL Server fills a newly added nullable column with NULL on existing rows even when
            ' it has a default. Those rows are set to -1 here, and only on a run where at least
            ' one of the two columns was actually added.
            If AlterTable("UserMaster", Columns19, datatype19, "UserID", "Add") Then
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE UserMaster SET QuestIndex = -1 WHERE QuestIndex IS NULL", True)
            End If
            AlterTable("EmployeesalaryDetails", Columns20, datatype20, "Fld388A", "Add")
            Columns20 = {"Fld388A"}
            datatype20 = {"float DEFAULT 0 "}
            AlterTable("EmployeesalaryDetailsRevised", Columns20, datatype20, "Fld388A", "Add")
            Columns20 = {"Fld388A"}
            datatype20 = {"float DEFAULT 0 "}
            AlterTable("EmployeePensionDetails", Columns20, datatype20, "Fld388A", "Add")
            Columns20 = {"Fld388A"}
            datatype20 = {"float DEFAULT 0 "}
            AlterTable("EmployeePensionDetailsRevised", Columns20, datatype20, "Fld388A", "Add")


        Catch ex As Exception
            ' An exception escaping the calls above is reported through getErrorMsg and logged
            ' with its stack trace. The blocks below have their own Try, so they still run.
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try
            Dim ColumnsId As String() = {"IDNumberOrAccountNo"}
            Dim datatypeId As String() = {"varchar(125)"}
            ' Sets IDNumberOrAccountNo to varchar(125) on every run; the type has no default, so
            ' the plain ALTER COLUMN path is taken.
            AlterTableCol("IncomeDetailsForm15GH", ColumnsId, datatypeId, "DeducteeID", "Add")
        Catch ex As Exception

        End Try

        Try
            Dim Columns26() As String = {"GstinNo"}
            Dim datatype26() As String = {"VARCHAR(15)"}
            AlterTable("organizationmasterRevised", Columns26, datatype26, "orgid", "Add")
        Catch ex As Exception

        End Try

        Try
            Dim mytable As DataTable
            Dim flag As Boolean = False
            ' Existence of Section is checked against the column metadata directly, because the
            ' bracketed name added below would never match a schema column name in IsColumnExists.
            mytable = DataAccessLayer.ClsDLDataManager.GetDatabaseTableColumn("EmployeeAllowances")
            ' When the metadata query returns no rows, nothing is added.
            If mytable.Rows.Count > 0 Then
                For i As Integer = 0 To mytable.Rows.Count - 1
                    If mytable.Rows(i)("Column_Name").ToString.ToUpper = "Section".ToUpper Then
                        flag = True
                        Exit For
                    End If
                Next
                If flag = False Then
                    ' The brackets make the name read as a quoted identifier in the generated
                    ' ALTER statement.
                    Dim Columns27() As String = {"[Section]"}
                    Dim datatype27() As String = {"varchar(150)"}
                    AlterTable("EmployeeAllowances", Columns27, datatype27, "orgid", "Add")
                End If
            End If
            Dim Columns28() As String = {"IsTDSliable27EQ"}
            Dim datatype28() As String = {"bit"}
            ' The new bit column starts as NULL on existing rows. Rows whose ReasonforNonDeduction
            ' is F or G are set to 1, and only on the run that adds the column.
            If AlterTable("DeducteeTransactions2013", Columns28, datatype28, "Transactionid", "Add") Then
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE DeducteeTransactions2013 Set IsTDSliable27EQ=1 WHERE (ReasonforNonDeduction='F' OR ReasonforNonDeduction='G')", True)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Module
