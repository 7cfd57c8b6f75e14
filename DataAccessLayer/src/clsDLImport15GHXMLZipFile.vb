' Imports a 15G or 15H declaration file into in-memory staging tables, then writes those tables to
' the database in one transaction. Get15GHinDataset reads the XML, or takes a dataset already
' built, and looks up the organisation id for the TAN. For each basic row it calls
' GetBasicDetailsData, then GetIncomeDetailsData for that row's income lines. Both fill the shared
' Dataset15GH with payee master rows and paired regular and revised rows, matching payees by PAN
' and form type, first against saved rows and then against rows staged earlier. SaveData must then
' run on the same instance to number new payees, insert or update them, save the declaration
' tables and commit.
Imports System.IO
Imports System.Xml
Imports System.Data.OleDb
Imports GenricClass
Imports Newtonsoft.Json
Imports System.Data.DataTableExtensions
Imports System.Linq

Public Class ClsDLImport15GHXMLZipFile

    ''***********************   Declaration of Gloabal Var  ************************
    Private Dataset15GH As DataSet = New DataSet
    ''' <summary>
    ''' Emptied at the start of each import; GetBasicDetailsData reads from it by the value in
    ''' column 22 of the basic row.
    ''' </summary>
    Dim UIDHash As New Hashtable
    Public Glborgtype As String = ""
    ''' <summary>
    ''' Shared, so one value is common to every instance of this class.
    ''' </summary>
    Public Shared IsOrgExistRevised As Boolean = False
    ''' <summary>
    ''' FileFinYear, FileQuarter, tan and Imp15ghFileType are set from the file's header tables by
    ''' the file overload. The dataset overload and SaveData read them, so they must already be set
    ''' when those run.
    ''' </summary>
    Public FileFinYear As Integer
    Public FileQuarter As String
    Public tan As String
    Public Orgname As String
    ''' <summary>
    ''' Three characters cut from the form name, such as "15G" or "15H". The Select Case blocks in
    ''' GetBasicDetailsData and FillDeducteMaster branch on this value.
    ''' </summary>
    Public imp15ghformtype As String
    Public Imp15ghFileType As String
    Private currentuser As String
    Dim stt As New GenricClass.StateRevised()
    ''' <summary>
    ''' Next payee code to hand out to a payee that is neither saved nor staged. It starts at the
    ''' highest saved code plus one and goes up by one for each new payee.
    ''' </summary>
    Private DeducteeCode As Long
    ''' <summary>
    ''' Next AutoNumber written into a staged master row. It restarts at 1 on every import; SaveData
    ''' overwrites AutoNumber for rows it inserts.
    ''' </summary>
    Private DeducteeAutonumber As Long
    Public G_OrgID As String = ""
    Public IsOrgExist As Boolean = False
    Private stateID As Integer
    ''' <summary>
    ''' The payee master rows already saved for the organisation. Both detail methods search it by
    ''' PAN and form type before they look at the staged rows.
    ''' </summary>
    Private ddmaster15GH As DataSet = New DataSet
    Private Orgid As String
    ''' <summary>
    ''' Highest AutoNumber saved for the organisation; SaveData numbers inserted payees upward from
    ''' it.
    ''' </summary>
    Private maxNumDD As Double
    Public ImpFormName As String
    ''' <summary>
    ''' Both acknowledgement fields receive the same AcknowledgeNumber, and only when FilingType is
    ''' "C".
    ''' </summary>
    Public ImpORIGNALrrr As String
    Public ImpPREVIOUSrrr As String
    ''' <summary>
    ''' Saved payee ids, AutoNumbers and PANs for the organisation, loaded by AutoIncrement.
    ''' SaveData uses it to choose between insert and update.
    ''' </summary>
    Dim dtDeductID As DataTable = New DataTable

    ''' <summary>
    ''' Parses the declaration XML at sfile, stages its rows in Dataset15GH and returns that
    ''' dataset. It returns Nothing when the XML cannot be read or any later step throws. The
    ''' progress bar advances once per basic row.
    ''' </summary>
    Public Function Get15GHinDataset(ByVal sfile As String, ByVal cuser As String, ByRef pbr As System.Windows.Forms.ProgressBar) As DataSet


        Dim drBasicDetData As Boolean = False
        Dim drIncomeDetData As Boolean = False
        Dim success As Boolean = True
        Dim ds15GH As DataSet = New System.Data.DataSet
        Dim dsImp15GH As DataSet = Nothing
        Dim sDtblBasicDetails As DataTable = Nothing
        Dim sDtblIncomeDetails As DataTable = Nothing

        Try
            pbr.Minimum = 0

            clsloggerDAL.Clslogger.LogInfo("Frm FVU import  Start --------> " & Now())
            dsImp15GH = New DataSet
            Try
                Dim xmlSettings As New XmlReaderSettings()
                ' DTDs are ignored and no resolver is set, so reading the file never loads
                ' external entities or schemas.
                xmlSettings.DtdProcessing = DtdProcessing.Ignore
                xmlSettings.XmlResolver = Nothing
                Using xmlRdr As XmlReader = XmlReader.Create(sfile, xmlSettings)
                    ' ReadXml builds one DataTable per repeating element. The Select Case below
                    ' picks the tables it knows by name.
                    dsImp15GH.ReadXml(xmlRdr)
                End Using
            Catch ex As Exception
                ' The user is told the file is invalid. The directory whose path is sfile without
                ' its extension, e.g. "...\imp.xml" giving "...\imp", is then deleted recursively,
                ' and the function returns Nothing.
                ModCommon.ShowMessage("Invalid File !!!", System.Windows.Forms.MessageBoxButtons.OK, ClsDLDataManager.sProdName, System.Windows.Forms.MessageBoxIcon.Hand, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                Directory.Delete(Replace(sfile, Path.GetExtension(System.IO.Path.GetFileName(sfile)), ""), True)
                Exit Function
            End Try

            If dsImp15GH.Tables.Count > 0 Then

                ' Tables are handled in the order ReadXml produced them. Basicdtls needs
                ' FileQuarter and Imp15ghFileType from the header tables, and IncomeDtl needs
                ' BasicMasterDetails already at index 0, so the header tables must come first,
                ' then basic, then income.
                For Each dtb As DataTable In dsImp15GH.Tables()
                    Dim sFile15GH As String = ""
                    Select Case dtb.TableName.ToString()
                        Case "Form_Details"
                            ' Takes the three characters from index 4 of FormName. A name whose
                            ' fifth to seventh characters are "15G" gives "15G".
                            imp15ghformtype = IIf(dtb.Rows(0)("FormName").ToString().Length > 0, dtb.Rows(0)("FormName").ToString().Substring(4, 3), "")
                            ImpFormName = dtb.Rows(0)("FormName").ToString()

                        Case "Form15GDtls", "Form15HDtls"
                            tan = dtb.Rows(0)("TAN").ToString()
                            FileFinYear = CInt(dtb.Rows(0)("FinancialYr").ToString())
                            ' FilingType "C" marks a revised file; every other value is treated as
                            ' regular.
                            Imp15ghFileType = IIf(dtb.Rows(0)("FilingType").ToString() = "C", "Revised", "Regular")
                            FileQuarter = dtb.Rows(0)("Quarter").ToString()
                            If dtb.Rows(0)("FilingType").ToString() = "C" Then
                                ImpORIGNALrrr = dtb.Rows(0)("AcknowledgeNumber").ToString()
                                ImpPREVIOUSrrr = dtb.Rows(0)("AcknowledgeNumber").ToString()
                            End If
                        Case "Basicdtls"
                            Dim BasicDetail As DataTable

                            BasicDetail = New DataTable
                            ' Works on a copy, so dsImp15GH stays unchanged while columns are
                            ' added here.
                            BasicDetail = dtb.Copy()

                            BasicDetail.Columns.Add("Quarter", GetType(String))

                            ' A regular file gets an empty RecordType column so the loop below can
                            ' read it. A revised file must already carry RecordType from the XML,
                            ' because the loop reads that column for every row.
                            If Imp15ghFileType = "Regular" Then
                                BasicDetail.Columns.Add("RecordType", GetType(String))

                            End If

                            For i As Integer = 0 To BasicDetail.Rows.Count - 1
                                BasicDetail.Rows(i)("Quarter") = FileQuarter
                                ' Turns the one-letter code into a word, e.g. "A" becomes
                                ' "Addition". An empty or unknown code becomes an empty string,
                                ' which is what every row of a regular file gets.
                                Select Case BasicDetail.Rows(i)("RecordType").ToString()
                                    Case "D"
                                        BasicDetail.Rows(i)("RecordType") = "Deletion"
                                    Case "A"
                                        BasicDetail.Rows(i)("RecordType") = "Addition"
                                    Case "U"
                                        BasicDetail.Rows(i)("RecordType") = "Update"
                                    Case Else
                                        BasicDetail.Rows(i)("RecordType") = ""

                                End Select

                            Next

                            BasicDetail.AcceptChanges()
                            ds15GH.Tables.Add(BasicDetail)
                            ' Renaming index 0 assumes this is the first table added to ds15GH.
                            ' IncomeDtl and the loop further down find it by this name or by index
                            ' 0.
                            ds15GH.Tables(0).TableName = "BasicMasterDetails"
                            BasicDetail = Nothing
                        Case "IncomeDtl"
                            Dim IncomeDetail As DataTable
                            IncomeDetail = New DataTable
                            IncomeDetail = dtb.Copy()
                            ' The first column of the income table becomes DeducteeCode, which
                            ' GetIncomeDetailsData copies into the staged income rows.
                            IncomeDetail.Columns(0).ColumnName = "DeducteeCode"
                            IncomeDetail.Columns.Add("AssesseePan", GetType(String))
                            IncomeDetail.Columns.Add("UniqueIdNumber", GetType(String))
                            IncomeDetail.Columns.Add("FinYear", GetType(Integer))
                            IncomeDetail.Columns.Add("RecordType", GetType(String))
                            IncomeDetail.Columns.Add("Quarter", GetType(String))
                            IncomeDetail.Columns.Add("SrlNo", GetType(String))
                            ' SrlNo is moved to the front and given 1-based numbers in file order
                            ' below, e.g. the third income line gets 3.
                            IncomeDetail.Columns("SrlNo").SetOrdinal(0)

                            For i As Integer = 0 To IncomeDetail.Rows.Count - 1
                                IncomeDetail.Rows(i)("SrlNo") = i + 1
                                ' Joins each income line to its basic row by matching
                                ' IncomeDtls_Id to Part1_Id. If no basic row matches, the PAN,
                                ' UID, year, record type and quarter columns stay empty for that
                                ' line.
                                Dim dtr() As DataRow = ds15GH.Tables(0).Select("Part1_Id='" & IncomeDetail.Rows(i)("IncomeDtls_Id").ToString() & "' ")

                                If dtr.Length > 0 Then
                                    IncomeDetail.Rows(i)("AssesseePan") = dtr(0)("AssesseePan").ToString()
                                    IncomeDetail.Rows(i)("UniqueIdNumber") = dtr(0)("UniqueIdNumber").ToString()
                                    IncomeDetail.Rows(i)("FinYear") = FileFinYear
                                    If Imp15ghFileType = "Revised" Then
                                        ' A revised file copies the basic row's RecordType,
                                        ' already turned into a word above; a regular file leaves
                                        ' it empty.
                                        IncomeDetail.Rows(i)("RecordType") = dtr(0)("RecordType").ToString()
                                    Else
                                        IncomeDetail.Rows(i)("RecordType") = ""
                                    End If
                                    IncomeDetail.Rows(i)("Quarter") = FileQuarter

                                End If

                            Next

                            IncomeDetail.AcceptChanges()
                            ds15GH.Tables.Add(IncomeDetail)
                            ds15GH.Tables(1).TableName = "IncomeDetailsForm15GH"
                            IncomeDetail = Nothing

                    End Select


                Next
            End If

            dsImp15GH = Nothing

            If ds15GH Is Nothing Then

                Exit Function
            End If

            'Global Var
            DeducteeCode = 0
            ' Resets both counters to 1 for this import. DeducteeCode is replaced below by the
            ' highest saved code plus one once the organisation is found.
            DeducteeCode = DeducteeCode + 1

            DeducteeAutonumber = 0
            DeducteeAutonumber = DeducteeAutonumber + 1


            currentuser = cuser
            ' Previous imports on this instance must not leak into this one, so the lookup hash
            ' and the staging tables are cleared before reloading.
            UIDHash.Clear()

            'Creating dataset to use data from database.
            Dataset15GH.Tables.Clear()

            ' The five staging tables are added and renamed by position 0 to 4. Other code reaches
            ' them by name, and the other overload builds them the same way, so the two must stay
            ' in step.
            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeMaster15GH where DeducteeID=''", True, False))
            Dataset15GH.Tables(0).TableName = "DeducteeMaster15GH"

            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from TableForm15GH where Orgid=''", True, False))
            Dataset15GH.Tables(1).TableName = "TableForm15GH"

            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from IncomeDetailsForm15GH where Orgid=''", True, False))
            Dataset15GH.Tables(2).TableName = "IncomeDetailsForm15GH"


            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from TableForm15GHRevised where Orgid=''", True, False))
            Dataset15GH.Tables(3).TableName = "TableForm15GHRevised"

            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from IncomeDetailsForm15GHRevised where Orgid=''", True, False))
            Dataset15GH.Tables(4).TableName = "IncomeDetailsForm15GHRevised"

            clsloggerDAL.Clslogger.LogInfo("Frm import 15GH Dataset created --------> " & Now())

            If Dataset15GH.Tables.Count > 0 Then

                For tdx As Integer = 0 To Dataset15GH.Tables.Count - 1
                    If Dataset15GH.Tables(tdx).TableName = "DeducteeMaster15GH" Then

                        ' These master columns are removed from the staged table, so the rows
                        ' written by SaveData carry only the remaining columns. A column the table
                        ' lacks is skipped by the Contains check.
                        Dim DeducteeMasterColumnName() As String = {"LastName", "MiddleName", "DateofJoining", "RetirementDate", "Gender", "FatherName", "Occupation", "DeducteeType", "PanUpdateFlag", "DNameFlag", "PanValidFlag", "PanCountUpdate", "FlagPanVerify", "TraceDBName", "DedAddress", "DedContact", "DedTIN", "RecordFlag"}

                        For dx As Integer = 0 To DeducteeMasterColumnName.Length - 1

                            If Dataset15GH.Tables("DeducteeMaster15GH").Columns.Contains(DeducteeMasterColumnName(dx).ToString()) Then

                                Dataset15GH.Tables("DeducteeMaster15GH").Columns.Remove(DeducteeMasterColumnName(dx).ToString())
                            End If
                        Next

                        Dataset15GH.Tables("DeducteeMaster15GH").AcceptChanges()
                        ' Only the master table needs trimming, so the scan stops once it is done.
                        Exit For

                    End If
                Next

            End If



            ' The organisation id comes from the TAN read from the file, with apostrophes doubled
            ' so the value stays one SQL literal.
            Orgid = ClsDLDataManager.GetScalarValue("Select Orgid from OrgTDSDetail where TAN='" & tan.ToString().Replace("'", "''") & "'")

            Dim strDD As String() = New String(0) {"Select * from DeducteeMaster15GH where orgid='" & Replace(Orgid, "'", "''") & "'"}
            ddmaster15GH = ClsDLDataManager.getDataSet(strDD)

            ' Val turns a non-numeric scalar into 0, so SaveData numbers from 1 when the
            ' organisation has no saved payees.
            maxNumDD = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("select Max(autonumber) from DeducteeMaster15GH where Orgid='" & Orgid.ToString().Replace("'", "''") & "'")))

            If ds15GH.Tables("BasicMasterDetails").Rows.Count > 0 Then
                pbr.Maximum = ds15GH.Tables("BasicMasterDetails").Rows.Count
                Dim remc As Integer = 0
                ' Rows are staged only when the TAN resolves to an organisation. Otherwise the
                ' returned dataset holds the five empty staging tables.
                If Orgid <> "" Then

                    ' New payees get codes that continue after the saved ones: a highest saved
                    ' code of 41 gives 42 to the first new payee in this file.
                    DeducteeCode = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("select Max(deducteeCode) from DeducteeMaster15GH where Orgid='" & Orgid.ToString().Replace("'", "''") & "'"))) + 1
                    IsOrgExist = True
                    Orgname = Convert.ToString(ClsDLDataManager.GetScalarValue("Select OrgName from OrganizationMaster where Orgid='" & Orgid.ToString().Replace("'", "''") & "'"))

                    For i As Integer = 0 To ds15GH.Tables("BasicMasterDetails").Rows.Count - 1
                        Dim drow As DataRow
                        drow = ds15GH.Tables("BasicMasterDetails").Rows(i)

                        drBasicDetData = GetBasicDetailsData(drow, Orgid, imp15ghformtype)

                        If drBasicDetData = True Then
                            Dim IncomeDetRow() As DataRow
                            ' Income lines are matched by an unquoted, numeric comparison of
                            ' IncomeDtls_Id with the basic row's Part1_Id. They are skipped
                            ' entirely when the basic row failed to stage.
                            IncomeDetRow = ds15GH.Tables(1).Select("IncomeDtls_Id=" & drow("Part1_Id") & " ")

                            For j As Integer = 0 To IncomeDetRow.Length - 1
                                ' Each result overwrites the flag; a failed income line does not
                                ' stop the remaining lines.
                                drBasicDetData = GetIncomeDetailsData(IncomeDetRow(j), Orgid, imp15ghformtype)
                            Next

                        End If
                        remc += 1
                        pbr.Value = remc
                    Next

                End If
            End If

            clsloggerDAL.Clslogger.LogInfo("Frm import  15GH Step3 before challan serial working completed --------> " & Now())
            ' Returns the field itself, not a copy, so SaveData later works on the very tables the
            ' caller received.
            Get15GHinDataset = Dataset15GH
            clsloggerDAL.Clslogger.LogInfo("Frm import  15GH dataset filled --------> " & Now())
        Catch ex As Exception

            ' On any failure the user settings are saved, the error is logged and Nothing is
            ' returned.
            My.Settings.Save()
            clsloggerDAL.getErrorMsg(ex)
            Get15GHinDataset = Nothing
        Finally
            ds15GH = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Same staging as the file overload, but reads basic and income rows from dsImp. It takes the
    ''' TAN and form type from fields, so a file import must already have set tan, imp15ghformtype
    ''' and the file type on this instance. It returns Nothing when dsImp is Nothing or a step
    ''' throws.
    ''' </summary>
    Public Function Get15GHinDataset(ByVal dsImp As DataSet, ByVal cuser As String, ByRef pbr As System.Windows.Forms.ProgressBar) As DataSet

        Dim drBasicDetData As Boolean = False

        Dim success As Boolean = True



        Try
            pbr.Minimum = 0
            clsloggerDAL.Clslogger.LogInfo("Frm FVU import  Start --------> " & Now())


            'Global Var
            DeducteeCode = 0
            DeducteeCode = DeducteeCode + 1

            DeducteeAutonumber = 0
            DeducteeAutonumber = DeducteeAutonumber + 1


            currentuser = cuser
            UIDHash.Clear()

            'Creating dataset to use data from database.
            Dataset15GH.Tables.Clear()

            ' Same five staging tables in the same index order as the file overload; code reaches
            ' them by both index and name.
            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeMaster15GH where DeducteeID=''", True, False))
            Dataset15GH.Tables(0).TableName = "DeducteeMaster15GH"

            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from TableForm15GH where Orgid=''", True, False))
            Dataset15GH.Tables(1).TableName = "TableForm15GH"

            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from IncomeDetailsForm15GH where Orgid=''", True, False))
            Dataset15GH.Tables(2).TableName = "IncomeDetailsForm15GH"

            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from TableForm15GHRevised where Orgid=''", True, False))
            Dataset15GH.Tables(3).TableName = "TableForm15GHRevised"

            Dataset15GH.Tables.Add(ClsDLDataManager.getTable("Select * from IncomeDetailsForm15GHRevised where Orgid=''", True, False))
            Dataset15GH.Tables(4).TableName = "IncomeDetailsForm15GHRevised"

            clsloggerDAL.Clslogger.LogInfo("Frm import 15GH Dataset created --------> " & Now())

            If Dataset15GH.Tables.Count > 0 Then

                For tdx As Integer = 0 To Dataset15GH.Tables.Count - 1
                    If Dataset15GH.Tables(tdx).TableName = "DeducteeMaster15GH" Then

                        ' Same column trimming as the file overload, so both paths stage master
                        ' rows with the same layout.
                        Dim DeducteeMasterColumnName() As String = {"LastName", "MiddleName", "DateofJoining", "RetirementDate", "Gender", "FatherName", "Occupation", "DeducteeType", "PanUpdateFlag", "DNameFlag", "PanValidFlag", "PanCountUpdate", "FlagPanVerify", "TraceDBName", "DedAddress", "DedContact", "DedTIN", "RecordFlag"}

                        For dx As Integer = 0 To DeducteeMasterColumnName.Length - 1
                            If Dataset15GH.Tables("DeducteeMaster15GH").Columns.Contains(DeducteeMasterColumnName(dx).ToString()) Then
                                Dataset15GH.Tables("DeducteeMaster15GH").Columns.Remove(DeducteeMasterColumnName(dx).ToString())
                            End If
                        Next

                        Dataset15GH.Tables("DeducteeMaster15GH").AcceptChanges()
                        Exit For

                    End If
                Next

            End If

            If Not dsImp Is Nothing Then

                ' Uses the tan field left by the earlier file import, not any value inside dsImp.
                Orgid = ClsDLDataManager.GetScalarValue("Select Orgid from OrgTDSDetail where TAN='" & tan.ToString().Replace("'", "''") & "'")

                Dim strDD As String() = New String(0) {"Select * from DeducteeMaster15GH where orgid='" & Replace(Orgid, "'", "''") & "'"}
                ddmaster15GH = ClsDLDataManager.getDataSet(strDD)

                maxNumDD = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("select Max(autonumber) from DeducteeMaster15GH where Orgid='" & Orgid.ToString().Replace("'", "''") & "'")))

                ' dsImp must contain a table named BasicMasterDetails; its income lines are read
                ' from index 1.
                If dsImp.Tables("BasicMasterDetails").Rows.Count > 0 Then
                    pbr.Maximum = dsImp.Tables("BasicMasterDetails").Rows.Count
                    Dim remc As Integer = 0
                    If Orgid <> "" Then
                        DeducteeCode = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("select Max(deducteeCode) from DeducteeMaster15GH where Orgid='" & Orgid.Replace("'", "''") & "'"))) + 1
                        IsOrgExist = True
                        Orgname = Convert.ToString(ClsDLDataManager.GetScalarValue("Select OrgName from OrganizationMaster where Orgid='" & Orgid.ToString().Replace("'", "''") & "'"))

                        For i As Integer = 0 To dsImp.Tables("BasicMasterDetails").Rows.Count - 1
                            Dim drow As DataRow
                            drow = dsImp.Tables("BasicMasterDetails").Rows(i)


                            drBasicDetData = GetBasicDetailsData(drow, Orgid, imp15ghformtype)

                            If drBasicDetData = True Then
                                Dim IncomeDetRow() As DataRow
                                ' Here the basic row's join key is read by column position 27, not
                                ' by the name Part1_Id as in the file overload. It therefore
                                ' depends on the column order of the dataset passed in.
                                IncomeDetRow = dsImp.Tables(1).Select("IncomeDtls_Id=" & drow(27) & " ")

                                For j As Integer = 0 To IncomeDetRow.Length - 1
                                    drBasicDetData = GetIncomeDetailsData(IncomeDetRow(j), Orgid, imp15ghformtype)
                                Next

                            End If
                            remc += 1
                            pbr.Value = remc
                        Next
                    End If
                End If
            Else
                ' Leaves without assigning a result, so the function returns Nothing.
                Exit Function
            End If

            clsloggerDAL.Clslogger.LogInfo("Frm import  15GH Step3 before challan serial working completed --------> " & Now())
            Get15GHinDataset = Dataset15GH
            clsloggerDAL.Clslogger.LogInfo("Frm import  15GH dataset filled --------> " & Now())
        Catch ex As Exception

            My.Settings.Save()
            clsloggerDAL.getErrorMsg(ex)
            Get15GHinDataset = Nothing
        Finally
            dsImp = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Appends one regular and one revised declaration row for a basic row, and stages or refreshes
    ''' its payee master row. It returns False on any exception; rows it appended are removed
    ''' again.
    ''' </summary>
    Function GetBasicDetailsData(ByVal drow As DataRow, ByVal Orgid As String, ByVal sForm15GHtype As String) As Boolean
        ' The -1 start makes TrimRows do nothing if the exception comes before the row counts are
        ' recorded.
        Dim iRegCount As Integer = -1
        Dim iRevCount As Integer = -1
        Dim iMstCount As Integer = -1
        Try
            clsloggerDAL.Clslogger.LogInfo("Frm import 15GH XML/Zip File Master Data and Basic Detail Start 1 --------> " & Now.Millisecond)
            GetBasicDetailsData = False
            iRegCount = Dataset15GH.Tables("TableForm15GH").Rows.Count
            iRevCount = Dataset15GH.Tables("TableForm15GHRevised").Rows.Count
            iMstCount = Dataset15GH.Tables("DeducteeMaster15GH").Rows.Count
            Dim Rowcount As Integer
            Dim Rowcount2 As Integer
            Dim scrollDedCode As Long
            Dim olddedid As String = ""
            Dim dedid As String = ""

            ' The regular and revised rows are appended blank at once and then filled. If anything
            ' throws, the catch block trims the tables back to the counts taken above.
            Dataset15GH.Tables("TableForm15GH").Rows.Add()
            olddedid = Convert.ToString(UIDHash.Item(drow(22).ToString()))

            Rowcount = Dataset15GH.Tables("TableForm15GH").Rows.Count - 1
            Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("OrgID") = Orgid
            ' The payee id starts empty and the code at 0 until a lookup below fills them in.
            Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeID") = dedid
            Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeCode") = scrollDedCode


            Dataset15GH.Tables("TableForm15GHRevised").Rows.Add()
            Rowcount2 = Dataset15GH.Tables("TableForm15GHRevised").Rows.Count - 1
            Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("OrgID") = Orgid
            Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeID") = dedid
            Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeCode") = scrollDedCode

            ' With no saved payees for the organisation, the saved-master lookup is skipped and
            ' only staged rows are searched.
            If ddmaster15GH.Tables(0).Rows.Count = 0 Then
                GoTo FillPart1
            End If
            Dim dtr As DataRow()
            ' Saved payees are matched on PAN, read by column position 1 of the basic row,
            ' together with the form type. The first match gives the id and code.
            dtr = ddmaster15GH.Tables(0).Select("PAN='" & drow(1).ToString() & "' and FormType='" & sForm15GHtype.ToString() & "'")
            If dtr.Length > 0 Then
                dedid = dtr(0)("DeducteeID")
                scrollDedCode = CLng(dtr(0)("DeducteeCode"))
                Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeID") = dedid
                Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeCode") = scrollDedCode

                Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeID") = dedid
                Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeCode") = scrollDedCode


            Else
                dedid = ""
                scrollDedCode = 0
            End If
            dtr = Nothing

