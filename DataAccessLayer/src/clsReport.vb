' Builds SQL text for report screens and printed forms, then hands it to ClsDLDataManager, which
' runs it and returns tables, readers, scalar values or datasets. Every method builds its
' statement in the shared qs field by joining its arguments into the text, so each call overwrites
' what the previous call left there. Methods that take a financial year read the tables whose
' names end in 2013 when the year is 2013 or later, and the unsuffixed tables otherwise. Four
' temporary report tables share one cycle: create the table if it is absent (found by looking up
' its name in the schema list from GetDataBaseTable) and clear it, fill it, then drop it. Methods
' wrapped in Try log failures through clsloggerDAL and return Nothing, False, zero or an empty
' table.
Imports VB = Microsoft.VisualBasic


''' <summary>
''' Apart from the qs buffer, the methods share no state. They can be called in any order, except
''' that each temporary-table fill method needs its create method to have run first so that the
''' table exists and is empty.
''' </summary>
Public Class clsReport

    Dim command As OleDb.OleDbCommand
    ''' <summary>
    ''' Query text buffer that every method reassigns before it executes anything. After a call it
    ''' holds the last statement that call built, and two calls running at once on one instance
    ''' would overwrite each other's text.
    ''' </summary>
    Dim qs As String = ""

    ''' <summary>
    ''' Lists every organisation whose ArchiveOrg is 0, ordered by name. The left outer join keeps
    ''' organisations whose Orgtype has no Pickcode match; their type column is null.
    ''' </summary>
    Public Function getOrganisationName() As DataTable
        Dim dt As New DataTable
        qs = "Select a.OrgId as id,a.OrgName as name, b.text as [Organization Type] from OrganizationMaster a left outer join Pickcode b on a.Orgtype = b.itemvalue where a.ArchiveOrg = 0 order by a.orgname"
        dt = ClsDLDataManager.getTable(qs, True)
        Return dt

    End Function

    ''' <summary>
    ''' Same query as the parameterless overload, narrowed to one OrgID. An archived or unknown id
    ''' gives an empty table rather than an error.
    ''' </summary>
    Public Function getOrganisationNameWithID(ByVal orgid As String) As DataTable
        Dim dt As New DataTable
        qs = "Select a.OrgId as id,a.OrgName as name, b.text as [Organization Type] from OrganizationMaster a left outer join Pickcode b on a.Orgtype = b.itemvalue where a.ArchiveOrg = 0 and a.OrgID='" & orgid & "' order by a.orgname "
        dt = ClsDLDataManager.getTable(qs, True)
        Return dt

    End Function


    ''' <summary>
    ''' Reader variant of the single-organisation lookup, with the name column aliased [Organization
    ''' Name] instead of name. The caller owns the returned reader and must close it, because
    ''' nothing here does.
    ''' </summary>
    Public Function getOrganisationName(ByVal orgid As String) As OleDb.OleDbDataReader
        qs = "Select a.OrgId as id,a.OrgName as [Organization Name], b.text as [Organization Type] from OrganizationMaster a left outer join Pickcode b on a.Orgtype = b.itemvalue where a.ArchiveOrg = 0 and a.OrgID='" & orgid & "' order by a.orgname"
        Return ClsDLDataManager.getDataReader(qs)
    End Function


    ''' <summary>
    ''' Collects TAN, officer, address, state and contact fields for one organisation. Address
    ''' columns come from a second alias b of the same OrganizationMaster row, TDS details from
    ''' orgtdsdetail, the type text from pickcode d, and the state name and its syscode from
    ''' pickcode e. DISTINCT collapses duplicate rows that the joins may produce. Returns Nothing
    ''' when building or opening the reader throws.
    ''' </summary>
    Public Function getOrganisationInfo(ByVal orgid As String) As OleDb.OleDbDataReader
        Try
            qs = "select distinct c.Tan as [TAN],c.AssessingOfficer as AssessingOfficer,a.OrgName as OrganisationName,  "
            qs += " b.FlatNo,b.PostOffice,b.premises,b.Area,b.city,e.Text as State,b.Pincode, d.text as OrganisationType, "
            ' The Fax column is exposed under the alias Mobile, so readers of this result must ask
            ' for Mobile to get it.
            qs += " c.phno as Phone,c.stdcode as stdcode,a.EmailID as Email, c.Fax as Mobile, e.syscode as StateIndex "
            qs += " from ((((organizationmaster a left outer join organizationmaster b on a.orgid=b.orgid ) "
            qs += " left outer join orgtdsdetail c   on a.orgid=c.orgid) "
            qs += " left outer join pickcode d    on a.orgtype=d.itemvalue)  "
            qs += " left outer join pickcode e on b.state=e.syscode ) "
            qs += " where a.orgid ='" & orgid & "'"
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns challan id, number and organisation for one organisation and year, keeping rows
    ''' whose ChallanMonth lies in FromMonth..ToMonth inclusive and whose ChallanNo is not '0'. For
    ''' example, FromMonth 4 and ToMonth 6 keep months 4, 5 and 6. The two year branches apply the
    ''' same optional filters to different tables.
    ''' </summary>
    Public Function getChallanNoInfo(ByVal orgid As String, ByVal finyear As Integer, ByVal FromMonth As Integer, ByVal ToMonth As Integer, ByVal section As String, ByVal empID As String) As DataTable
        Try
            Select Case finyear
                Case Is >= 2013
                    qs = "select ChallanID,ChallanNo,Orgid from HeadEntryTaxDeposit2013 where orgid='" & orgid & "' and finyear= " & finyear & " and ChallanMonth >=" & FromMonth & " and ChallanMonth <= " & ToMonth & " and ChallanNo <>'0' "

                    ' The literal All, after trimming, turns the section filter off. Any other
                    ' value must equal SectionCode exactly.
                    If Trim(section) <> "All" Then
                        qs = qs & " and SectionCode='" & section & "'"
                    End If

                    If empID <> "00000000-0000-0000-0000-000000000000" Then
                        ' The subquery narrows the challans to those with at least one
                        ' DeducteeTransactions2013 row for empID.
                        qs = qs & " and challanid in( select challanid from DeducteeTransactions2013 where DeducteeId = '" & empID & "')"
                    End If
                Case Else
                    qs = "select ChallanID,ChallanNo,Orgid from HeadEntryTaxDeposit where orgid='" & orgid & "' and finyear= " & finyear & " and ChallanMonth >=" & FromMonth & " and ChallanMonth <= " & ToMonth & " and ChallanNo <>'0' "

                    If Trim(section) <> "All" Then
                        qs = qs & " and SectionCode='" & section & "'"
                    End If

                    If empID <> "00000000-0000-0000-0000-000000000000" Then
                        ' Same narrowing as the 2013 branch, but against the older
                        ' DeducteeTransactions table.
                        qs = qs & " and challanid in( select challanid from DeducteeTransactions where DeducteeId = '" & empID & "')"
                    End If

            End Select

            Return ClsDLDataManager.getTable(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fetches the full row of one challan. gfinyear defaults to 0, which selects the older tables.
    ''' For section 192, the 2013 branch adds the bank name from OrgBankDetails by BSR code and
    ''' organisation. Other sections join the challan to every deductee with a transaction on it,
    ''' and to that deductee's recptType text. A challan with several deductees can therefore come
    ''' back as several rows, and RecptStatus is '' where no text matches. The caller must close the
    ''' reader.
    ''' </summary>
    Public Function getChallanData(ByVal orgid As String, ByVal SelectedRowId As String, ByVal section As String, Optional gfinyear As Integer = 0) As OleDb.OleDbDataReader
        Try

            Select Case gfinyear
                Case Is >= 2013
                    If section = "192" Then
                        qs = "select a.* , C.BankName from headentrytaxdeposit2013 a "
                        qs += " left outer join OrgBankDetails C on C.BSRCode=a.BSRCode and C.orgid=a.orgid  "
                        qs = qs & " where  a.orgid='" & orgid & "' and a.challanid='" & SelectedRowId & "'"
                    Else
                        qs = "select a.*,isnull(b.text,'') as RecptStatus from headentrytaxdeposit2013 a left outer join deducteemaster c on c.DeducteeID in (select DeducteeId from DeducteeTransactions2013 where DeducteeTransactions2013.Challanid = a.challanid) left outer join pickcode b on b.syscode=c.recptType where  a.orgid='" & orgid & "' and a.challanid='" & SelectedRowId & "' "
                    End If
                Case Else
                    If section = "192" Then
                        ' In the older table, section 192 returns only the bare challan row, with
                        ' no joins.
                        qs = "select a.*  from headentrytaxdeposit a where  a.orgid='" & orgid & "' and challanid='" & SelectedRowId & "'"
                    Else
                        qs = "select a.*,isnull(b.text,'') as RecptStatus from headentrytaxdeposit a left outer join deducteemaster c on c.DeducteeID in (select DeducteeId from DeducteeTransactions where DeducteeTransactions.Challanid = a.challanid) left outer join pickcode b on b.syscode=c.recptType where  a.orgid='" & orgid & "' and a.challanid='" & SelectedRowId & "' "
                    End If
            End Select

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists one organisation's challans for a year and quarter. Quarter is placed into the CH_Qtr
    ''' comparison without quotes, so it must be numeric text. From 2013 on, rows are filtered by
    ''' form code instead of section, and bank names come from OrgBankDetails. Before 2013, the
    ''' section filters the rows and BankName is read from the challan row itself.
    ''' </summary>
    Public Function getChallanInfo(ByVal orgid As String, ByVal finyear As Integer, ByVal section As String, Optional ByVal Quarter As String = "", Optional ByVal sformcode As String = "") As DataTable
        Try

            Dim ch As String = ""

            Dim Monthstr As String = ""
            If Quarter = "1" Then
                Monthstr = "(1,2,3)"
            ElseIf Quarter = "2" Then
                Monthstr = "(4,5,6)"
            ElseIf Quarter = "3" Then
                Monthstr = "(7,8,9)"
            ElseIf Quarter = "4" Then
                Monthstr = "(10,11,12)"
            End If

            ch = Quarter

            Dim dtchallan As New DataTable

            Select Case finyear
                Case Is >= 2013
                    qs = "select b.challanid,b.DateDeposit as [Date Of Deposit],b.TotalAmount as [Total Amount Deposited],"
                    qs += " b.ChallanNo as [Challan No],C.BankName as [Bank Name] "
                    qs += " from headentrytaxdeposit2013 b left outer join OrgBankDetails C on C.BSRCode=b.BSRCode and C.orgid=b.orgid "
                    ' sformcode defaults to an empty string, which then matches only rows whose
                    ' formcode is empty.
                    qs = qs & " where b.CH_Qtr = " & ch & " and b.Orgid = '" & orgid & "' and b.finyear= " & finyear & " and b.formcode='" & sformcode & "' "
                Case Else
                    ' In the older table, section "192" is matched as either SectionCode 92A or
                    ' 92B rather than by its own text. Any other section is compared as given.
                    If section = "192" Then
                        qs = "select b.challanid,b.DateDeposit as [Date Of Deposit],b.TotalAmount as [Total Amount Deposited],b.ChallanNo as [Challan No],b.BankName as [Bank Name] from headentrytaxdeposit b where b.CH_Qtr = " & ch & " and b.Orgid = '" & orgid & "' and b.finyear= " & finyear & " and (b.SectionCode = '92A' OR b.SectionCode = '92B' )"
                    Else
                        qs = "select b.challanid,b.DateDeposit as [Date Of Deposit],b.TotalAmount as [Total Amount Deposited],b.ChallanNo as [Challan No],b.BankName as [Bank Name] from headentrytaxdeposit b where  b.CH_Qtr = " & ch & " and b.Orgid = '" & orgid & "' and b.finyear= " & finyear & " and b.SectionCode = '" & section & "'"
                    End If
            End Select

            dtchallan = ClsDLDataManager.getTable(qs, True)
            Return dtchallan
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same columns as the quarterly overload, but covers every challan of the organisation and
    ''' year, with no quarter, section or form filter.
    ''' </summary>
    Public Function getChallanInfo(ByVal orgid As String, ByVal finyear As Integer) As DataTable
        Try

            Dim dtchallan As New DataTable

            Select Case finyear
                Case Is >= 2013
                    qs = "select b.challanid,b.DateDeposit as [Date Of Deposit],b.TotalAmount as [Total Amount Deposited],"
                    qs += " b.ChallanNo as [Challan No],C.BankName as [Bank Name] "
                    qs += " from headentrytaxdeposit2013 b left outer join OrgBankDetails C on C.BSRCode=b.BSRCode and C.orgid=b.orgid "
                    qs = qs & " where b.Orgid = '" & orgid & "' and b.finyear= " & finyear & "  "
                Case Else
                    qs = "select b.challanid,b.DateDeposit as [Date Of Deposit],b.TotalAmount as [Total Amount Deposited],b.ChallanNo as [Challan No],b.BankName as [Bank Name] from headentrytaxdeposit b where b.Orgid = '" & orgid & "' and b.finyear= " & finyear & " "
            End Select

            dtchallan = ClsDLDataManager.getTable(qs, True)
            Return dtchallan
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    'Fill data grid for pan list into PanCardList form
    Public Function fillPanGrid() As DataTable
        Dim dtPanList As New DataTable
        ' Same organisation list as getOrganisationName, but the id column is labelled
        ' [Organization Code] and rows are ordered by OrgId instead of name.
        qs = "Select a.OrgId as [Organization Code],a.OrgName as [Organization Name], b.text as [Organization Type] from OrganizationMaster a left outer join Pickcode b on a.Orgtype = b.itemvalue where a.ArchiveOrg = 0 order by a.orgid"
        dtPanList = ClsDLDataManager.getTable(qs, True)
        Return dtPanList
    End Function

    ' get dataset for PAN letter
    Public Function letterToPayeePan(ByVal orgid As String, ByVal orgAuth As String, ByVal empid As String) As DataSet
        Dim command As New SqlClient.SqlCommand
        Dim dsdetail As New DataSet
        Dim queries(0) As String

        ' Joins the organisation to its deductees and authorised persons, and adds state names for
        ' both addresses through two pickcode aliases. empid goes inside IN (...) without added
        ' quotes, so it must already be a comma-separated list of quoted ids such as 'id1','id2'.
        ' Because the where clause tests columns of the outer-joined tables, only rows with a
        ' matching authorised person and deductee remain.
        qs = "SELECT DeducteeMaster.DeducteeCode, DeducteeMaster.LastName, DeducteeMaster.FirstName, DeducteeMaster.MiddleName, DeducteeMaster.FlatNo, DeducteeMaster.premises, DeducteeMaster.Road, DeducteeMaster.Area, DeducteeMaster.city, DeducteeMaster.PinCode, DeducteeMaster.PAN, OrganizationMaster.OrgName, OrganizationMaster.FlatNo, OrganizationMaster.Premises, OrganizationMaster.PostOffice, OrganizationMaster.Area, OrganizationMaster.City, OrganizationMaster.Pincode, OrgAuthorisedPersons.ResponPerson ,opc.text as orgState, dpc.text as dedState FROM (((OrganizationMaster OrganizationMaster LEFT OUTER JOIN DeducteeMaster DeducteeMaster ON OrganizationMaster.OrgId=DeducteeMaster.OrgID) LEFT OUTER JOIN  OrgAuthorisedPersons OrgAuthorisedPersons ON OrganizationMaster.OrgId=OrgAuthorisedPersons.Orgid) " &
               " left outer join pickcode opc on  opc.syscode=OrganizationMaster.state) " &
               " left outer join pickcode dpc on  dpc.syscode=DeducteeMaster.state  " &
               "where OrganizationMaster.OrgId='" & orgid & "' and OrgAuthorisedPersons.prid='" & orgAuth & "' and DeducteeMaster.DeducteeID in (" & empid & ")"
        ' getDataSet takes an array of queries; this report passes just one.
        queries(0) = qs

        dsdetail = ClsDLDataManager.getDataSet(queries)

        Return dsdetail
    End Function


    Public Function getAuthorzedPersonDetail(ByVal orgid As String) As DataTable
        Dim dt As New DataTable
        ' Builds a display list of one organisation's authorised persons. Phone joins the STD code
        ' and number with ' - ', and Fax No is always an empty-string column. State text comes
        ' from the outer-joined pickcode row, so a person without a match still appears, with a
        ' null State.
        qs = "SELECT PRID , NameSignatory as [Name of signatory], ResponPerson as [Person responsible for deducting tax], PRDesignation as Designation, PRFatherName as  [Father's Name], PRFlatNo as [Flat No], PRPremises as Premises, PRRoad as Road, PRArea as Area, PRCity as City, text as State, PRPin as PIN, PRStdCOde + ' - ' + PRPhone AS [Phone no], '' AS [Fax No], PREmail as EMail, PRRemarks as Remarks "
        qs = qs & "FROM OrgAuthorisedPersons left outer join pickcode on pickcode.SysCode=OrgAuthorisedPersons.prstate and pickcode=4 "
        qs = qs & "where orgid ='" & orgid & "'"
        dt = ClsDLDataManager.getTable(qs, True)
        Return dt
    End Function

    Public Function getAuthorzedPersonInfo(ByVal orgid As String) As OleDb.OleDbDataReader
        ' Despite the parameter name, the argument is compared with prid. Callers must pass an
        ' authorised person id, such as the PRID column from getAuthorzedPersonDetail, not an
        ' organisation id.
        qs = "select * from OrgAuthorisedPersons where prid='" & orgid & "'"
        Return ClsDLDataManager.getDataReader(qs)
    End Function


    ''' <summary>
    ''' col is appended to both column names, so col "16" reads series16 and printed16, the pair
    ''' that UpdateSeries16 writes. col must name an existing suffix or the query fails.
    ''' </summary>
    Public Function getSeriesDetail(ByVal orgid As String, ByVal col As String) As OleDb.OleDbDataReader
        'Purpose to get Series Detail of the orgid for specific form
        qs = "select series" & col & ",printed" & col & " from OrgSeriesDetail where OrgId='" & orgid & "'"
        Return ClsDLDataManager.getDataReader(qs)

    End Function

    Public Function getSeriesText(ByVal orgid As String, ByVal series As String, ByVal col As String) As OleDb.OleDbDataReader
        ' Same pair of columns, limited to the organisation row whose series<col> equals the given
        ' series text.
        qs = "select series" & col & ",printed" & col & " from OrgSeriesDetail where OrgId='" & orgid & "' and series" & col & "='" & series & "'"
        Return ClsDLDataManager.getDataReader(qs)
    End Function

    ''' <summary>
    ''' To populate employee list in data grid
    ''' </summary>
    ''' <param name="orgid"></param>
    ''' <returns>table containing list of employees</returns>
    ''' <remarks></remarks>
    Public Function getEmployeeList_dt(ByVal orgid As String, ByVal finyear As Integer) As DataTable
        ' Lists employees of type 0 or 2 who have a salary record for the year and at least one
        ' transaction in that year under the listed section codes. The 2013 tables also accept
        ' 92C. A failure is logged and the empty table created above is returned, so callers never
        ' receive Nothing.
        Dim dt As New DataTable
        Try

            Select Case finyear
                Case Is >= 2013
                    qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName  as [Employee Name] from Deducteemaster where orgid = '" & orgid & "' and DeducteeID in (select Empid from EmployeesalaryDetails where FinYear = " & finyear & ") and DeducteeID in (select DeducteeId from DeducteeTransactions2013 where finyear=" & finyear & " and (SectionCode = '92A' or SectionCode = '92B' or SectionCode = '92C' )) and DeducteeType in(0,2) order by DeducteeCode"
                Case Else
                    qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName  as [Employee Name] from Deducteemaster where orgid = '" & orgid & "' and DeducteeID in (select Empid from EmployeesalaryDetails where FinYear = " & finyear & ") and DeducteeID in (select DeducteeId from DeducteeTransactions where finyear=" & finyear & " and (SectionCode = '92A' or SectionCode = '92B')) and DeducteeType in(0,2) order by DeducteeCode"
            End Select

            dt = ClsDLDataManager.getTable(qs, True)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        Return dt

    End Function

    Public Function getEmployeeList_dt_find(ByVal orgid As String, ByVal finyear As Integer, ByVal findData As String) As DataTable
        ' Same employee filter as the two-argument overload, plus PAN and a Deductee_Type caption
        ' from nested iif: 0 Both, 1 Others, 2 Employee, anything else empty. findData sits after
        ' the DeducteeType test and before ORDER BY, so it must be empty or a condition that
        ' starts with a connector such as AND.
        Dim dt As New DataTable
        Try

            Select Case finyear
                Case Is >= 2013
                    qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName  as [Employee Name],pan as [PAN],iif(deducteeType=0,'Both', iif(deducteeType=1,'Others',iif(deducteeType=2, 'Employee',''))) as [Deductee_Type] from Deducteemaster where orgid = '" & orgid & "' and DeducteeID in (select Empid from EmployeesalaryDetails where FinYear = " & finyear & ") and DeducteeID in (select DeducteeId from DeducteeTransactions2013 where finyear=" & finyear & " and (SectionCode = '92A' or SectionCode = '92B' or SectionCode = '92C' )) and DeducteeType in(0,2) " & findData & " order by DeducteeCode"
                Case Else
                    qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName  as [Employee Name],pan as [PAN],iif(deducteeType=0,'Both', iif(deducteeType=1,'Others',iif(deducteeType=2, 'Employee',''))) as [Deductee_Type] from Deducteemaster where orgid = '" & orgid & "' and DeducteeID in (select Empid from EmployeesalaryDetails where FinYear = " & finyear & ") and DeducteeID in (select DeducteeId from DeducteeTransactions where finyear=" & finyear & " and (SectionCode = '92A' or SectionCode = '92B')) and DeducteeType in(0,2) " & findData & " order by DeducteeCode"
            End Select

            dt = ClsDLDataManager.getTable(qs, True)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        Return dt

    End Function

    Public Function getEmployeeList_table(ByVal orgid As String, ByVal FinYear As Int16) As DataTable
        Dim dt As New DataTable
        ' Returns deductees of the organisation whose PAN equals one of the two literal values
        ' shown. Whatever condition text GetDeActiveUserQuery returns is appended to the where
        ' clause.
        qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName as [Employee Name] from Deducteemaster where orgid = '" & orgid & "' and (pan='PANNOTAVBL' or PAN='PANAPPLIED') " & GetDeActiveUserQuery(orgid, FinYear)
        dt = ClsDLDataManager.getTable(qs, True)
        Return dt
    End Function

    Public Function getEmployeeList_dt(ByVal orgid As String) As DataTable
        Dim dt As New DataTable
        ' Returns recipients of type 0 or 1 that have at least one transaction with a non-blank
        ' Challanid in the older DeducteeTransactions table. No year filter applies.
        qs = "select DeducteeID,DeducteeCode as [Recipent Code],FirstName  as [Recipent Name] from Deducteemaster where orgid = '" & orgid & "' and DeducteeType in (0,1)and deducteeid in (select DeducteeId from DeducteeTransactions where trim(Challanid) <>'')"
        dt = ClsDLDataManager.getTable(qs, True)
        Return dt
    End Function

    ''' <summary>
    ''' Returns recipients of type 0 or 1 with challan-linked transactions under a section,
    ''' optionally narrowed to one quarter by the month list in Mnth. An empty Mnth drops the
    ''' quarter test. There is no Try, so a failure in getTable reaches the caller.
    ''' </summary>
    Public Function getEmployeeList_dt(ByVal orgid As String, ByVal finyear As Integer, ByVal sec As String, ByVal Mnth As String, Optional ByVal find As String = "", Optional ByVal iFormCode As String = "") As DataTable

        Dim dt As New DataTable

        Dim sCh As Int16 = 1
        ' Derives the quarter from the first of 3, 6 or 9 that the month list contains, otherwise
        ' 4. "(1,2,3)" gives 1, "(4,5,6)" gives 2 and "(7,8,9)" gives 3. "(10,11,12)" contains
        ' none of them and gives 4. Because the checks run in this order, a list holding both 3
        ' and 6 maps to 1.
        If Mnth.Contains("3") Then
            sCh = 1
        ElseIf Mnth.Contains("6") Then
            sCh = 2
        ElseIf Mnth.Contains("9") Then
            sCh = 3
        Else
            sCh = 4
        End If

        Select Case finyear
            Case Is >= 2013
                Dim sFormCode As String = ""
                ' Form code 27D is looked up as 27EQ in the 2013 transactions. An empty form code
                ' leaves the form filter out entirely, through the IIf in the queries below.
                If iFormCode = "27D" Then
                    sFormCode = "27EQ"
                Else
                    sFormCode = iFormCode
                End If

                ' Four section arguments are rewritten to the codes used in the transaction
                ' tables. For 194J, the replacement contains quote-comma pairs, so IN('" & sec &
                ' "') expands to IN('94J', '4JA', '4JB'). Other values pass through unchanged.
                If sec = "194J" Then sec = "94J', '4JA', '4JB"
                If sec = "194C" Then sec = "94C"
                If sec = "194H" Then sec = "94H"
                If sec = "194Q" Then sec = "94Q"

                If Len(Mnth) > 0 Then
                    ' The inner subquery joins transactions to their challans so that CH_Qtr can
                    ' be tested. The outer LEFT join to DeducteeTransactions2013 adds option1 once
                    ' per transaction, so DISTINCT is needed to return each recipient once per
                    ' distinct option1 value. The outer where clause repeats the year and section
                    ' tests on DT. find is appended last, so it must be empty or start with a
                    ' connector.
                    qs = "select DISTINCT DM.DeducteeID,DM.DeducteeCode as [Recipent Code],FirstName  as [Recipent Name],DM.pan as [PAN],iif(DM.deducteeType=0,'Both', iif(DM.deducteeType=1,'Others',iif(DM.deducteeType=2, 'Employee',''))) as [Deductee_Type], DT.option1 from Deducteemaster DM LEFT Outer Join DeducteeTransactions2013 DT ON DT.DeducteeID = DM.DeducteeId where DM.orgid = '" & orgid & "' and DeducteeType in (0,1)and DM.deducteeid in (select DeducteeTransactions2013.DeducteeId from  DeducteeTransactions2013 DeducteeTransactions2013  inner join HeadEntryTaxDeposit2013 HeadEntryTaxDeposit2013 on HeadEntryTaxDeposit2013.Challanid = DeducteeTransactions2013.Challanid where DeducteeTransactions2013.finyear=" & finyear & "  and DeducteeTransactions2013.Sectioncode IN('" & sec & "') and ltrim(rtrim(DeducteeTransactions2013.Challanid)) <>'' and HeadEntryTaxDeposit2013.CH_Qtr = " & sCh & " " & IIf(sFormCode.Trim.Length = 0, "", " AND DeducteeTransactions2013.FormCode = '" & sFormCode & "' ") & ") AND DT.finyear=" & finyear & "  and DT.Sectioncode IN('" & sec & "') " & find
                Else
                    ' Without a month list, only the year, section, non-blank challan and optional
                    ' form code apply, and option1 is not returned.
                    qs = "select DISTINCT DeducteeID,DeducteeCode as [Recipent Code],FirstName  as [Recipent Name],pan as [PAN],iif(deducteeType=0,'Both', iif(deducteeType=1,'Others',iif(deducteeType=2, 'Employee',''))) as [Deductee_Type] from Deducteemaster where orgid = '" & orgid & "' and DeducteeType in (0,1)and deducteeid in (select DeducteeId from DeducteeTransactions2013 where Sectioncode IN('" & sec & "') and finyear=" & finyear & " and rtrim(ltrim(Challanid)) <>'' " & IIf(sFormCode.Trim.Length = 0, "", " AND FormCode = '" & sFormCode & "' ") & ")  " & find
                End If
            Case Else
                If Len(Mnth) > 0 Then
                    ' The older tables test the section on the challan
                    ' (HeadEntryTaxDeposit.SectionCode) rather than on the transaction. The
                    ' section rewriting and iFormCode are not used on this path.
                    qs = "select DeducteeID,DeducteeCode as [Recipent Code],FirstName  as [Recipent Name],Deducteemaster.pan as [PAN],iif(deducteeType=0,'Both', iif(deducteeType=1,'Others',iif(deducteeType=2, 'Employee',''))) as [Deductee_Type] from Deducteemaster where orgid = '" & orgid & "' and DeducteeType in (0,1)and deducteeid in (select DeducteeTransactions.DeducteeId from  DeducteeTransactions DeducteeTransactions  inner join HeadEntryTaxDeposit HeadEntryTaxDeposit on HeadEntryTaxDeposit.Challanid = DeducteeTransactions.Challanid where DeducteeTransactions.finyear=" & finyear & " and HeadEntryTaxDeposit.SectionCode IN('" & sec & "') and ltrim(rtrim(DeducteeTransactions.Challanid)) <>'' and HeadEntryTaxDeposit.CH_Qtr = " & sCh & ")  " & find
                Else
                    qs = "select DeducteeID,DeducteeCode as [Recipent Code],FirstName  as [Recipent Name],pan as [PAN],iif(deducteeType=0,'Both', iif(deducteeType=1,'Others',iif(deducteeType=2, 'Employee',''))) as [Deductee_Type] from Deducteemaster where orgid = '" & orgid & "' and DeducteeType in (0,1)and deducteeid in (select DeducteeId from DeducteeTransactions where finyear=" & finyear & " and SectionCode IN('" & sec & "') and rtrim(ltrim(Challanid)) <>'')  " & find
                End If
        End Select


        dt = ClsDLDataManager.getTable(qs, True)
        Return dt
    End Function

    Public Function getDeductee(ByVal orgid As String, ByVal FinYear As Int16) As DataTable
        Dim dt As New DataTable
        ' Returns deductees of all three types 0, 1 and 2 for the organisation, narrowed by the
        ' text GetDeActiveUserQuery returns and sorted by first name.
        qs = "select DeducteeID,DeducteeCode as [Recipent Code],FirstName  as [Recipent Name] from Deducteemaster where orgid = '" & orgid & "' and DeducteeType in (0,1,2)" & GetDeActiveUserQuery(orgid, FinYear) & " ORDER BY FirstName ASC"
        dt = ClsDLDataManager.getTable(qs, True)
        Return dt
    End Function

    Public Function getEmployeeList_dr(ByVal orgid As String, ByVal finyear As Integer, Optional ByVal findText As String = "") As OleDb.OleDbDataReader
        Try
            ' Returns employees of type 0 or 2 who have a salary row for the year with fld1a above
            ' zero. findText sits between the type test and the GetDeActiveUserQuery text, so it
            ' must be empty or begin with a connector. The caller must close the reader; Nothing
            ' is returned on failure.
            qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName as [Employee Name],pan as [PAN] from Deducteemaster where orgid = '" & orgid & "' and DeducteeID in (select Empid from EmployeesalaryDetails where FinYear = " & finyear & " and fld1a > 0) and DeducteeType in(0,2) " & findText & GetDeActiveUserQuery(orgid, finyear) & " order by FirstName"
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    Public Function getPensionersList_dr(ByVal orgid As String, ByVal finyear As Integer, Optional ByVal findText As String = "") As OleDb.OleDbDataReader
        Try
            ' Pension counterpart reading EmployeePensionDetails. It has no DeducteeType filter,
            ' so any deductee with a matching pension row is listed.
            qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName as [Employee Name],pan as [PAN] from Deducteemaster where orgid = '" & orgid & "' and DeducteeID in (select Empid from EmployeePensionDetails where FinYear = " & finyear & " and fld1a > 0) " & findText & GetDeActiveUserQuery(orgid, finyear) & " order by FirstName"
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    Public Function getEmployeeListExemptDeduction_dr(ByVal orgid As String, ByVal finyear As Integer, Optional ByVal findText As String = "") As OleDb.OleDbDataReader
        Try
            ' Widens the salary condition so that any of fld1a, fld1b or fld1c above zero
            ' qualifies.
            qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName as [Employee Name],pan as [PAN] from Deducteemaster where orgid = '" & orgid & "' and DeducteeID in (select Empid from EmployeesalaryDetails where FinYear = " & finyear & " and (fld1a > 0 Or fld1b > 0 Or fld1c > 0)) and DeducteeType in(0,2) " & findText & GetDeActiveUserQuery(orgid, finyear) & " order by FirstName"
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    Public Function getPensionersListExemptDeduction_dr(ByVal orgid As String, ByVal finyear As Integer, Optional ByVal findText As String = "") As OleDb.OleDbDataReader
        Try
            ' Pension version of the same wider condition, again with no DeducteeType filter.
            qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName as [Employee Name],pan as [PAN] from Deducteemaster where orgid = '" & orgid & "' and DeducteeID in (select Empid from EmployeePensionDetails where FinYear = " & finyear & " and (fld1a > 0 Or fld1b > 0 Or fld1c > 0)) " & findText & GetDeActiveUserQuery(orgid, finyear) & " order by FirstName"
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    Public Function getPensionersList(ByVal orgid As String, ByVal finyear As Integer) As OleDb.OleDbDataReader
        Try

            ' Despite its name, this lists every deductee of the organisation that passes the
            ' GetDeActiveUserQuery text, with no pension table check. It runs the same query as
            ' getEmployeeList and getEmployees.
            qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName  as [Employee Name] from Deducteemaster where orgid = '" & orgid & "'" & GetDeActiveUserQuery(orgid, finyear)

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try

    End Function

    Public Function getEmployeeList(ByVal orgid As String, ByVal finyear As Integer) As OleDb.OleDbDataReader
        Try

            ' Same query as getPensionersList and getEmployees: all deductees of the organisation,
            ' with no type or salary test.
            qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName  as [Employee Name] from Deducteemaster where orgid = '" & orgid & "'" & GetDeActiveUserQuery(orgid, finyear)

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try

    End Function
    Public Function getPANEmployeeList(ByVal orgid As String, ByVal finyear As Integer) As OleDb.OleDbDataReader
        Try

            ' Reader version of getEmployeeList_table: deductees whose PAN equals one of the two
            ' literal values, with the deactivation text appended.
            qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName  as [Employee Name] from Deducteemaster where orgid = '" & orgid & "' and (pan='PANNOTAVBL' or PAN='PANAPPLIED')" & GetDeActiveUserQuery(orgid, finyear)

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    Public Function getEmployees(ByVal orgid As String, ByVal finyear As Integer) As OleDb.OleDbDataReader
        Try

            ' Identical to getEmployeeList; returns a reader the caller must close, or Nothing
            ' after a logged failure.
            qs = "select DeducteeID,DeducteeCode as [Employee Code],FirstName  as [Employee Name] from Deducteemaster where orgid = '" & orgid & "'" & GetDeActiveUserQuery(orgid, finyear)

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Makes sure NewChallanInfo exists by looking up its name in the TABLE_NAME column of
    ''' GetDataBaseTable's result. It then empties the table and inserts a single row with only
    ''' Companies1 filled, leaving every other column null. The second Try runs even when creation
    ''' failed, and its own failure is logged separately.
    ''' </summary>
    Public Sub createNewChallanInfo()
        Try
            qs = ""
            Dim dtDataBaseTable As DataTable
            Dim blnCreateTable As Boolean
            blnCreateTable = True
            dtDataBaseTable = ClsDLDataManager.GetDataBaseTable

            Dim dtrows() As DataRow = dtDataBaseTable.Select("TABLE_NAME='NewChallanInfo'") 'Get the TableName
            If dtrows.Length > 0 Then blnCreateTable = False

            If blnCreateTable = True Then
                ' Every column is text except the two nullable bit flags at the end, so the values
                ' held here are strings.
                qs = "CREATE TABLE NewChallanInfo( Companies1 varchar(50) , TAN1 varchar(50) , AssessmentYear1 varchar(50) , "
                qs += " AssessingOfficer1 varchar(50) , Name1 varchar(250) , Flat1 varchar(50) , Road1 varchar(50) , Town1 varchar(50) ,"
                qs += " Premises1  varchar(50) , Area1 varchar(50) , State1 varchar(50) , Pin1 varchar(50) , Code1 varchar(50) , "
                qs += "Section1 varchar(50) , Cheque1  varchar(50) , Date1 varchar(50) , BankName1 varchar(250) , Signature1 varchar(50) , "
                qs += "dateDeposit varchar(20), "
                qs += "IncomeTax1 varchar(50) , Surcharge1 varchar(50), Penalty1 varchar(50)  , EduShec1 varchar(50) , Interest1 varchar(50) , "
                qs += "Others1 varchar(50) , Total1 varchar(50) , phone varchar(50) , "
                qs += "Carore varchar(50)  , Lakh varchar(50) , Thousands varchar(50) , Hundreds varchar(50) , Tens varchar(50) , Units varchar(50) , "
                qs += "tdstcs1 bit null, "
                qs += " tdstcs2 bit null ) "
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        Try

            qs = "delete from NewChallanInfo"
            ClsDLDataManager.executequery(qs, True)


            ' After the delete, this insert leaves the table with exactly one row.
            qs = "insert into NewChallanInfo (Companies1) values ('ss') "
            ClsDLDataManager.executequery(qs, True)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same create-if-absent and clear steps for temp_16_16AA, but no row is seeded.
    ''' FillTemp_16_16AA appends rows afterwards.
    ''' </summary>
    Public Sub creatTemp_16_16AA()
        Try
            qs = ""
            Dim dtDataBaseTable As DataTable
            Dim blnCreateTable As Boolean
            blnCreateTable = True
            dtDataBaseTable = ClsDLDataManager.GetDataBaseTable

            Dim dtrows() As DataRow = dtDataBaseTable.Select("TABLE_NAME='temp_16_16AA'") 'Get the TableName
            If dtrows.Length > 0 Then blnCreateTable = False

            If blnCreateTable = True Then

                ' The nine columns are in the order in which FillTemp_16_16AA supplies its
                ' positional values. Salary_Fig is a text column even though its value arrives
                ' unquoted.
                qs = "CREATE TABLE temp_16_16AA(OrgId varchar(50) ,EmpId varchar(50) ,Finyear smallint ,FormCode varchar(10) ,Salary_Fig varchar(20), Salary_Words varchar(200) ,report_type varchar(25),series varchar(100),DeductibleAmt varchar(25) )"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        Try

            qs = "delete from temp_16_16AA"
            ClsDLDataManager.executequery(qs, True)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Drops NewChallanInfo only when the schema list contains it. Here blnCreateTable False means
    ''' the table was found, which is what triggers the drop.
    ''' </summary>
    Public Sub DropNewChallanInfo()
        Dim dtDataBaseTable As DataTable
        Dim blnCreateTable As Boolean
        blnCreateTable = True

        Try
            dtDataBaseTable = ClsDLDataManager.GetDataBaseTable
            Dim dtrows() As DataRow = dtDataBaseTable.Select("TABLE_NAME='NewChallanInfo'") 'Get the TableName
            If dtrows.Length > 0 Then blnCreateTable = False
            If blnCreateTable = False Then
                qs = "drop table NewChallanInfo"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Same lookup-then-drop steps for temp_16_16AA; a missing table is simply skipped.
    ''' </summary>
    Public Sub DropTemp_16_16AA()
        Dim dtDataBaseTable As DataTable
        Dim blnCreateTable As Boolean
        blnCreateTable = True

        Try
            dtDataBaseTable = ClsDLDataManager.GetDataBaseTable
            Dim dtrows() As DataRow = dtDataBaseTable.Select("TABLE_NAME='temp_16_16AA'") 'Get the TableName
            If dtrows.Length > 0 Then blnCreateTable = False
            If blnCreateTable = False Then
                qs = "drop table temp_16_16AA"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Removes every acknowledgement row for the organisation, year and form code. finyear is a
    ''' string but is placed without quotes, so it must hold a number.
    ''' </summary>
    Public Sub DeleteAcknowledgmentNumber(ByVal orgID As String, ByVal FormCode As String, ByVal finyear As String)
        Try
            qs = "delete from AcknowledgementMaster where orgid='" & orgID & "' and Finyear=" & finyear & " and FormCode='" & FormCode & "'"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a new row keyed by a fresh GUID. The values are positional, so the table's columns
    ''' must be in this order: id, organisation, year, form code, then the four acknowledgement
    ''' values. Existing rows for the same organisation, year and form are not removed, so repeated
    ''' calls add rows unless DeleteAcknowledgmentNumber runs first.
    ''' </summary>
    Public Sub AddAcknowledgmentNumber(ByVal orgID As String, ByVal FormCode As String, ByVal finyear As String, ByVal Acknowledgement1 As String, ByVal Acknowledgement2 As String, ByVal Acknowledgement3 As String, ByVal Acknowledgement4 As String)
        Try
            Dim strAcknowledgementID As String
            strAcknowledgementID = Guid.NewGuid().ToString
            qs = "insert into AcknowledgementMaster values ('" & strAcknowledgementID & "','" & orgID & "'," & finyear & ",'" & FormCode & "','" & Acknowledgement1 & "','" & Acknowledgement2 & "','" & Acknowledgement3 & "','" & Acknowledgement4 & "')"
            ClsDLDataManager.executequery(qs, True)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the query fails; otherwise it returns a reader the caller must close.
    ''' </summary>
    Public Function getAcknowledgmentNumber(ByVal orgID As String, ByVal FormCode As String, ByVal finyear As String) As OleDb.OleDbDataReader
        Dim dr As OleDb.OleDbDataReader = Nothing
        Try

            qs = "select * from AcknowledgementMaster where orgid='" & orgID & "' and Finyear=" & finyear & " and FormCode='" & FormCode & "'"
            dr = ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return dr
    End Function

    ''' <summary>
    ''' Appends one row to temp_16_16AA in the table's column order. salary_fig is added without
    ''' quotes, so it must be a numeric literal, while DeductibleAmt is quoted as text.
    ''' </summary>
    Public Sub FillTemp_16_16AA(ByVal orgID As String, ByVal deducteeID As String, ByVal finyear As Integer, ByVal formcode As String, ByVal salary_fig As String, ByVal salary_words As String, ByVal report_type As String, ByVal series As String, ByVal DeductibleAmt As String)
        Try
            qs = "insert into temp_16_16AA values ('" & orgID & "','" & deducteeID & "'," & finyear & ",'" & formcode & "'," & salary_fig & ",'" & salary_words & "','" & report_type & "','" & series & "' ,'" & DeductibleAmt & "')"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the printed number into Printed16 for the organisation's row whose Series16 equals
    ''' Seriestext. Rows with other series are left untouched.
    ''' </summary>
    Public Sub UpdateSeries16(ByVal series As Integer, ByVal Orgid As String, ByVal Seriestext As String)
        Try
            qs = "update OrgSeriesDetail set Printed16=" & series & " where  Series16='" & Seriestext & "' and orgid='" & Orgid & "'"
            ClsDLDataManager.executequery(qs, True)


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns fld8 from the first matching salary row for the deductee and year with fld1a above
    ''' zero. It returns 0 when no row matches or fld8 is null. The reader is closed here. There is
    ''' no Try, so errors reach the caller.
    ''' </summary>
    Public Function getSalary(ByVal DeducteeID As String, ByVal finyear As Integer) As Double
        qs = "select fld8 from EmployeesalaryDetails where Empid='" & DeducteeID & "' and FinYear=" & finyear & " and fld1a > 0"
        Dim strFld8 As Double
        Dim dr As OleDb.OleDbDataReader
        dr = ClsDLDataManager.getDataReader(qs)
        While dr.Read
            ' IIf evaluates both branches, and the chosen value (0.0 or the field's text) is
            ' converted to Double on assignment. For example, the text "12345.50" becomes 12345.5.
            strFld8 = VB.IIf(IsDBNull(dr.Item("fld8")), 0.0, dr.Item("fld8").ToString)
            Exit While
        End While
        dr.Close()
        Return strFld8
    End Function

    ''' <summary>
    ''' True when the deductee has at least one transaction in the year under the listed section
    ''' codes; 92C also counts from 2013. A failed query returns False, the same as finding no rows.
    ''' </summary>
    Public Function hasRecord_16_16AA(ByVal orgid As String, ByVal finyear As Integer, ByVal dudid As String) As Boolean
        Dim count As Integer
        Try
            Select Case finyear
                Case Is >= 2013
                    qs = "select count(SectionCode) from DeducteeTransactions2013 where DeducteeId='" & dudid & "' and orgid='" & orgid & "' and finyear=" & finyear & " and (SectionCode = '92A' or SectionCode = '92B' or SectionCode = '92C' )"
                Case Else
                    qs = "select count(SectionCode) from DeducteeTransactions where DeducteeId='" & dudid & "' and orgid='" & orgid & "' and finyear=" & finyear & " and (SectionCode = '92A' or SectionCode = '92B')"
            End Select

            count = ClsDLDataManager.GetScalarValue(qs)
            If count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sums TotalTaxdeposited over the deductee's 24Q transactions of the year that carry a challan
    ''' id. A null sum (no rows) becomes 0 through the IsDBNull check and Val, and an exception
    ''' leaves the default 0.
    ''' </summary>
    Public Function getTotalTaxpaid(empid As String, finyear As Integer) As Double
        Dim taxpaid As Double
        Try
            Select Case finyear
                Case Is >= 2013
                    qs = "select sum(TotalTaxdeposited) as total from DeducteeTransactions2013 where DeducteeId ='" & empid & "' and finyear=" & finyear & " and FormCode='24Q' and challanid <>''"
                Case Else
                    qs = "select sum(TotalTaxdeposited) as total from DeducteeTransactions where DeducteeId ='" & empid & "' and finyear=" & finyear & " and FormCode='24Q' and challanid <>''"
            End Select

            Dim dr As OleDb.OleDbDataReader
            dr = ClsDLDataManager.getDataReader(qs)
            While dr.Read
                taxpaid = Val(IIf(IsDBNull(dr("total")), 0, dr("total")))
                Exit While
            End While
            dr.Close()
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return taxpaid
    End Function

    ''' <summary>
    ''' Same total, restricted to one organisation, so a deductee id present under several
    ''' organisations is summed for this one only.
    ''' </summary>
    Public Function getTotalTaxpaid(empid As String, finyear As Integer, Orgid As String) As Double
        Dim taxpaid As Double
        Try
            Select Case finyear
                Case Is >= 2013
                    qs = "select sum(TotalTaxdeposited) as total from DeducteeTransactions2013 where DeducteeId ='" & empid & "' and finyear=" & finyear & " and FormCode='24Q' and challanid <>'' and Orgid='" & Orgid & "'"
                Case Else
                    qs = "select sum(TotalTaxdeposited) as total from DeducteeTransactions where DeducteeId ='" & empid & "' and finyear=" & finyear & " and FormCode='24Q' and challanid <>'' and Orgid='" & Orgid & "'"
            End Select

            Dim dr As OleDb.OleDbDataReader
            dr = ClsDLDataManager.getDataReader(qs)
            While dr.Read
                taxpaid = Val(IIf(IsDBNull(dr("total")), 0, dr("total")))
                Exit While
            End While
            dr.Close()
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return taxpaid
    End Function

    ''' <summary>
    ''' Runs caller-supplied SQL as a reader. If opening fails, the error is logged and Nothing is
    ''' returned.
    ''' </summary>
    Public Function getReader(qry As String) As OleDb.OleDbDataReader
        Dim dr As OleDb.OleDbDataReader
        Try
            dr = ClsDLDataManager.getDataReader(qry)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            dr = Nothing
        End Try
        Return dr
    End Function

    ''' <summary>
    ''' Temp_24C lifecycle: this call creates the table if absent and empties it, fillTemp_24C adds
    ''' rows, and dropTemp_24C removes it.
    ''' </summary>
    Public Sub createTemp_24C()
        Try
            Dim dt As DataTable
            Dim blnCreateTable As Boolean
            blnCreateTable = True
            dt = ClsDLDataManager.GetDataBaseTable

            Dim dtrows() As DataRow = dt.Select("TABLE_NAME='Temp_24C'") 'Get the TableName
            If dtrows.Length > 0 Then blnCreateTable = False

            If blnCreateTable = True Then
                qs = "create table Temp_24C (Orgid varchar(50), Finyear number, month1 number,month2 number,month3 number)"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        Try
            qs = "delete from Temp_24C"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row holding the organisation, the year and three month values. All the numbers
    ''' go in unquoted.
    ''' </summary>
    Public Sub fillTemp_24C(orgid As String, finyear As Integer, month1 As Integer, month2 As Integer, month3 As Integer)
        Try
            qs = "insert into temp_24C(orgid,finyear,month1,month2,month3) values ('" & orgid & "'," & finyear & "," & month1 & "," & month2 & "," & month3 & ")"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same lookup-then-drop steps as the other temporary tables. When the table is not found,
    ''' nothing happens.
    ''' </summary>
    Public Sub dropTemp_24C()
        Dim dt As DataTable
        Dim blnCreateTable As Boolean
        blnCreateTable = True

        Try
            dt = ClsDLDataManager.GetDataBaseTable
            Dim dtrows() As DataRow = dt.Select("TABLE_NAME='temp_24C'") 'Get the TableName
            If dtrows.Length > 0 Then blnCreateTable = False
            If blnCreateTable = False Then
                qs = "drop table temp_24C"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether any challan exists in the three months starting at month; for example, month
    ''' 4 checks challanmonth in (4,5,6). A failure returns False.
    ''' </summary>
    Public Function checkForm24C(orgid As String, finyear As Integer, month As Integer) As Boolean
        Try
            Select Case finyear
                Case Is >= 2013
                    qs = "select * from HeadEntryTaxDeposit2013 where orgid='" & orgid & "' and finyear =" & finyear & " and challanmonth in (" & month & "," & month + 1 & "," & month + 2 & ")"
                Case Else
                    qs = "select * from HeadEntryTaxDeposit where orgid='" & orgid & "' and finyear =" & finyear & " and challanmonth in (" & month & "," & month + 1 & "," & month + 2 & ")"
            End Select

            Dim dr As OleDb.OleDbDataReader
            dr = ClsDLDataManager.getDataReader(qs)
            ' Only the existence of a first row matters. The reader is closed before the early
            ' return, and also on the path where no row was read.
            While dr.Read
                dr.Close()
                Return True
            End While
            dr.Close()
            Return False
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sums the deducted amounts of transactions with a non-blank challan paid in the given month,
    ''' taken from dateamountpaid with datepart 'm'. The older table also adds the LessPres columns
    ''' to the sum. Errors leave the default 0.
    ''' </summary>
    Public Function getForm17Total(orgid As String, finyear As Integer, month As Integer) As Double
        Dim dblAmt As Double
        Try
            Select Case finyear
                Case Is >= 2013
                    qs = "select sum(TDSAmtUser + SurchargeAmtUser + ECAmtUser + SHECAmtUser) from DeducteeTransactions2013 where orgid='" & orgid & "' and finyear =" & finyear & " and datepart('m',dateamountpaid) =" & month & " and challanid<>''"
                Case Else
                    qs = "select sum(TDSAmtUser + TDSAmtUserLessPres+SurchargeAmtUser + SurAmtUserLessPres+ECAmtUser + SHECAmtUser + SHECAmtUserLessPres + EcessAmtUserLessPres) from DeducteeTransactions where orgid='" & orgid & "' and finyear =" & finyear & " and datepart('m',dateamountpaid) =" & month & " and challanid<>''"
            End Select

            ' A null sum arrives as empty text and is replaced by "0.00", which then converts to 0
            ' when assigned to the Double.
            Dim dtResult As String = ClsDLDataManager.GetScalarValue(qs).ToString
            dtResult = VB.IIf(dtResult.Trim = "", "0.00", dtResult.Trim).ToString
            dblAmt = VB.IIf(IsDBNull(dtResult), 0, dtResult)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return dblAmt
    End Function

    ''' <summary>
    ''' Sums DeductibleAmt from EmployeeChapVIADetails for the deductee's salary or pension rows of
    ''' the year with fld1a above zero. Sections other than Others are capped, and the Others total
    ''' is then added uncapped. For example, in year 2014, 180000 in other sections plus 20000 in
    ''' Others gives 150000 + 20000 = 170000.
    ''' </summary>
    Public Function getDeductibleAmount(ByVal dedID As String, ByVal finyear As Integer, ByVal SalaryOrPension As String) As Double
        Dim dtResult As String = ""
        Try
            If SalaryOrPension = "Salary" Or SalaryOrPension = """""" Then
                qs = "SELECT Sum(ecv.DeductibleAmt) FROM EmployeeChapVIADetails AS ecv  WHERE (((ecv.Salaryid) In (SELECT ed.Salaryid FROM EmployeesalaryDetails ed WHERE  [section] <> 'Others' and ed.Empid ='" & dedID & "' AND ed.FinYear=" & finyear & " AND ed.fld1a > 0 )))"
            ElseIf SalaryOrPension = "Pension" Then
                qs = "SELECT Sum(ecv.DeductibleAmt) FROM EmployeeChapVIADetails AS ecv  WHERE (((ecv.Salaryid) In (SELECT ed.Salaryid FROM EmployeePensionDetails ed WHERE  [section] <> 'Others' and ed.Empid ='" & dedID & "' AND ed.FinYear=" & finyear & " AND ed.fld1a > 0 )))"
            End If

            Dim dblAmt As Double = 0.0
            dtResult = "0"
            dtResult = Convert.ToString(ClsDLDataManager.GetScalarValue(qs))
            ' Turning an empty scalar into "0.00" keeps the CDbl comparisons below from failing on
            ' empty text.
            dtResult = VB.IIf(dtResult.Trim = "", "0.00", dtResult.Trim).ToString

            ' cap the amount at Rs. 150000 (after 2013) or Rs. 100000
            If finyear > 2013 Then
                ' The test is finyear > 2013, so year 2013 itself uses the 100000 cap. 120000 in
                ' 2013 becomes 100000, but in 2014 it stays 120000.
                If CDbl(dtResult) > 150000 Then
                    dtResult = "150000"
                End If
            Else
                If CDbl(dtResult) > 100000 Then
                    dtResult = "100000"
                End If
            End If

            ' read section 'Others' amount
            Dim othersQuery As String = String.Empty
            If SalaryOrPension = "Salary" Then
                othersQuery = "SELECT Sum(ecv.DeductibleAmt) FROM EmployeeChapVIADetails AS ecv  WHERE (((ecv.Salaryid) In (SELECT ed.Salaryid FROM EmployeesalaryDetails ed WHERE  [Section] = 'Others' and ed.Empid ='" & dedID & "' AND ed.FinYear=" & finyear & " AND ed.fld1a > 0 )))"
            ElseIf SalaryOrPension = "Pension" Then
                othersQuery = "SELECT Sum(ecv.DeductibleAmt) FROM EmployeeChapVIADetails AS ecv  WHERE (((ecv.Salaryid) In (SELECT ed.Salaryid FROM EmployeepensionDetails ed WHERE  [Section] = 'Others' and ed.Empid ='" & dedID & "' AND ed.FinYear=" & finyear & " AND ed.fld1a > 0 )))"
            End If
            ' The Others total is read in a second query so that it never passes through the cap
            ' above.
            Dim dtResult1 As String = ClsDLDataManager.GetScalarValue(othersQuery).ToString
            dtResult1 = VB.IIf(dtResult1.Trim = "", "0.00", dtResult1.Trim).ToString

            ' Adds the two amounts as Doubles, stores the result back in the string, and converts
            ' it again to Double for the return.
            dtResult = CDbl(dtResult) + CDbl(dtResult1)
            dblAmt = VB.IIf(IsDBNull(dtResult), 0, dtResult)
            Return dblAmt
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sums the named column over the organisation's challans for the year, or for ChallanMonth mon
    ''' only when mon is not zero. col is placed inside sum(), so it must be a column or expression
    ''' of the challan table.
    ''' </summary>
    Public Function getPerMonthValue(ByVal col As String, ByVal orgid As String, ByVal finyear As Integer, Optional ByVal mon As Integer = 0) As Double
        Try
            Select Case finyear
                Case Is >= 2013
                    If mon = 0 Then
                        qs = "Select sum(" & col & ") from HeadEntryTaxDeposit2013 where orgid='" & orgid & "' and finyear = " & finyear & ""
                    Else
                        qs = "Select sum(" & col & ") from HeadEntryTaxDeposit2013 where ChallanMonth = " & mon & " and orgid='" & orgid & "' and finyear = " & finyear
                    End If
                Case Else
                    If mon = 0 Then
                        qs = "Select sum(" & col & ") from HeadEntryTaxDeposit where orgid='" & orgid & "' and finyear = " & finyear & ""
                    Else
                        qs = "Select sum(" & col & ") from HeadEntryTaxDeposit where ChallanMonth = " & mon & " and orgid='" & orgid & "' and finyear = " & finyear
                    End If
            End Select

            Dim dtResult As String = ClsDLDataManager.GetScalarValue(qs).ToString
            ' A null sum comes back as empty text and is mapped to "0.00", so an organisation with
            ' no challans yields 0.
            dtResult = VB.IIf(dtResult.Trim = "", "0.00", dtResult.Trim).ToString
            Dim dblAmt As Double = VB.IIf(IsDBNull(dtResult), 0, dtResult)
            Return dblAmt
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Pass-through that runs any caller-built query through getTable.
    ''' </summary>
    Public Function getReportData(ByVal sqlQuery As String) As DataTable
        Return DataAccessLayer.ClsDLDataManager.getTable(sqlQuery, True)
    End Function

    ''' <summary>
    ''' Makes sure temp_16A exists, adds the option1 column if an older table lacks it, empties the
    ''' table and widens Section_Text. Each step has its own Try, so a failure in one does not stop
    ''' the next. The option1 step and the widening step discard errors without logging them.
    ''' </summary>
    Public Sub createtemp_16A()
        Try
            Dim dt As DataTable
            Dim blnCreateTable As Boolean
            blnCreateTable = True
            dt = ClsDLDataManager.GetDataBaseTable


            Dim dtrows() As DataRow = dt.Select("TABLE_NAME='temp_16A'") 'Get the TableName
            If dtrows.Length > 0 Then blnCreateTable = False

            If blnCreateTable = True Then

                qs = "CREATE TABLE temp_16A( OrgId varchar(50),AuthOrgId varchar(50), DeducteeId varchar(50),Finyear numeric(18,2) ,[month] numeric(18,2),[SectionCode]  varchar(20),FormCode varchar(20),Section_Text varchar(150), TotalPaid numeric(18,2) ,Series varchar(50), AmtinWords varchar(250))"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try


        Try
            Dim dtDummy As New DataTable
            ' The column list of the returned table shows whether option1 exists. ALTER TABLE ADD
            ' appends it as the last column, which matches the last value FillTemp_16A inserts.
            qs = "SELECT * FROM temp_16A"
            dtDummy = ClsDLDataManager.getTable(qs, True)
            If dtDummy.Columns.Contains("option1") = False Then
                qs = "ALTER TABLE temp_16A ADD option1 varchar(25)"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception

        End Try

        Try

            ' Clearing runs after the column check, so the table is empty before the widening step
            ' and before any fills.
            qs = "delete from temp_16A"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        Try
            'Increase the size of Section_Text field.
            'If alteration fails then field size is already big(>150)
            ClsDLDataManager.executequery("ALTER TABLE temp_16A ALTER COLUMN Section_Text VARCHAR(1000)", True)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Appends one row to temp_16A with twelve positional values: the eleven created columns plus
    ''' option1. total_str goes into AmtinWords. month is placed unquoted, so it must be numeric
    ''' text.
    ''' </summary>
    Public Sub FillTemp_16A(ByVal orgid As String, ByVal Authorgid As String, ByVal deducteeID As String, ByVal finyear As Integer, ByVal month As String, ByVal sectionCode As String, ByVal formCode As String, ByVal section_text As String, ByVal totalPaid As Double, ByVal series As String, Optional total_str As String = "", Optional option1 As String = "")
        Try
            Dim section_text_temp As String = ""
            section_text_temp = section_text
            ' For form 26Q or 27Q with section code 4BA, the (1) and (2) suffixes of 194LBA in the
            ' section text are removed, so both variants print as 194LBA. Other combinations keep
            ' the text unchanged.
            If formCode = "27Q" And sectionCode = "4BA" Then
                section_text_temp = section_text_temp.Replace("194LBA(1)", "194LBA").Replace("194LBA(2)", "194LBA")
            ElseIf formCode = "26Q" And sectionCode = "4BA" Then
                section_text_temp = section_text_temp.Replace("194LBA(1)", "194LBA").Replace("194LBA(2)", "194LBA")
            End If

            qs = "insert into temp_16A values('" & orgid & "','" & Authorgid & "','" & deducteeID & "'," & finyear & "," & month & ",'" & sectionCode & "','" & formCode & "','" & section_text_temp & "','" & totalPaid & "','" & series & "','" & total_str & "','" & option1 & "')"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Sub

End Class