FillPart1:
            ' No saved payee matched. A payee staged earlier in this import with the same PAN and
            ' form type is reused, so a PAN repeated in the file gives one master row.
            If dedid = "" Then
                Dim dtrr As DataRow()
                dtrr = Nothing
                dtrr = Dataset15GH.Tables("DeducteeMaster15GH").Select("PAN='" & ReturnDataRowValue(drow, "AssesseePAN") & "' and FormType='" & sForm15GHtype.ToString() & "' ")
                If dtrr.Length > 0 Then
                    dedid = dtrr(0)("DeducteeID")
                    scrollDedCode = CLng(dtrr(0)("DeducteeCode"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeID") = dedid
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeCode") = scrollDedCode

                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeID") = dedid
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeCode") = scrollDedCode
                    ' Refreshes the matched staged master row in place with this row's details,
                    ' keeping its code and AutoNumber.
                    FillDeducteMaster(drow, Orgid, sForm15GHtype, dedid, scrollDedCode, Dataset15GH.Tables("DeducteeMaster15GH").Rows.IndexOf(dtrr(0)), CLng(dtrr(0)("AutoNumber")))
                Else
                    Dataset15GH.Tables("DeducteeMaster15GH").Rows.Add()
                    ' A payee neither saved nor staged gets a fresh GUID as its id and the next
                    ' code. If the counter stands at 42, this payee gets 42 and the counter moves
                    ' to 43; AutoNumber moves the same way.
                    dedid = System.Guid.NewGuid.ToString()
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeID") = dedid
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeCode") = DeducteeCode
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeID") = dedid
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeCode") = DeducteeCode

                    Dim TForm15GHIdx As Integer = Dataset15GH.Tables("DeducteeMaster15GH").Rows.Count - 1

                    FillDeducteMaster(drow, Orgid, sForm15GHtype, dedid, DeducteeCode, TForm15GHIdx, DeducteeAutonumber)
                    DeducteeCode += 1
                    DeducteeAutonumber += 1

                End If
            Else
                ' A saved payee matched. Its staged copy is looked up by id so the master row is
                ' staged only once per import.
                Dim dtrr As DataRow()
                dtrr = Nothing
                dtrr = Dataset15GH.Tables("DeducteeMaster15GH").Select("Deducteeid='" & dedid & "'")
                If dtrr.Length > 0 Then
                    dedid = dtrr(0)("DeducteeID")
                    scrollDedCode = CLng(dtrr(0)("DeducteeCode"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeID") = dedid
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeCode") = scrollDedCode
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeID") = dedid
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeCode") = scrollDedCode
                    FillDeducteMaster(drow, Orgid, sForm15GHtype, dedid, scrollDedCode, Dataset15GH.Tables("DeducteeMaster15GH").Rows.IndexOf(dtrr(0)), CLng(dtrr(0)("AutoNumber")))
                Else
                    ' First time this saved payee appears in the import. A master row is staged
                    ' with its saved id and code; SaveData later finds the id in dtDeductID and
                    ' updates the row instead of inserting it. Only the AutoNumber counter
                    ' advances.
                    Dataset15GH.Tables("DeducteeMaster15GH").Rows.Add()
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeID") = dedid
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeducteeCode") = scrollDedCode
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeID") = dedid
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeducteeCode") = scrollDedCode
                    Dim TForm15GHIdx As Integer = Dataset15GH.Tables("DeducteeMaster15GH").Rows.Count - 1
                    FillDeducteMaster(drow, Orgid, sForm15GHtype, dedid, scrollDedCode, TForm15GHIdx, DeducteeAutonumber)
                    DeducteeAutonumber += 1
                End If
            End If

            ' Only "15G" and "15H" fill the declaration fields. Any other form type leaves both
            ' rows with just the organisation and payee values.
            Select Case sForm15GHtype

                Case "15G"
                    Dim latastassessyear As String = ""

                    ' WhetherIncomeTax is 0 when TaxAssessedFlag is "Y" and 1 for anything else,
                    ' including an empty flag.
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("WhetherIncomeTax") = IIf(drow("TaxAssessedFlag").ToString() = "Y", 0, 1)
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("FinYear") = FileFinYear
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("EstIncome") = Val(drow("EstimatedInc"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("EstTotalIncome") = Val(drow("EstimatedTotalIncPrvYr"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("TotalForm15G") = Val(drow("TotalNoOFForm15G"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("AggregateAmt15G") = Val(drow("AggregateAmtForm15G"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("UIDNumber") = drow("UniqueIDNumber").ToString()
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeclarationDate") = drow("DeclarationDate")
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("AmtIncomePaid") = Val(drow("AmtOfIncPaid"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("IncomePaidDate") = drow("DateIncPaid")
                    If Imp15ghFileType = "Revised" Then
                        Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("Quarter") = drow("Quarter").ToString()
                        ' The record type is kept only for revised files; regular files store an
                        ' empty string.
                        Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("RecordType") = drow("RecordType").ToString().Trim()
                    Else
                        Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("Quarter") = drow("Quarter").ToString()
                        Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("RecordType") = ""
                    End If

                    If drow("TaxAssessedFlag").ToString() = "Y" Then
                        If drow("LatestAsstYr").ToString().Length > 0 Then
                            ' Builds an assessment-year range from the latest year: "2018" takes
                            ' "18", adds 1 and gives "2018-19". It stays empty unless the flag is
                            ' "Y" and a year is given.
                            latastassessyear = drow("LatestAsstYr").ToString() & "-" & (Convert.ToInt32(Val(drow("LatestAsstYr").ToString().Substring(2, 2))) + 1)
                        End If

                    End If

                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("CorrectionType") = Imp15ghFileType.ToString()
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("Ifyeslatestassessmentyear") = latastassessyear
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("FormType") = sForm15GHtype.ToString()


                    ''start Revised Regualr
                    Dim latastassessyear2 As String = ""
                    ' In this revised row the flag is read by column position 16, not by name, so
                    ' the value follows the column order of the basic table.
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("WhetherIncomeTax") = IIf(drow(16).ToString() = "Y", 0, 1)
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("FinYear") = FileFinYear
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("EstIncome") = Val(drow("EstimatedInc"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("EstTotalIncome") = Val(drow("EstimatedTotalIncPrvYr"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("TotalForm15G") = Val(drow("TotalNoOfForm15g"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("AggregateAmt15G") = Val(drow("AggregateAmtForm15g"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("UIDNumber") = drow("UniqueIdNumber").ToString()
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeclarationDate") = drow("DeclarationDate")
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("AmtIncomePaid") = Val(drow("AmtOfIncPaid"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("IncomePaidDate") = drow("DateIncPaid")
                    If Imp15ghFileType = "Revised" Then
                        Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("Quarter") = drow("Quarter").ToString()
                        Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("RecordType") = drow("RecordType").ToString().Trim()
                    Else
                        Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("Quarter") = drow("Quarter").ToString()
                        Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("RecordType") = ""
                    End If


                    If drow("TaxAssessedFlag").ToString() = "Y" Then
                        If drow("LatestAsstYr").ToString().Length > 0 Then
                            latastassessyear2 = drow("LatestAsstYr").ToString() & "-" & (Convert.ToInt32(Val(drow("LatestAsstYr").ToString().Substring(2, 2))) + 1)
                        End If
                    End If

                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("CorrectionType") = Imp15ghFileType.ToString()
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("Ifyeslatestassessmentyear") = latastassessyear2
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("FormType") = sForm15GHtype.ToString()
                    '' end Revised Regualr

                Case "15H"
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("WhetherIncomeTax") = IIf(drow("TaxAssessedFlag").ToString() = "Y", 0, 1)
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("FinYear") = FileFinYear
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("EstIncome") = Val(drow("EstimatedInc"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("EstTotalIncome") = Val(drow("EstimatedTotalIncPrvYr"))
                    ' 15H counts and amounts are stored in the same TotalForm15G and
                    ' AggregateAmt15G columns that 15G uses.
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("TotalForm15G") = Val(drow("TotalNoOfForm15H"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("AggregateAmt15G") = Val(drow("AggregateAmtForm15H"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("UIDNumber") = drow("UniqueIdNumber").ToString()
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("DeclarationDate") = drow("DeclarationDate")
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("AmtIncomePaid") = Val(drow("AmtOfIncPaid"))
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("IncomePaidDate") = drow("DateIncPaid")
                    If Imp15ghFileType = "Revised" Then
                        Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("Quarter") = drow("Quarter").ToString()
                        ' In the 15H branch the record type is copied without trimming, unlike the
                        ' 15G branch.
                        Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("RecordType") = drow("RecordType").ToString()
                    Else
                        Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("Quarter") = drow("Quarter").ToString()
                        Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("RecordType") = ""
                    End If
                    Dim latastassessyear As String = ""
                    If drow("TaxAssessedFlag").ToString() = "Y" Then
                        If drow("LatestAsstYr").ToString().Length > 0 Then
                            latastassessyear = drow("LatestAsstYr").ToString() & "-" & (Convert.ToInt32(Val(drow("LatestAsstYr").ToString().Substring(2, 2))) + 1)
                        End If
                    End If

                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("CorrectionType") = Imp15ghFileType.ToString()
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("Ifyeslatestassessmentyear") = latastassessyear
                    Dataset15GH.Tables("TableForm15GH").Rows(Rowcount)("FormType") = sForm15GHtype.ToString()

                    ''Revised
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("WhetherIncomeTax") = IIf(drow("TaxAssessedFlag").ToString() = "Y", 0, 1)
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("FinYear") = FileFinYear
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("EstIncome") = Val(drow("EstimatedInc"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("EstTotalIncome") = Val(drow("EstimatedTotalIncPrvYr"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("TotalForm15G") = Val(drow("TotalNoOfForm15H"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("AggregateAmt15G") = Val(drow("AggregateAmtForm15H"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("UIDNumber") = drow("UniqueIdNumber").ToString()
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("DeclarationDate") = drow("DeclarationDate")
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("AmtIncomePaid") = Val(drow("AmtOfIncPaid"))
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("IncomePaidDate") = drow("DateIncPaid")
                    If Imp15ghFileType = "Revised" Then
                        Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("Quarter") = drow("Quarter").ToString()
                        Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("RecordType") = drow("RecordType").ToString()
                    Else
                        Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("Quarter") = drow("Quarter").ToString()
                        Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("RecordType") = ""
                    End If
                    Dim latastassessyear2 As String = ""
                    If drow("TaxAssessedFlag").ToString() = "Y" Then
                        If drow("LatestAsstYr").ToString().Length > 0 Then
                            latastassessyear2 = drow("LatestAsstYr").ToString() & "-" & (Convert.ToInt32(Val(drow("LatestAsstYr").ToString().Substring(2, 2))) + 1)
                        End If
                    End If

                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("CorrectionType") = Imp15ghFileType.ToString()
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("Ifyeslatestassessmentyear") = latastassessyear2
                    Dataset15GH.Tables("TableForm15GHRevised").Rows(Rowcount2)("FormType") = sForm15GHtype.ToString()
            End Select

            ' Success is reported only when every assignment above has run.
            GetBasicDetailsData = True
            clsloggerDAL.Clslogger.LogInfo("Frm import 15GH XML/Zip File Master Data and Basic Detail end  --------> " & Now.Millisecond)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ' Removes the rows this call appended to the three tables. A staged master row
            ' refreshed in place by FillDeducteMaster keeps its new values.
            TrimRows("TableForm15GH", iRegCount)
            TrimRows("TableForm15GHRevised", iRevCount)
            TrimRows("DeducteeMaster15GH", iMstCount)
        End Try
    End Function

    ''' <summary>
    ''' Stages one income line as a regular and a revised income row, copying its values and
    ''' resolving the payee id. It looks first in the saved payees by PAN and form type, then in the
    ''' staged master rows. If both lookups miss, DeducteeID stays unset. On an exception it logs
    ''' and returns False, but the rows it already appended stay in place.
    ''' </summary>
    Function GetIncomeDetailsData(ByVal drow As DataRow, ByVal Orgid As String, ByVal sForm15GHtype As String) As Boolean
        Try
            clsloggerDAL.Clslogger.LogInfo("Frm import 15GH XML/Zip File Income Detail Start 1 --------> " & Now.Millisecond)

            GetIncomeDetailsData = False
            Dim dedid As String = ""

            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows.Add()
            Dim scrollDedCode As Long
            Dim Rowcount As Integer = Dataset15GH.Tables("IncomeDetailsForm15GH").Rows.Count - 1
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("Orgid") = Orgid
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("Finyear") = FileFinYear

            ' DeducteeCode here is the income line's first column, renamed in the file overload,
            ' not the code resolved for the payee. ReturnDataRowValue gives an empty string for
            ' any column the line lacks.
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("DeducteeCode") = ReturnDataRowValue(drow, "DeducteeCode")
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("IDNumberOrAccountNo") = ReturnDataRowValue(drow, "IdenficationNum")
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("NatureOfIncome") = ReturnDataRowValue(drow, "NatureOfInc")
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("SectionUnderTaxDeduductible") = ReturnDataRowValue(drow, "DeductSection")
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("AmtIncomePaid") = ReturnDataRowValue(drow, "AmtOfInc")
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("Quarter") = ReturnDataRowValue(drow, "Quarter")
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("FormType") = sForm15GHtype.ToString()

            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("RecordType") = ReturnDataRowValue(drow, "RecordType")
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("CorrectionType") = Imp15ghFileType.ToString()

            ' The revised income row below gets the same values as the regular row above.
            Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("UIDNumber") = ReturnDataRowValue(drow, "UniqueIdNumber")

            ''revwised
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows.Add()
            Dim Rowcount2 As Integer = Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows.Count - 1
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("Orgid") = Orgid
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("Finyear") = FileFinYear
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("DeducteeCode") = ReturnDataRowValue(drow, "DeducteeCode")
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("IDNumberOrAccountNo") = ReturnDataRowValue(drow, "IdenficationNum")
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("NatureOfIncome") = ReturnDataRowValue(drow, "NatureOfInc")
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("SectionUnderTaxDeduductible") = ReturnDataRowValue(drow, "DeductSection")
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("AmtIncomePaid") = ReturnDataRowValue(drow, "AmtOfInc")
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("Quarter") = ReturnDataRowValue(drow, "Quarter")
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("FormType") = sForm15GHtype.ToString()

            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("RecordType") = ReturnDataRowValue(drow, "RecordType")
            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("CorrectionType") = Imp15ghFileType.ToString()

            Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("UIDNumber") = ReturnDataRowValue(drow, "UniqueIdNumber")

            Dim dtr As DataRow() = Nothing

            If ddmaster15GH.Tables(0).Rows.Count = 0 Then
                GoTo PartDT
            End If

            ' Matches on AssesseePan, which the file overload copies from the joined basic row. A
            ' line with no joined basic row has an empty PAN here.
            dtr = ddmaster15GH.Tables(0).Select("PAN='" & ReturnDataRowValue(drow, "AssesseePan") & "' and FormType='" & sForm15GHtype.ToString() & "'")
            If dtr.Length > 0 Then
                dedid = dtr(0)("DeducteeID")
                scrollDedCode = CLng(dtr(0)("DeducteeCode"))
                Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("DeducteeID") = dedid
                Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("DeducteeID") = dedid
            Else
                dedid = ""
                scrollDedCode = 0
            End If
            dtr = Nothing

PartDT:
            ' Falls back to staged master rows. GetBasicDetailsData has already staged the payee
            ' for this line's basic row, so the PAN usually matches there.
            If dedid = "" Then

                Dim dtrr As DataRow() = Nothing
                dtrr = Dataset15GH.Tables("DeducteeMaster15GH").Select("PAN='" & ReturnDataRowValue(drow, "AssesseePan") & "' and FormType='" & sForm15GHtype.ToString() & "' ")
                If dtrr.Length > 0 Then
                    Dataset15GH.Tables("IncomeDetailsForm15GH").Rows(Rowcount)("DeducteeID") = dtrr(0)("DeducteeID")
                    Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows(Rowcount2)("DeducteeID") = dtrr(0)("DeducteeID")
                End If


            End If
            GetIncomeDetailsData = True
            clsloggerDAL.Clslogger.LogInfo("Frm import 15GH XML/Zip File Income Detail end  --------> " & Now.Millisecond)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the column as text, or an empty string when the column is missing or reading it
    ''' throws. A DBNull value also gives an empty string through ToString.
    ''' </summary>
    Function ReturnDataRowValue(ByVal drow As DataRow, ByVal ColumnName As String) As String
        Try
            ReturnDataRowValue = drow(ColumnName).ToString()
        Catch ex As Exception
            ReturnDataRowValue = ""
        End Try

    End Function

    ''' <summary>
    ''' Removes rows from the end until keepCount remain: with keepCount 5 and 7 rows, the rows at
    ''' indices 6 and 5 go. A negative count means nothing was recorded, so nothing is removed.
    ''' </summary>
    Private Sub TrimRows(ByVal tblName As String, ByVal keepCount As Integer)
        If keepCount < 0 Then Exit Sub
        While Dataset15GH.Tables(tblName).Rows.Count > keepCount
            Dataset15GH.Tables(tblName).Rows.RemoveAt(Dataset15GH.Tables(tblName).Rows.Count - 1)
        End While
    End Sub


    ''' <summary>
    ''' Writes the payee details from a basic row into the staged master row at TForm15GHIdx, used
    ''' both for new rows and for refreshing staged ones. The DeducteeAutonumber parameter hides the
    ''' field of the same name, so the caller decides which number is stored.
    ''' </summary>
    Private Sub FillDeducteMaster(ByVal drow As DataRow, ByVal Orgid As String, ByVal sForm15GHtype As String, ByVal dedid As String, ByVal sDeducteeCode As Long, ByVal TForm15GHIdx As Integer, ByVal DeducteeAutonumber As Long)


        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Orgid") = Orgid
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("DeducteeID") = dedid
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("DeducteeCode") = sDeducteeCode
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("AutoNumber") = DeducteeAutonumber
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("FirstName") = ReturnDataRowValue(drow, "AssesseeName")
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("PAN") = ReturnDataRowValue(drow, "AssesseePAN")

        Select Case sForm15GHtype


            Case "15G"
                Dim recstate As Integer = -1
                ' Column position 3 of the basic row gives the residential status: "RES" is 0,
                ' "NRI" is 1, "NOR" is 2, and anything else is -1.
                Select Case drow(3).ToString()
                    Case "RES"
                        recstate = 0
                    Case "NRI"
                        recstate = 1
                    Case "NOR"
                        recstate = 2
                    Case Else
                        recstate = -1

                End Select
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("RecptType") = ReturnDataRowValue(drow, "Status")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("RecState") = recstate
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("FlatNo") = ReturnDataRowValue(drow, "FlatDoorNo")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Premises") = ReturnDataRowValue(drow, "PremisesName")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Road") = ReturnDataRowValue(drow, "RoadOrStreet")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Area") = ReturnDataRowValue(drow, "LocalityOrArea")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("city") = ReturnDataRowValue(drow, "CityOrTownOrDistrict")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("State") = ReturnDataRowValue(drow, "StateCode")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("PinCode") = ReturnDataRowValue(drow, "PinCode")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("EmailId") = ReturnDataRowValue(drow, "EmailAddress")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("STDCode") = ReturnDataRowValue(drow, "STDcode")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Telephone") = ReturnDataRowValue(drow, "PhoneNo")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("MobileNo") = ReturnDataRowValue(drow, "MobileNo")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("FormType") = sForm15GHtype.ToString()


            Case "15H"
                ' 15H rows store a date of birth and no status fields; 15G rows store status and
                ' no date of birth.
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("DateofBirth") = ReturnDataRowValue(drow, "AssesseeDOB")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("FlatNo") = ReturnDataRowValue(drow, "FlatDoorNo")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Premises") = ReturnDataRowValue(drow, "PremisesName")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Road") = ReturnDataRowValue(drow, "RoadOrStreet")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Area") = ReturnDataRowValue(drow, "LocalityOrArea")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("city") = ReturnDataRowValue(drow, "CityOrTownOrDistrict")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("State") = ReturnDataRowValue(drow, "StateCode")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("PinCode") = ReturnDataRowValue(drow, "PinCode")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("EmailId") = ReturnDataRowValue(drow, "EmailAddress")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("STDCode") = ReturnDataRowValue(drow, "STDcode")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Telephone") = ReturnDataRowValue(drow, "PhoneNo")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("MobileNo") = ReturnDataRowValue(drow, "MobileNo")
                Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("FormType") = sForm15GHtype.ToString()
        End Select


        ' The created and updated fields are both set on every call, including when an existing
        ' staged row is refreshed.
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("Designation") = "Not available"
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("CreatedBy") = currentuser
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("CreatedOn") = Now()
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("LastUpdatedBy") = currentuser
        Dataset15GH.Tables("DeducteeMaster15GH").Rows(TForm15GHIdx)("LastUpdatedOn") = Now()

    End Sub
    ''' <summary>
    ''' Loads the saved payee ids, AutoNumbers and PANs for the current organisation into
    ''' dtDeductID. Exceptions are swallowed, leaving an empty table, so every staged payee is then
    ''' inserted. SaveData ignores the return value.
    ''' </summary>
    Private Function AutoIncrement() As Boolean
        Try
            dtDeductID = New DataTable
            dtDeductID = ClsDLDataManager.getTable("select DeducteeID,AutoNumber,PAN from DeducteeMaster15GH where Orgid='" & Replace(Orgid, "'", "''") & "'", True, False)
            clsloggerDAL.Clslogger.LogInfo("Auto increment part completed ----- " & Now())
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Writes the staged tables in one transaction: payees first, then declaration rows, then
    ''' income rows. It returns True only after a commit. Every save or update that fails raises an
    ''' exception, and the catch block rolls back the transaction.
    ''' </summary>
    Public Function SaveData(ByVal currentuser As String, ByRef pbr As System.Windows.Forms.ProgressBar) As Boolean

        SaveData = False

        Dim trans As OleDbTransaction = Nothing

        Dim count As Integer = 0
        Dim TotalRecords As Integer = 0

        Try

            Dim scroll As Integer
            AutoIncrement()


            ' A revised import saves the master and the two revised tables. A regular import saves
            ' all five, e.g. 3 payees, 3 declarations and 5 income lines give 3+3+5+3+5 = 19
            ' progress steps.
            If Imp15ghFileType = "Revised" Then
                TotalRecords = Dataset15GH.Tables("DeducteeMaster15GH").Rows.Count + Dataset15GH.Tables("TableForm15GHRevised").Rows.Count + Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows.Count
            Else
                TotalRecords = (Dataset15GH.Tables("DeducteeMaster15GH").Rows.Count + Dataset15GH.Tables("TableForm15GH").Rows.Count + Dataset15GH.Tables("IncomeDetailsForm15GH").Rows.Count + Dataset15GH.Tables("TableForm15GHRevised").Rows.Count + Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows.Count)
            End If

            pbr.Minimum = 0
            pbr.Maximum = TotalRecords

            'Starting transaction
            ClsDLDataManager.attachTransaction(trans)

            'Saving Deductee(Assessee) information
            For scroll = 0 To Dataset15GH.Tables("DeducteeMaster15GH").Rows.Count - 1

                Dim lastTwoCharacters As String = String.Empty
                Dim DtrDD As DataRow() = Nothing

                ' A staged payee whose id is already saved is updated by that id, held in
                ' lastTwoCharacters. Any other payee is inserted with a new AutoNumber.
                If dtDeductID.Rows.Count > 0 Then
                    DtrDD = dtDeductID.Select("DeducteeId='" & Convert.ToString(Dataset15GH.Tables("DeducteeMaster15GH").Rows(scroll)("deducteeId")) & "'")
                    If DtrDD.Length > 0 Then
                        lastTwoCharacters = DtrDD(0)("DeducteeId").ToString()
                    End If
                End If

                If lastTwoCharacters.Length <= 0 Then
                    ' New AutoNumbers follow the saved maximum and use the row's position in the
                    ' master table. With maxNumDD 120, the row at position 0 gets 121 and the row
                    ' at position 2 gets 123.
                    Dataset15GH.Tables("DeducteeMaster15GH").Rows(scroll)("AutoNumber") = maxNumDD + (scroll + 1)
                    ' The reference is the first five PAN characters plus the number padded to
                    ' five digits: "ABCDE" and 121 give "ABCDE00121". Numbers of five or more
                    ' digits get no padding. A PAN shorter than five characters throws, which
                    ' rolls the save back.
                    Dim sFinal As String = Convert.ToString(Dataset15GH.Tables("DeducteeMaster15GH").Rows(scroll)("PAN")).Substring(0, 5)
                    Dim str As Integer = Len(Convert.ToString(maxNumDD + (scroll + 1)))
                    Dim sss As String = ""

                    If str = 1 Then
                        sss = "0000"
                    End If
                    If str = 2 Then
                        sss = "000"
                    End If

                    If str = 3 Then
                        sss = "00"
                    End If
                    If str = 4 Then
                        sss = "0"
                    End If
                    sFinal = sFinal & sss & (maxNumDD + (scroll + 1)).ToString()

                    ' An existing reference is kept only when it is longer than nine characters
                    ' after trimming; otherwise it is replaced by the one built above.
                    If Len(Convert.ToString(Dataset15GH.Tables("DeducteeMaster15GH").Rows(scroll)("PanRefNumber"))) > 0 Then
                        If Convert.ToString(Dataset15GH.Tables("DeducteeMaster15GH").Rows(scroll)("PanRefNumber")) = "" Or Len(Convert.ToString(Dataset15GH.Tables("DeducteeMaster15GH").Rows(scroll)("PanRefNumber")).Trim()) <= 9 Then
                            Dataset15GH.Tables("DeducteeMaster15GH").Rows(scroll)("PanRefNumber") = sFinal
                        End If
                    Else
                        Dataset15GH.Tables("DeducteeMaster15GH").Rows(scroll)("PanRefNumber") = sFinal
                    End If
                    ' A failed insert or update becomes an exception so the catch block rolls back
                    ' everything written in this call.
                    If Not ClsDLDataManager.SaveObject(Dataset15GH.Tables("DeducteeMaster15GH"), currentuser, scroll, trans, "") Then
                        Throw New Exception("error in Saving")
                    End If

                Else

                    If Not (ClsDLDataManager.UpdateObject(Dataset15GH.Tables("DeducteeMaster15GH"), currentuser, " DeducteeID= '" & lastTwoCharacters.ToString() & "'", "DeducteeID", trans, scroll, "")) Then
                        Throw New Exception("Error in Updting ")
                    End If

                End If

                count += 1
                pbr.Value = count
            Next


            ' Revised imports write only the revised tables; regular imports write the regular
            ' tables and then the revised ones.
            If Imp15ghFileType = "Revised" Then
                For fdx = 0 To Dataset15GH.Tables("TableForm15GHRevised").Rows.Count - 1
                    If Not ClsDLDataManager.SaveObject(Dataset15GH.Tables("TableForm15GHRevised"), currentuser, fdx, trans, "") Then
                        Throw New Exception("error in Saving")
                    End If
                    count += 1
                    pbr.Value = count
                Next
                For idx = 0 To Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows.Count - 1
                    If Not ClsDLDataManager.SaveObject(Dataset15GH.Tables("IncomeDetailsForm15GHRevised"), currentuser, idx, trans, "") Then
                        Throw New Exception("error in Saving")
                    End If
                    count += 1
                    pbr.Value = count
                Next

            Else
                For fdx = 0 To Dataset15GH.Tables("TableForm15GH").Rows.Count - 1
                    If Not ClsDLDataManager.SaveObject(Dataset15GH.Tables("TableForm15GH"), currentuser, fdx, trans, "") Then
                        Throw New Exception("error in Saving")
                    End If
                    count += 1
                    pbr.Value = count
                Next
                For idx = 0 To Dataset15GH.Tables("IncomeDetailsForm15GH").Rows.Count - 1
                    If Not ClsDLDataManager.SaveObject(Dataset15GH.Tables("IncomeDetailsForm15GH"), currentuser, idx, trans, "") Then
                        Throw New Exception("error in Saving")
                    End If
                    count += 1
                    pbr.Value = count
                Next

                For fdx = 0 To Dataset15GH.Tables("TableForm15GHRevised").Rows.Count - 1
                    If Not ClsDLDataManager.SaveObject(Dataset15GH.Tables("TableForm15GHRevised"), currentuser, fdx, trans, "") Then
                        Throw New Exception("error in Saving")
                    End If
                    count += 1
                    pbr.Value = count
                Next
                For idx = 0 To Dataset15GH.Tables("IncomeDetailsForm15GHRevised").Rows.Count - 1
                    If Not ClsDLDataManager.SaveObject(Dataset15GH.Tables("IncomeDetailsForm15GHRevised"), currentuser, idx, trans, "") Then
                        Throw New Exception("error in Saving")
                    End If
                    count += 1
                    pbr.Value = count
                Next
            End If



            ' The commit runs only after every row has saved.
            trans.Commit()

            SaveData = True

            ' After a commit the staging tables are emptied and the dataset disposed. The dataset
            ' returned by Get15GHinDataset is this same object, so callers see it empty.
            Dataset15GH.Clear()
            Dataset15GH.Dispose()

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            SaveData = False
            ' On failure the transaction, if one was attached, is rolled back and the staged rows
            ' stay in Dataset15GH.
            If trans IsNot Nothing Then trans.Rollback()
        End Try
    End Function



End Class
