' Turns a caret-separated return file into one list of SQL statements and hands that list to
' executeTransaction in a single call. InsertIntoDatabase reads the lines and dispatches on the
' second field. The FH line makes CheckDeducteePresents scan the whole file for organization,
' authorised person, bank and deductee rows. Each CD line goes to ProcessForChallans and each DD
' line to ProcessForDeducteeDetails. All builders append to the shared QueriesToInsert and read
' InsertionOrgDetails, so FH must come before CD lines, and each DD line must follow the CD line
' whose sequence it cites. Option Compare Text makes VB string comparisons here case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' One instance carries the state of an import in public fields that all the builder methods share.
''' InsertIntoDatabase resets only the deductee list, the challan list and the warning flag.
''' InsertionOrgDetails, QueriesToInsert, intCounter and IsTextFileProcess keep their values if the
''' same instance imports a second file.
''' </summary>
Public Class OrgDetailsWithDeducteeToInsertInDB
    ''' <summary>
    ''' Reset to False at the start of each import. CheckDeducteePresents sets it when a deductee
    ''' PAN is not found for the organization. When it is True after the line loop, the user must
    ''' answer Yes before any statement runs.
    ''' </summary>
    Public NeedToShowDeducteeNotPresentMessage As Boolean = False
    ''' <summary>
    ''' Created once per instance. GetOrganizationMaster fills the form number and the years,
    ''' CheckDeducteePresents fills the quarter, and the deductee loop fills the org id, name and
    ''' TAN. The challan and deductee-detail builders read all of these, so they depend on
    ''' CheckDeducteePresents having run first.
    ''' </summary>
    Public InsertionOrgDetails As New InsertionConsoDetails
    ''' <summary>
    ''' Holds one entry per DD match that CheckDeducteePresents handled, pairing PAN and name with
    ''' the DeducteeID to use. ProcessForDeducteeDetails searches it to link each transaction to its
    ''' deductee.
    ''' </summary>
    Public ListDeducteeDetailsToInsert As DeducteeDetailsToInsert
    ''' <summary>
    ''' Every builder appends here in order and returns this same list. InsertIntoDatabase does not
    ''' clear it, so it holds all statements added since the instance was created.
    ''' </summary>
    Public QueriesToInsert As New List(Of String)
    ''' <summary>
    ''' Maps a CD line's sequence field to the challan Guid generated for it and to its challan
    ''' number. ProcessForDeducteeDetails uses it to attach DD rows to their challan.
    ''' </summary>
    Public ChallanIdsInserted As New ChallansListInserted
    ''' <summary>
    ''' Each builder returns QueriesToInsert itself, so after any call this field refers to that
    ''' same list object. The batch that runs is taken from QueriesToInsert.
    ''' </summary>
    Public AllQueriesToInsert As New List(Of String)
    ''' <summary>
    ''' Progress position shared by the line loop and the deductee loop in CheckDeducteePresents,
    ''' both of which add one per step. The progress bars are sized to twice the line count to leave
    ''' room for the second pass.
    ''' </summary>
    Public intCounter As Long = 0
    ''' <summary>
    ''' Chooses between the two field layouts used throughout the parsers. It is set only when the
    ''' file has a .txt extension, and nothing in this class sets it back to False.
    ''' </summary>
    Public IsTextFileProcess As Boolean = False
    ''' <summary>
    ''' Reads the whole file, builds every statement in memory, asks for confirmation when the
    ''' warning flag is set, and then runs the batch. An exception on any line shows a message and
    ''' leaves the method before anything is executed.
    ''' </summary>
    Public Sub InsertIntoDatabase(ByVal sFileName As String)
        Try
            ' Lower-casing, together with Option Compare Text, makes .TXT and .txt both count. Any
            ' exception from the path call is swallowed, and the flag then keeps its previous
            ' value.
            If Path.GetExtension(sFileName).ToLower = ".txt" Then
                IsTextFileProcess = True
            End If
        Catch ex As Exception

        End Try


        ' Fresh lists per import, so deductee and challan lookups never resolve to entries from an
        ' earlier file handled by the same instance.
        ListDeducteeDetailsToInsert = New DeducteeDetailsToInsert
        ChallanIdsInserted = New ChallansListInserted
        NeedToShowDeducteeNotPresentMessage = False

        ' The whole file is held in memory as lines. The FH case reads the file again as one
        ' string for regex scanning.
        Dim ListOfAllLines As String() = File.ReadAllLines(sFileName)

        Dim sQry As String = ""


        'Iterating each lines
        FrmFVUImport.pbr.Minimum = 0
        Dialog2.prsbr.Minimum = 0
        ' Each line advances the bar once, and each DD match advances it once more inside
        ' CheckDeducteePresents. For a 100-line file with 60 DD lines the counter reaches 160,
        ' under the maximum of 200.
        Dim icount As Long = ListOfAllLines.Length * 2
        FrmFVUImport.pbr.Maximum = icount
        Dialog2.prsbr.Maximum = icount

        FrmFVUImport.pbr.Value = 0
        Dialog2.prsbr.Value = 0


        ' Lines are handled strictly in file order, because the CD and DD builders read state that
        ' earlier records set.
        For Each sEachLine As String In ListOfAllLines
            Try
                intCounter = intCounter + 1

                ' The second caret field is the record type. A line without a caret, such as a
                ' blank line, throws IndexOutOfRangeException here; the catch below then aborts
                ' the import.
                Dim sNewElement As String = sEachLine.Split("^")(1)


                ' With Option Compare Text, "fh" also matches "FH". Record types not listed, such
                ' as BH, only advance the progress bar.
                Select Case sNewElement
                    Case "FH"

                        ' The whole file text is passed, not this line, because
                        ' CheckDeducteePresents finds the BH, CD and DD records in it by regex. If
                        ' the file had a second FH line, the organization and deductee statements
                        ' would be built a second time.
                        AllQueriesToInsert = CheckDeducteePresents(System.IO.File.ReadAllText(sFileName))

                    Case "CD"
                        Dim sChallanElements As String() = sEachLine.Split("^")
                        AllQueriesToInsert = ProcessForChallans(sChallanElements)

                    Case "DD"
                        Dim sDeducteeElements As String() = sEachLine.Split("^")
                        AllQueriesToInsert = ProcessForDeducteeDetails(sDeducteeElements)
                End Select

                FrmFVUImport.pbr.Value = intCounter
                Dialog2.prsbr.Value = intCounter

            Catch ex As Exception
                ' Any parsing, conversion or lookup failure ends the import here. Statements
                ' already added stay in QueriesToInsert but are not executed.
                ShowMessage("Error in Import file " & ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End Try
            ' Lets the window repaint and the progress bars update during a long loop on the UI
            ' thread.
            Application.DoEvents()

        Next

        Dim bIsExecuteQueriesAllowed As Boolean = True
        ' Answering No leaves the method, so none of the built statements run. Answering Yes runs
        ' the whole batch, including the deductee rows built for missing PANs.
        If NeedToShowDeducteeNotPresentMessage = True Then
            Dim result As String = ShowMessage("Some Deductee are not present. Do you want to import Deductee first?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            If (result = vbYes) Then
                bIsExecuteQueriesAllowed = True
            Else
                bIsExecuteQueriesAllowed = False
                Exit Sub

            End If
        End If

        If bIsExecuteQueriesAllowed = True Then
            ' Only a warning is shown; the same single call follows whatever the count is.
            If QueriesToInsert.Count > 50000 Then
                ShowMessage("A large number of records are being inserted into the database. During this process, the application may appear " + vbCrLf + "as ""Not Responding."" Please wait and do not close the application until the process is complete." + vbCrLf + "Click ""Ok button"" to Continue.", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If


            ' The entire list is handed over in one call as an array, in the order the builders
            ' appended it. Inserts into the master tables therefore precede the challan and
            ' transaction rows that refer to them.
            DataAccessLayer.ClsDLDataManager.executeTransaction(QueriesToInsert.ToArray())


            ' The bars are forced to the maximum, because the counter rarely ends exactly at twice
            ' the line count.
            FrmFVUImport.pbr.Value = icount
            Dialog2.prsbr.Value = icount
            Application.DoEvents()
        End If


    End Sub

    ''' <summary>
    ''' Gets the FH and BH header values by regex over the whole file, then finds the organization
    ''' by name and TAN. If none is found, it adds insert statements for the organization,
    ''' authorised person, bank codes, TDS detail and revised-data-file rows under a new Guid. If
    ''' one is found, it adds updates and revised-table replacements. It then walks every DD record,
    ''' adding DeducteeMaster rows for PANs not yet stored and recording each deductee id for
    ''' ProcessForDeducteeDetails.
    ''' </summary>
    Function CheckDeducteePresents(elements As String) As List(Of String)


        Dim bOrgPresent As Boolean
        bOrgPresent = False
        ' The FH pattern reads the upload type, an 8-digit filing date and the first later
        ' all-letter field followed by a caret. It can also read an optional later 8-digit
        ' previous filing date. ExplicitCapture keeps only the named groups, and a non-matching
        ' file yields empty strings for all four values.
        Dim sUploadType As String = Regex.Match(elements, "((\d+\^FH\^[A-Z]+\d+\^(?<UploadType>[A-Z]+)\^(?<FilingDate>\d{8})(\^)+.*?(?<RecordFlag>[A-Z]+)\^))(.*?(?<PFilingDate>\d{8})(\^)|)", RegexOptions.ExplicitCapture).Groups("UploadType").Value
        Dim sRecordFlag As String = Regex.Match(elements, "((\d+\^FH\^[A-Z]+\d+\^(?<UploadType>[A-Z]+)\^(?<FilingDate>\d{8})(\^)+.*?(?<RecordFlag>[A-Z]+)\^))(.*?(?<PFilingDate>\d{8})(\^)|)", RegexOptions.ExplicitCapture).Groups("RecordFlag").Value
        Dim sFilingDate As String = Regex.Match(elements, "((\d+\^FH\^[A-Z]+\d+\^(?<UploadType>[A-Z]+)\^(?<FilingDate>\d{8})(\^)+.*?(?<RecordFlag>[A-Z]+)\^))(.*?(?<PFilingDate>\d{8})(\^)|)", RegexOptions.ExplicitCapture).Groups("FilingDate").Value
        Dim PFiling As String = Regex.Match(elements, "((\d+\^FH\^[A-Z]+\d+\^(?<UploadType>[A-Z]+)\^(?<FilingDate>\d{8})(\^)+.*?(?<RecordFlag>[A-Z]+)\^))(.*?(?<PFilingDate>\d{8})(\^)|)", RegexOptions.ExplicitCapture).Groups("PFilingDate").Value

        ' The parsed record flag is discarded. Every organization, authorised person and TDS
        ' detail row written below gets "O", except the OrganizationMaster update, which uses the
        ' upload type.
        sRecordFlag = "O"
        ' When no previous filing date is found, the filing date stands in for it, so both date
        ' columns are always filled.
        If PFiling.Trim = "" Then
            PFiling = sFilingDate
        End If

        Dim sPRetTokenNo As String = ""
        Dim sTAN As String = ""
        Dim sOrgName As String = ""

        ' The BH pattern finds the TAN as four letters, five digits and one word character. The
        ' quarter is the single digit after "^Q", and the organization name is the field that
        ' follows it. IgnoreCase lets lowercase TANs match.
        sTAN = Regex.Match(elements, "(\d+\^BH\^.*?(?<TAN>[A-Z]{4}\d{5}\w{1}).*?\^Q(?<Qarter>\d{1})\^(?<OrgName>.*?)\^)", RegexOptions.IgnoreCase).Groups("TAN").Value.Trim
        sOrgName = Regex.Match(elements, "(\d+\^BH\^.*?(?<TAN>[A-Z]{4}\d{5}\w{1}).*?\^Q(?<Qarter>\d{1})\^(?<OrgName>.*?)\^)", RegexOptions.IgnoreCase).Groups("OrgName").Value.Trim
        ' Single quotes are doubled, so the name can sit inside the quoted literal of the lookup
        ' query below.
        sOrgName = sOrgName.Replace("'", "''")
        ' The quarter stored here chooses the challan month in ProcessForChallans and fills every
        ' Quarter column in the revised tables.
        InsertionOrgDetails.sQuarter = Regex.Match(elements, "(\d+\^BH\^.*?(?<TAN>[A-Z]{4}\d{5}\w{1}).*?\^Q(?<Qarter>\d{1})\^(?<OrgName>.*?)\^)", RegexOptions.IgnoreCase).Groups("Qarter").Value.Trim

        ' "." does not match a newline, so this takes the first BH line up to its end. Trim strips
        ' the carriage return that "." still captures. Doubling the quotes here means every field
        ' that GetOrganizationMaster and GetAuthorizedPersonDetails split from sData is already
        ' escaped.
        Dim sData As String = Regex.Match(elements, "(\d+\^BH.*)").Value.Trim.Replace("'", "''")

        ' Collects every CD line. Their values feed the bank-code rows of the organization.
        Dim matchl As MatchCollection = Regex.Matches(elements, "(\d+\^CD.*)")

        ' Takes the distinct values of caret field 15 across the CD lines. If the first of them is
        ' empty, field 16 is used instead for all lines. Each CD line needs at least 16 fields,
        ' and a file with no CD line throws on lstpannumbers(0), which aborts the import.
        Dim lstpannumbers = matchl.Cast(Of Match)().Select(Function(m) m.Value.Split("^")(15)).Distinct.ToList()

        If lstpannumbers(0) = "" Then
            lstpannumbers = matchl.Cast(Of Match)().Select(Function(m) m.Value.Split("^")(16)).Distinct.ToList()
        End If

        Dim ListDeducteeDuplication As New List(Of String)
        For Each obj As Object In lstpannumbers
            ' Quotes are doubled here because the CD matches come from the raw file text, not from
            ' the escaped sData.
            ListDeducteeDuplication.Add(Convert.ToString(obj).Replace("'", "''"))
        Next


        Dim sqlOrg As New OrganizationMaster
        Dim maxcan As String
        Dim strOrg As String
        Dim sQry As Object
        sqlOrg.DateOfFiling = ConvertDateForSQL(sFilingDate.Insert(2, "-").Insert(5, "-"))
        sqlOrg.PDateOfFiling = ConvertDateForSQL(PFiling.Insert(2, "-").Insert(5, "-"))

        ' An organization counts as existing only when both its name and TAN match. The same TAN
        ' under a changed name takes the insert branch and gets a new OrgId.
        strOrg = "SELECT A.OrgId FROM OrganizationMaster A INNER JOIN OrgTDSDetail B ON A.OrgId=B.Orgid WHERE OrgName ='{0}' AND B.[TAN]='{1}'"

        strOrg = String.Format(strOrg, sOrgName, sTAN)
        maxcan = DataAccessLayer.ClsDLDataManager.GetScalarValue(strOrg)
        ' An empty lookup result selects the insert branch. Any returned OrgId selects the update
        ' branch and becomes the key for every statement below.
        If maxcan.Trim = "" Then
            bOrgPresent = False


            'Insert Organization Details 
            sqlOrg = GetOrganizationMaster(sData, "")

            sqlOrg.DateOfFiling = ConvertDateForSQL(sFilingDate.Insert(2, "-").Insert(5, "-"))
            sqlOrg.PDateOfFiling = ConvertDateForSQL(PFiling.Insert(2, "-").Insert(5, "-"))

            ' sPRetTokenNo carries the OrgId into the deductee section below. For a new
            ' organization the DeducteeMaster counts it reads there are therefore zero.
            sPRetTokenNo = sqlOrg.OrgId
            sQry = "INSERT INTO [dbo].[OrganizationMaster] ([OrgId], [OrgName], [OrgStatus], [OrgType], [OrgHeld], [Finyear], [FlatNo], [Premises], [PostOffice], [Area], [City], [State], [Pincode], [EmailId], "
            sQry += "[OrgPassword], [ArchiveOrg], [CreatedBy], [Createdon], [LastUpdatedBy], [LastUpdatedOn], [RecState], [MinistryName], [MinistryNameOther], [RecordFlag], [AINCode], [CountryName], [GstinNo]) "
            ' VB "/" divides as floating point and CInt rounds to the nearest integer, with ties
            ' going to even. A tax-year field of 202324 gives CInt(2023.24) = 2023, while 202350
            ' would give 2024.
            sQry += String.Format("VALUES ('{0}','{1}',0,'{2}', 0, '{3}', '{4}','{5}','{6}','{7}','{8}','{9}','{10}','{11}', ", sqlOrg.OrgId, sqlOrg.DeductorName, sqlOrg.DeductorType, CInt(sqlOrg.TaxYear / 100), sqlOrg.DeductorAddress1, sqlOrg.DeductorAddress2, sqlOrg.DeductorAddress3, sqlOrg.DeductorAddress4, sqlOrg.DeductorAddress5, sqlOrg.DeductorStateCode, sqlOrg.DeductorPincode, sqlOrg.DeductorEmail)
            sQry += String.Format("NULL, 0, '{0}','{1}', '{2}','{3}', 0, '{4}','{5}','{6}','{7}','{8}','{9}')", My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), sqlOrg.MinistryName, sqlOrg.MinistryNameOthers, sRecordFlag, sqlOrg.AIN, sqlOrg.DeductorCountryName, sqlOrg.GSTN)
            QueriesToInsert.Add(sQry)


            ' The revised copy repeats the master row and adds the quarter, so each import leaves
            ' a per-quarter snapshot beside the master record.
            sQry = "INSERT INTO [dbo].[OrganizationMasterRevised] ([OrgId], [OrgName], [OrgStatus], [OrgType], [OrgHeld], [Finyear], [FlatNo], [Premises], [PostOffice], [Area], [City], [State], [Pincode], [EmailId], "
            sQry += "[OrgPassword], [ArchiveOrg], [CreatedBy], [Createdon], [LastUpdatedBy], [LastUpdatedOn], [RecState], [MinistryName], [MinistryNameOther], [RecordFlag], [AINCode], [CountryName], [GstinNo], [Quarter]) "
            sQry += String.Format("VALUES ('{0}','{1}',0,'{2}', 0, '{3}', '{4}','{5}','{6}','{7}','{8}','{9}','{10}','{11}', ", sqlOrg.OrgId, sqlOrg.DeductorName, sqlOrg.DeductorType, CInt(sqlOrg.TaxYear / 100), sqlOrg.DeductorAddress1, sqlOrg.DeductorAddress2, sqlOrg.DeductorAddress3, sqlOrg.DeductorAddress4, sqlOrg.DeductorAddress5, sqlOrg.DeductorStateCode, sqlOrg.DeductorPincode, sqlOrg.DeductorEmail)
            sQry += String.Format("NULL, 0, '{0}','{1}', '{2}','{3}', 0, '{4}','{5}','{6}','{7}','{8}','{9}', '{10}')", My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), sqlOrg.MinistryName, sqlOrg.MinistryNameOthers, sRecordFlag, sqlOrg.AIN, sqlOrg.DeductorCountryName, sqlOrg.GSTN, InsertionOrgDetails.sQuarter)
            QueriesToInsert.Add(sQry)

            ' One OrgBankDetails row is added per distinct non-blank value, with a new RowId each
            ' and the code padded with zeros to seven characters. For example, "12345" is stored
            ' as "0012345".
            For Each val As String In ListDeducteeDuplication
                If val.Trim <> "" Then
                    sQry = String.Format("INSERT INTO OrgBankDetails (Orgid, Rowid, BSRCode) VALUES ('{0}','{1}','{2}')", sqlOrg.OrgId, Convert.ToString(Guid.NewGuid), val.ToString().PadLeft(7, "0"))
                    QueriesToInsert.Add(sQry)
                End If
            Next

            'Insert Authorised details
            Dim ep As AuthorizedPerson = GetAuthorizedPersonDetails(sData, sqlOrg.OrgId)
            sQry = "INSERT INTO [dbo].[OrgAuthorisedPersons] ([OrgId],[PRId],[NameSignatory],[ResponPerson],[PRDesignation],[PRFlatNo],[PRPremises],[PRRoad],[PRArea],[PRCity],[PRState],[PRPin],[PRFatherName],[PRPhone],[PRFax],[PREmail],[PRRemarks],[PRStdCOde],[prmobileno],[extrafield],[RecordFlag],[PRAltStdCode],[PRAltPhone],[PRAltEmail],[PRPan],[CountryName]) "
            sQry += String.Format("VALUES ('{0}','{1}','{2}','{3}','{4}','{5}','{6}','{7}','{8}','{9}','{10}','{11}','{12}','{13}','{14}','{15}','{16}','{17}','{18}','{19}','{20}','{21}','{22}','{23}','{24}','{25}')", sqlOrg.OrgId, ep.PRId, ep.NameSignatory, ep.ResponPerson, ep.PRDesignation, ep.PRFlatNo, ep.PRPremises, ep.PRRoad, ep.PRArea, ep.PRCity, ep.PRState, ep.PRPin, ep.PRFatherName, ep.PRPhone, ep.PRFax, ep.PREmail, ep.PRRemarks, ep.PRStdCOde, ep.prmobileno, ep.extrafield, sRecordFlag, ep.PRAltStdCode, ep.PRAltPhone, ep.PRAltEmail, ep.PRPan, ep.CountryName)
            QueriesToInsert.Add(sQry)

            sQry = "INSERT INTO [dbo].[OrgAuthorisedPersonsRevised] ([OrgId],[PRId],[NameSignatory],[ResponPerson],[PRDesignation],[PRFlatNo],[PRPremises],[PRRoad],[PRArea],[PRCity],[PRState],[PRPin],[PRFatherName],[PRPhone],[PRFax],[PREmail],[PRRemarks],[PRStdCOde],[prmobileno],[extrafield],[RecordFlag],[PRAltStdCode],[PRAltPhone],[PRAltEmail],[PRPan],[CountryName],[Finyear],[Quarter]) "
            sQry += String.Format("VALUES ('{0}','{1}','{2}','{3}','{4}','{5}','{6}','{7}','{8}','{9}','{10}','{11}','{12}','{13}','{14}','{15}','{16}','{17}','{18}','{19}','{20}','{21}','{22}','{23}','{24}','{25}','{26}','{27}')", sqlOrg.OrgId, ep.PRId, ep.NameSignatory, ep.ResponPerson, ep.PRDesignation, ep.PRFlatNo, ep.PRPremises, ep.PRRoad, ep.PRArea, ep.PRCity, ep.PRState, ep.PRPin, ep.PRFatherName, ep.PRPhone, ep.PRFax, ep.PREmail, ep.PRRemarks, ep.PRStdCOde, ep.prmobileno, ep.extrafield, sRecordFlag, ep.PRAltStdCode, ep.PRAltPhone, ep.PRAltEmail, ep.PRPan, ep.CountryName, CInt(sqlOrg.TaxYear / 100), InsertionOrgDetails.sQuarter)
            QueriesToInsert.Add(sQry)

            'Insert TAN PAN
            sQry = String.Format("INSERT INTO OrgTDSDetail (OrgId, PAN, [TAN], ChanAddResPerson, ChangedAddLastRet, stdcode, Mob, RecordFlag, Phno) VALUES('{0}','{1}','{2}','0','0','{3}','{4}','{5}','{6}')", sqlOrg.OrgId, sqlOrg.PAN, sqlOrg.TAN, sqlOrg.DeductorCountryCode, sqlOrg.DeductorContactNumber, sRecordFlag, sqlOrg.DeductorContactNumber)
            QueriesToInsert.Add(sQry)

            ' sFinYear is the tax-year integer as text, so its first four characters form the
            ' year. For example, "202324" gives "2023". A missing tax year leaves "0", and
            ' Substring(0, 4) on it throws, which aborts the import.
            sQry = String.Format("INSERT INTO OrgTDSDetailRevised (OrgId, PAN, [TAN], ChanAddResPerson, ChangedAddLastRet, stdcode, Mob, RecordFlag, Finyear, [Quarter]) VALUES('{0}','{1}','{2}','0','0','{3}','{4}','{5}', '{6}', '{7}')", sqlOrg.OrgId, sqlOrg.PAN, sqlOrg.TAN, sqlOrg.DeductorCountryCode, sqlOrg.DeductorContactNumber, sRecordFlag, InsertionOrgDetails.sFinYear.Substring(0, 4), InsertionOrgDetails.sQuarter)
            QueriesToInsert.Add(sQry)

            ' This insert has no column list, so the eleven values must follow the table's column
            ' order. The original token number is written twice.
            sQry = "INSERT INTO TDSRevisedDataFile VALUES('" & sqlOrg.OrgId & "','" & sqlOrg.DeductorName.ToString() & "'," & CInt(sqlOrg.TaxYear / 100) & ",'" & sqlOrg.Period.ToString() & "','" & sqlOrg.FormNumber.ToString() & "','" & sqlOrg.TAN.ToString & "', 1, '" & sqlOrg.OriginalTokenNumber & "','" & sqlOrg.OriginalTokenNumber & "','" & sqlOrg.DateOfFiling & "','" & sqlOrg.PDateOfFiling & "')"
            QueriesToInsert.Add(sQry)
        Else
            'Update Organization Details 
            Dim strAuthNo As String
            ' The existing authorised person's id is read first, so the UPDATE below can target
            ' that same row.
            strAuthNo = DataAccessLayer.ClsDLDataManager.GetScalarValue(String.Format("SELECT PRId FROM OrgAuthorisedPersons WHERE Orgid='{0}'", maxcan.Trim))

            ' Passing the found OrgId keeps the existing key instead of generating a Guid, and the
            ' form and year fields are refreshed in InsertionOrgDetails.
            sqlOrg = GetOrganizationMaster(sData, maxcan)
            sqlOrg.DateOfFiling = ConvertDateForSQL(sFilingDate.Insert(2, "-").Insert(5, "-"))
            sqlOrg.PDateOfFiling = ConvertDateForSQL(PFiling.Insert(2, "-").Insert(5, "-"))

            ' Overwrites the master organization row with the BH values, including CreatedBy and
            ' Createdon. The state code is passed through CInt, and RecordFlag here takes the
            ' upload type from the FH line.
            sQry = "UPDATE [dbo].[OrganizationMaster] SET [OrgName] = '" & sqlOrg.DeductorName & "', [OrgStatus] = NULL, [OrgType] = '" & sqlOrg.DeductorType & "', [OrgHeld] = 0, [Finyear] = '" & CInt(sqlOrg.TaxYear / 100) & "', [FlatNo] = '" & sqlOrg.DeductorAddress1 & "', [Premises] = '" & sqlOrg.DeductorAddress2 & "', [PostOffice] = '" & sqlOrg.DeductorAddress3 & "', [Area] = '" & sqlOrg.DeductorAddress4 & "', [City] = '" & sqlOrg.DeductorAddress5 & "', [State] = '" & CInt(sqlOrg.DeductorStateCode) & "', [Pincode] = '" & sqlOrg.DeductorPincode & "', [EmailId] = '" & sqlOrg.DeductorEmail & "', [CreatedBy] = '" & My.MySettings.Default.gCurrentUserID & "', [Createdon] = '" & ConvertDateForSQL(Date.Now) & "', [MinistryName] = '" & sqlOrg.MinistryName & "', [MinistryNameOther] = '" & sqlOrg.MinistryNameOthers & "', [RecordFlag] = '" & sUploadType & "', [AINCode] = '" & sqlOrg.AIN & "', [CountryName] = '" & sqlOrg.DeductorCountryName & "', [GstinNo] = '" & sqlOrg.GSTN & "' WHERE [OrgId] = '" & maxcan & "'"
            QueriesToInsert.Add(sQry)

            ' Delete From Revised
            sPRetTokenNo = maxcan.Trim
            ' The delete is queued before the insert, so after the batch runs the revised table
            ' holds only this file's organization row for the OrgId.
            sQry = String.Format("DELETE FROM [dbo].[OrganizationMasterRevised] WHERE OrgId='{0}'", sPRetTokenNo)

            QueriesToInsert.Add(sQry)
            'Insert into revised

            sQry = "INSERT INTO [dbo].[OrganizationMasterRevised] ([OrgId], [OrgName], [OrgStatus], [OrgType], [OrgHeld], [Finyear], [FlatNo], [Premises], [PostOffice], [Area], [City], [State], [Pincode], [EmailId], "
            sQry += "[OrgPassword], [ArchiveOrg], [CreatedBy], [Createdon], [LastUpdatedBy], [LastUpdatedOn], [RecState], [MinistryName], [MinistryNameOther], [RecordFlag], [AINCode], [CountryName], [GstinNo], [Quarter]) "
            sQry += String.Format("VALUES ('{0}','{1}',0,'{2}', 0, '{3}', '{4}','{5}','{6}','{7}','{8}','{9}','{10}','{11}', ", sqlOrg.OrgId, sqlOrg.DeductorName, sqlOrg.DeductorType, CInt(sqlOrg.TaxYear / 100), sqlOrg.DeductorAddress1, sqlOrg.DeductorAddress2, sqlOrg.DeductorAddress3, sqlOrg.DeductorAddress4, sqlOrg.DeductorAddress5, sqlOrg.DeductorStateCode, sqlOrg.DeductorPincode, sqlOrg.DeductorEmail)
            sQry += String.Format("NULL, 0, '{0}','{1}', '{2}','{3}', 0, '{4}','{5}','{6}','{7}','{8}','{9}', '{10}')", My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), sqlOrg.MinistryName, sqlOrg.MinistryNameOthers, sRecordFlag, sqlOrg.AIN, sqlOrg.DeductorCountryName, sqlOrg.GSTN, InsertionOrgDetails.sQuarter)
            QueriesToInsert.Add(sQry)

            ' GetAuthorizedPersonDetails runs its own PRId lookup, which overrides the id passed
            ' in whenever the database returns one.
            Dim ep As AuthorizedPerson = GetAuthorizedPersonDetails(sData, sqlOrg.OrgId, strAuthNo)

            ' Updates only the row matching both the OrgId and the PRId read above. If the
            ' organization had no authorised person, no row matches and nothing changes.
            sQry = "UPDATE [dbo].[OrgAuthorisedPersons] SET " & "[NameSignatory] = '" & ep.NameSignatory & "', " & "[ResponPerson] = '" & ep.ResponPerson & "', [PRDesignation] = '" & ep.PRDesignation & "', [PRFlatNo] = '" & ep.PRFlatNo & "', [PRPremises] = '" & ep.PRPremises & "', [PRRoad] = '" & ep.PRRoad & "', [PRArea] = '" & ep.PRArea & "', [PRCity] = '" & ep.PRCity & "', [PRState] = '" & ep.PRState & "', [PRPin] = '" & ep.PRPin & "', [PRFatherName] = '" & ep.PRFatherName & "', [PRPhone] = '" & ep.PRPhone & "', [PRFax] = '" & ep.PRFax & "', [PREmail] = '" & ep.PREmail & "', [PRRemarks] = '" & ep.PRRemarks & "', [PRStdCOde] = '" & ep.PRStdCOde & "', [prmobileno] = '" & ep.prmobileno & "', [extrafield] = '" & ep.extrafield & "', [RecordFlag] = '" & ep.RecordFlag & "', [PRAltStdCode] = '" & ep.PRAltStdCode & "', [PRAltPhone] = '" & ep.PRAltPhone & "', [PRAltEmail] = '" & ep.PRAltEmail & "', [PRPan] = '" & ep.PRPan & "', [CountryName] = '" & ep.CountryName & "' WHERE [OrgId] = '" & sqlOrg.OrgId & "' AND [PRId] = '" & strAuthNo & "'"
            QueriesToInsert.Add(sQry)

            ' Rebuilt without a PRId; the internal lookup still finds the stored id, so the
            ' revised row below keeps the master's PRId.
            ep = GetAuthorizedPersonDetails(sData, sqlOrg.OrgId)


            ' Same delete-then-insert pattern as the organization revised row, leaving one revised
            ' authorised-person row for this OrgId.
            sQry = String.Format("DELETE FROM OrgAuthorisedPersonsRevised WHERE Orgid='{0}'", sqlOrg.OrgId)
            QueriesToInsert.Add(sQry)
            sQry = "INSERT INTO [dbo].[OrgAuthorisedPersonsRevised] ([OrgId],[PRId],[NameSignatory],[ResponPerson],[PRDesignation],[PRFlatNo],[PRPremises],[PRRoad],[PRArea],[PRCity],[PRState],[PRPin],[PRFatherName],[PRPhone],[PRFax],[PREmail],[PRRemarks],[PRStdCOde],[prmobileno],[extrafield],[RecordFlag],[PRAltStdCode],[PRAltPhone],[PRAltEmail],[PRPan],[CountryName],[Finyear],[Quarter]) "
            ' In this value list PRPhone is written as an empty string, and the field-44 number
            ' goes into prmobileno.
            sQry += String.Format("VALUES ('{0}','{1}','{2}','{3}','{4}','{5}','{6}','{7}','{8}','{9}','{10}','{11}','{12}','','{13}','{14}','{15}','{16}','{17}','{18}','{19}','{20}','{21}','{22}','{23}','{24}','{25}','{26}')", sqlOrg.OrgId, ep.PRId, ep.NameSignatory, ep.ResponPerson, ep.PRDesignation, ep.PRFlatNo, ep.PRPremises, ep.PRRoad, ep.PRArea, ep.PRCity, ep.PRState, ep.PRPin, ep.PRFatherName, ep.PRFax, ep.PREmail, ep.PRRemarks, ep.PRStdCOde, ep.PRPhone, ep.extrafield, sRecordFlag, ep.PRAltStdCode, ep.PRAltPhone, ep.PRAltEmail, ep.PRPan, ep.CountryName, CInt(sqlOrg.TaxYear / 100), InsertionOrgDetails.sQuarter)

            QueriesToInsert.Add(sQry)

            Dim sBSRCodes As String
            ' STUFF over FOR XML PATH joins the distinct stored BSR codes with ":" and removes the
            ' leading colon. For example, stored rows "0012345" and "0067890" yield
            ' "0012345:0067890".
            sBSRCodes = DataAccessLayer.ClsDLDataManager.GetScalarValue(String.Format("SELECT STUFF((SELECT DISTINCT ':' + BSRCode FROM OrgBankDetails WHERE Orgid='{0}' FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 1, '') AS JoinedBSRCodes", sqlOrg.OrgId))

            For Each val As String In ListDeducteeDuplication
                ' Contains is an ordinal substring test against the unpadded file value, so
                ' "12345" counts as present inside "0012345". A blank value is always contained,
                ' so it is never inserted, which matches the blank check in the insert branch.
                If Not sBSRCodes.Contains(val) Then
                    sQry = String.Format("INSERT INTO OrgBankDetails (Orgid, Rowid, BSRCode) VALUES ('{0}','{1}','{2}')", sqlOrg.OrgId, Convert.ToString(Guid.NewGuid), val.ToString().PadLeft(7, "0"))
                    QueriesToInsert.Add(sQry)
                End If
            Next

            ' Reads PAN, TAN, mobile and record flag of the revised TDS row as one colon-joined
            ' string for the containment test below.
            Dim sTDSDetail As String = DataAccessLayer.ClsDLDataManager.GetScalarValue(String.Format("SELECT PAN + ':' + [TAN]+ ':' + Mob + ':' + RecordFlag AS TDSDetail FROM OrgTDSDetailRevised WHERE Orgid='{0}'", sqlOrg.OrgId))

            ' A new revised TDS row is queued only when neither the TAN nor the PAN appears in
            ' that string. A change to just one of them adds no row.
            If Not sTDSDetail.Contains(sqlOrg.TAN) And Not sTDSDetail.Contains(sqlOrg.PAN) Then
                sQry = String.Format("INSERT INTO OrgTDSDetailRevised (OrgId, PAN, [TAN], ChanAddResPerson, ChangedAddLastRet, stdcode, Mob, RecordFlag, Finyear, [Quarter]) VALUES('{0}','{1}','{2}','0','0','{3}','{4}','{5}', '{6}', '{7}')", sqlOrg.OrgId, sqlOrg.PAN, sqlOrg.TAN, sqlOrg.DeductorCountryCode, sqlOrg.DeductorContactNumber, sRecordFlag, InsertionOrgDetails.sFinYear.Substring(0, 4), InsertionOrgDetails.sQuarter)
                QueriesToInsert.Add(sQry)
            End If

            ' A revised-data-file row is queued on every import of an existing organization, with
            ' the same eleven positional values as the insert branch.
            sQry = "INSERT INTO TDSREVISEDDATAFILE VALUES('" & sqlOrg.OrgId & "','" & sqlOrg.DeductorName.ToString() & "'," & CInt(sqlOrg.TaxYear / 100) & ",'" & sqlOrg.Period.ToString() & "','" & sqlOrg.FormNumber.ToString() & "','" & sqlOrg.TAN.ToString & "', 1, '" & sqlOrg.OriginalTokenNumber & "','" & sqlOrg.OriginalTokenNumber & "','" & sqlOrg.DateOfFiling & "','" & sqlOrg.PDateOfFiling & "')"
            QueriesToInsert.Add(sQry)
        End If

        'Insert Deductee Details 

        Dim ListDeducteeDBDuplicate As New Dictionary(Of String, String)
        ' Matches each DD line whose sixth field is a single letter. The PAN and name groups only
        ' shape the match; the code splits the whole matched line by caret instead.
        ' ExplicitCapture and IgnoreCase are combined with Or, because they are flag values.
        Dim matches As MatchCollection = Regex.Matches(elements, "(\d+\^DD\^\d+\^\d+\^\d+\^(?<RcordFlag>[A-Z])\^.*?(?<PAN>[A-Z]{5}\d{4}\w{1}|\w{10})\^.*?(?<Name>(\w| )+)\^.*)", RegexOptions.ExplicitCapture Or RegexOptions.IgnoreCase)
        ' The existing deductee count seeds DeducteeCode. Each new deductee takes the next number,
        ' so codes continue from the stored count.
        Dim lngDeducteeCount As Long = DataAccessLayer.ClsDLDataManager.GetScalarValue(String.Format("SELECT COUNT(DeducteeID) FROM DeducteeMaster WHERE OrgID='{0}'", sPRetTokenNo))
        ' Takes the largest integer in characters 6 to 10 of the stored PanRefNumber values, or 0
        ' when none parse. For example, a stored "ABCDE00042" gives 42, so the next deductee gets
        ' sequence 43.
        Dim intMaxPanSeqNumber As Long = CInt(DataAccessLayer.ClsDLDataManager.GetScalarValue(String.Format("SELECT ISNULL(MAX(TRY_CAST(SUBSTRING(PanRefNumber, 6, 5) AS INT)), 0) AS FirstFiveChars FROM DeducteeMaster WHERE OrgID='{0}'", sPRetTokenNo)))

        For Each match As Match In matches
            ' Quotes are doubled before splitting, so the PAN and name can be placed directly
            ' inside quoted SQL literals.
            Dim parts As String() = match.Value.Replace("'", "''").Split("^")

            ' IIf evaluates both branches, so every matched DD line needs at least 13 fields even
            ' in the text layout, or the indexing throws and the import aborts.
            Dim sPanNumber As String = IIf(IsTextFileProcess, parts(7), parts(9))
            Dim sDeducteeName As String = IIf(IsTextFileProcess, parts(8), parts(12))

            'New fields start

            Dim sDedRecordFlag As String = parts(5)

            Dim sEMPCODE As String = ""

            Dim sAddress As String = ""
            Dim sContact As String = ""
            Dim sEmail As String = ""

            Try

            Catch ex As Exception

            End Try
            ' The ISD code is read only in the non-text layout, from field 31 when present, and
            ' otherwise stays "0".
            Dim sDedISDCode As String = "0"
            If Not IsTextFileProcess Then
                Try
                    If parts.Length > 31 Then
                        sDedISDCode = parts(31)

                    End If

                Catch ex As Exception

                End Try
            End If

            ' The field-44 value defaults to "0" when it is absent or blank. It is written into
            ' the deductee rows below.
            Dim svalid As String = "0"
            Try
                If parts.Length > 44 Then
                    svalid = IIf(parts(44) = "", "0", parts(44))
                End If

            Catch ex As Exception

            End Try

            ' Residency comes from field 43 when present. The form-based defaults below fill it
            ' only when it is still empty.
            Dim sResident As String = ""
            Try
                If parts.Length > 43 Then
                    sResident = parts(43)
                End If
            Catch ex As Exception

            End Try

            Dim FormCode As String = ""
            ' Both the numeric and the letter form codes are accepted. When the file gives no
            ' residency, 27Q defaults to "Y" and the other three forms default to "N".
            Select Case InsertionOrgDetails.sFormNo
                Case "140", "26Q"
                    FormCode = "26Q"
                    If sResident = "" Then sResident = "N"

                Case "138", "24Q"
                    FormCode = "24Q"
                    If sResident = "" Then sResident = "N"

                Case "144", "27Q"
                    FormCode = "27Q"
                    If sResident = "" Then sResident = "Y"

                Case "143", "27EQ"
                    FormCode = "27EQ"
                    If sResident = "" Then sResident = "N"
            End Select


            Dim ReceiptType As String = "0"

            ReceiptType = getReceiptTypeFromPAN(sPanNumber)
            Dim EmployeeCategory As String = "1"
            ' sqlOrg.FormNumber was already mapped from the numeric code by GetOrganizationMaster,
            ' so a "138" file also yields category "2" here.
            If sqlOrg.FormNumber = "24Q" Then
                EmployeeCategory = "2"
            End If


            ' The key is PAN plus name, compared by the Dictionary's case-sensitive default
            ' comparer. A repeated pair in the same file skips all deductee work for that line,
            ' apart from the progress step.
            If ListDeducteeDBDuplicate.ContainsKey(sPanNumber.Trim + sDeducteeName.Trim) = False Then
                'New Fields

                lngDeducteeCount = lngDeducteeCount + 1
                intMaxPanSeqNumber = intMaxPanSeqNumber + 1
                ' Built from the first five PAN characters and the zero-padded sequence. For
                ' example, PAN "ABCDE1234F" with sequence 43 gives "ABCDE00043". A PAN shorter
                ' than five characters throws here.
                Dim sPanRefNumber As String = sPanNumber.Substring(0, 5) & intMaxPanSeqNumber.ToString("D5")


                sQry = "SELECT DeducteeID FROM DeducteeMaster WHERE PAN='{0}' AND OrgID='{1}'"
                sQry = String.Format(sQry, sPanNumber, sPRetTokenNo)
                ' Looks up the PAN only for this OrgId. Statements queued earlier in this run are
                ' not yet executed, so they cannot be found here.
                maxcan = DataAccessLayer.ClsDLDataManager.GetScalarValue(sQry)
                If maxcan.Trim = "" Then
                    If bOrgPresent Then
                        NeedToShowDeducteeNotPresentMessage = True
                    End If

                    ' These org fields are set inside the loop, so a file with no matching DD line
                    ' leaves sOrgID unset for the challan builder.
                    InsertionOrgDetails.sOrgID = Convert.ToString(sPRetTokenNo)
                    InsertionOrgDetails.sOrgName = sOrgName
                    InsertionOrgDetails.sOrgTan = sTAN

                    Dim obDeductee As New DeducteeDetails
                    obDeductee.sPAN = sPanNumber
                    obDeductee.sName = sDeducteeName
                    ' The new Guid is used both in the DeducteeMaster insert below and, through
                    ' the list, by ProcessForDeducteeDetails, which keeps the transaction rows
                    ' linked to this deductee.
                    obDeductee.sDeducteeID = Convert.ToString(Guid.NewGuid)
                    ListDeducteeDetailsToInsert.ListOfDeducteeDetailsToInsert.Add(obDeductee)
                    Dim sDedAddress As String = ""

                    ' Registering PAN plus name stops a second DD line for the same deductee from
                    ' inserting another master row.
                    ListDeducteeDBDuplicate.Add(sPanNumber.Trim + sDeducteeName.Trim, sDeducteeName.Trim)

                    sQry = "INSERT INTO [dbo].[DeducteeMaster] (OrgID, DeducteeID, DeducteeCode, LastName, FirstName, MiddleName, FlatNo, Premises, Road, Area, City, [State], PinCode, PAN, DateofJoining, RetirementDate, "
                    sQry += "DateofBirth, Gender, FatherName, EmailId, Designation, Occupation, RecptType, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, DeducteeType, PanRefNumber, AutoNumber, "
                    'new fields
                    sQry += "RecordFlag, PanUpdateFlag, PanvalidFlag, PanCountUpdate, FlagPanVerify, TraceDBName, DedAddress, DedContact, DedTIN, PermanentEstablishment, IsDeducteeResident, "
                    'new fields
                    sQry += "SpeciNonSpeci, EMPCODE, DedISDCode, D_EmpRefNumPPO) "

                    ' DeducteeCode is inserted unquoted, as a number. The joining date is 1 April
                    ' of the tax-year prefix and the retirement date is 31 March of the
                    ' assessment-year prefix. For example, 202324 and 202425 give 01-04-2023 and
                    ' 31-03-2024.
                    sQry += String.Format("VALUES ('{0}', '{1}', {2}, '', '{3}', '', '', '', '', '', '', '', '', '{4}', '{5}', '{6}', ", sPRetTokenNo, obDeductee.sDeducteeID, lngDeducteeCount, sDeducteeName, sPanNumber, ConvertDateForSQL("01-04-" & Convert.ToString(CInt(sqlOrg.TaxYear / 100))), ConvertDateForSQL("31-03-" & Convert.ToString(CInt(sqlOrg.AssessmentYear / 100))))
                    ' The birth date is set to 1 April, 30 years before the assessment-year
                    ' prefix. For example, an assessment year of 202425 gives 01-04-1994. The
                    ' employee category goes into DeducteeType, and the new sequence is written
                    ' both in PanRefNumber and as AutoNumber.
                    sQry += String.Format("'{0}', '0', '', '{1}', '', '', '{2}', '{3}', '{4}', '{5}', '{6}', '0', '{7}', '{8}', '{9}', ", ConvertDateForSQL("01-04-" & Convert.ToString(CInt(sqlOrg.AssessmentYear / 100) - 30)), sEMPCODE, ReceiptType, My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), EmployeeCategory, sPanRefNumber, intMaxPanSeqNumber)
                    'new fields
                    ' The file gives no employee code (EMPCODE): the deductee is known by its Sr. No., as one entered on the deductee form,
                    ' so that the Annexure II import finds it by the exported EMP CODE.
                    sQry += String.Format("'{0}', '1', 1, '{1}', 0, '', '{2}', '{3}', '{4}', '{5}', '{6}', '', '{7}', '', '')", sDedRecordFlag, sDedISDCode, sContact, sAddress, sEmail, svalid, sResident, lngDeducteeCount)

                    QueriesToInsert.Add(sQry)

                    '---------------------------------------------------------

                    sQry = "INSERT INTO [dbo].[DeducteeMasterRevised] (OrgID, DeducteeID, DeducteeCode, LastName, FirstName, MiddleName, FlatNo, Premises, Road, Area, City, [State], PinCode, PAN, DateofJoining, RetirementDate, "
                    sQry += "DateofBirth, Gender, FatherName, EmailId, Designation, Occupation, RecptType, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, DeducteeType, PanRefNumber, AutoNumber, "
                    sQry += "RecordFlag, PanUpdateFlag, PanvalidFlag, PanCountUpdate, DedAddress, DedContact, DedTIN, PermanentEstablishment, IsDeducteeResident, "
                    sQry += "SpeciNonSpeci, EMPCODE, DedISDCode, D_EmpRefNumPPO, [Quarter]) "

                    sQry += String.Format("VALUES ('{0}', '{1}', {2}, '', '{3}', '', '', '', '', '', '', '', '', '{4}', '{5}', '{6}', ", sPRetTokenNo, obDeductee.sDeducteeID, lngDeducteeCount, sDeducteeName, sPanNumber, ConvertDateForSQL("01-04-" & Convert.ToString(CInt(sqlOrg.TaxYear / 100))), ConvertDateForSQL("31-03-" & Convert.ToString(CInt(sqlOrg.AssessmentYear / 100))))
                    sQry += String.Format("'{0}', '0', '', '{1}', '', '', '{2}', '{3}', '{4}', '{5}', '{6}', '0', '{7}', '{8}', '{9}', ", ConvertDateForSQL("01-04-" & Convert.ToString(CInt(sqlOrg.AssessmentYear / 100) - 30)), sEMPCODE, ReceiptType, My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), EmployeeCategory, sPanRefNumber, intMaxPanSeqNumber)

                    sQry += String.Format("'{0}', '1', 1, '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '', '', '', '', '{7}')", sDedRecordFlag, sDedISDCode, sContact, sAddress, sEmail, svalid, sResident, InsertionOrgDetails.sQuarter)
                    QueriesToInsert.Add(sQry)

                Else
                    ' The deductee already exists in DeducteeMaster, so no master row is inserted;
                    ' only its id is collected, and a revised row is added once per PAN.
                    InsertionOrgDetails.sOrgID = Convert.ToString(sPRetTokenNo)
                    InsertionOrgDetails.sOrgName = sOrgName
                    InsertionOrgDetails.sOrgTan = sTAN

                    Dim obDeductee As New DeducteeDetails
                    obDeductee.sPAN = sPanNumber
                    obDeductee.sName = sDeducteeName

                    ' Placeholder PANs can be shared by many deductees, so the name must also
                    ' match. A real PAN identifies the deductee alone.
                    If sPanNumber = "PANNOTAVBL" Or sPanNumber = "PANAPPLIED" Or sPanNumber = "PANINVALID" Then
                        obDeductee.sDeducteeID = DataAccessLayer.ClsDLDataManager.GetScalarValue(String.Format("SELECT DeducteeID FROM DeducteeMaster WHERE OrgID='{0}' AND PAN='{1}' AND FirstName='{2}'", sPRetTokenNo, sPanNumber, sDeducteeName))
                    Else
                        obDeductee.sDeducteeID = DataAccessLayer.ClsDLDataManager.GetScalarValue(String.Format("SELECT DeducteeID FROM DeducteeMaster WHERE OrgID='{0}' AND PAN='{1}'", sPRetTokenNo, sPanNumber))
                    End If


                    ' Added on every line that reaches this branch, so the list can hold repeats.
                    ' ProcessForDeducteeDetails takes the first match.
                    ListDeducteeDetailsToInsert.ListOfDeducteeDetailsToInsert.Add(obDeductee)
                    ' This branch uses a PAN-only key, separate from the PAN-plus-name keys above,
                    ' so it limits the revised insert to one per PAN without affecting the outer
                    ' check.
                    If ListDeducteeDBDuplicate.ContainsKey(sPanNumber.Trim) = False Then

                        sQry = "INSERT INTO [dbo].[DeducteeMasterRevised] (OrgID, DeducteeID, DeducteeCode, LastName, FirstName, MiddleName, FlatNo, Premises, Road, Area, City, [State], PinCode, PAN, DateofJoining, RetirementDate, "
                        sQry += "DateofBirth, Gender, FatherName, EmailId, Designation, Occupation, RecptType, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, DeducteeType, PanRefNumber, AutoNumber, "
                        sQry += "RecordFlag, PanUpdateFlag, PanvalidFlag, PanCountUpdate, DedAddress, DedContact, DedTIN, PermanentEstablishment, IsDeducteeResident, "
                        sQry += "SpeciNonSpeci, EMPCODE, DedISDCode, D_EmpRefNumPPO, [Quarter]) "

                        ' The DeducteeCode, PanRefNumber and AutoNumber values here come from the
                        ' counters just advanced, not from the stored DeducteeMaster row.
                        sQry += String.Format("VALUES ('{0}', '{1}', {2}, '', '{3}', '', '', '', '', '', '', '', '', '{4}', '{5}', '{6}', ", sPRetTokenNo, obDeductee.sDeducteeID, lngDeducteeCount, sDeducteeName, sPanNumber, ConvertDateForSQL("01-04-" & Convert.ToString(CInt(sqlOrg.TaxYear / 100))), ConvertDateForSQL("31-03-" & Convert.ToString(CInt(sqlOrg.AssessmentYear / 100))))
                        sQry += String.Format("'{0}', '0', '', '{1}', '', '', '{2}', '{3}', '{4}', '{5}', '{6}', '0', '{7}', '{8}', '{9}', ", ConvertDateForSQL("01-04-" & Convert.ToString(CInt(sqlOrg.AssessmentYear / 100) - 30)), sEMPCODE, ReceiptType, My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), EmployeeCategory, sPanRefNumber, intMaxPanSeqNumber)

                        sQry += String.Format("'{0}', '1', 1, '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '', '', '', '', '{7}')", sDedRecordFlag, sDedISDCode, sContact, sAddress, sEmail, svalid, sResident, InsertionOrgDetails.sQuarter)
                        QueriesToInsert.Add(sQry)

                        ListDeducteeDBDuplicate.Add(sPanNumber.Trim, sDeducteeName.Trim)

                    End If

                End If '-----Deductee Check end
            End If 'Duplication end

            ' Each DD match advances the same counter the line loop uses. This is the second half
            ' of the doubled progress range.
            intCounter += 1

            FrmFVUImport.pbr.Value = intCounter
            Dialog2.prsbr.Value = intCounter
            Application.DoEvents()

        Next 'Pan
        ' Returns the shared list itself, not a copy.
        Return QueriesToInsert
    End Function

    ''' <summary>
    ''' Builds, for one CD line, main and revised challan header rows and the two serial rows under
    ''' one fresh challan Guid. It also records that Guid against the line's sequence field, so DD
    ''' lines can find it. It reads the org id, form, year and quarter from InsertionOrgDetails, so
    ''' CheckDeducteePresents must already have run.
    ''' </summary>
    Public Function ProcessForChallans(ByVal elements As String()) As List(Of String)
        ' Quotes are doubled in every field first, so each value can go straight into a quoted SQL
        ' literal.
        elements = elements.Select(Function(v) v.Replace("'", "''")).ToArray()
        'First get the current challanID 
        Dim sChallanNumber As String = IIf(IsTextFileProcess, elements(16), elements(11))
        ' Returns an empty string for indices past the end, so short lines fall back to the blank
        ' defaults below instead of throwing.
        Dim getElementValue As Func(Of Integer, String) = Function(index) If(index < elements.Length, elements(index), "")
        Dim SafeGuid As String = Convert.ToString(Guid.NewGuid)
        Dim sChaBookEntry As String = ""

        ' Characters 2 and 3 of the 8-digit date are taken. For example, "15062023" gives "06". VB
        ' "And" evaluates elements(18) even in the non-text layout, so every CD line needs at
        ' least 19 fields.
        If elements(17) <> "" Then
            sChaBookEntry = elements(17).Substring(2, 2)
        End If

        If IsTextFileProcess And elements(18) <> "" Then
            sChaBookEntry = elements(18).Substring(2, 2)
        End If

        ' The quarter then overrides the date-derived value: 1 gives 6, 2 gives 9, 3 gives 12 and
        ' 4 gives 3. The date value survives only when the quarter is none of these.
        Select Case InsertionOrgDetails.sQuarter
            Case "1"
                sChaBookEntry = 6
            Case "2"
                sChaBookEntry = 9
            Case "3"
                sChaBookEntry = 12
            Case "4"
                sChaBookEntry = 3
        End Select

        Dim sFormNo As String = InsertionOrgDetails.sFormNo

        ' For text files the numeric form codes are mapped to letter codes. IsDeducteeResident,
        ' which this class does not declare, is given a default only while it is empty, so its
        ' first value persists across calls.
        If IsTextFileProcess = True Then


            Select Case InsertionOrgDetails.sFormNo
                Case "140", "26Q"
                    sFormNo = "26Q"
                    If IsDeducteeResident = "" Then IsDeducteeResident = "Y"

                Case "138", "24Q"
                    sFormNo = "24Q"
                    If IsDeducteeResident = "" Then IsDeducteeResident = "Y"

                Case "144", "27Q"
                    sFormNo = "27Q"
                    If IsDeducteeResident = "" Then IsDeducteeResident = "N"

                Case "143", "27EQ"
                    sFormNo = "27EQ"
                    If IsDeducteeResident = "" Then IsDeducteeResident = "Y"
            End Select
        End If

        ' Every amount below follows the same rule: a blank or missing field becomes 0, and any
        ' other text is converted to Double. Non-numeric text throws, which aborts the import.
        Dim NewTaxDeduct As Double = 0

        If IsTextFileProcess Then
            NewTaxDeduct = If(CType(getElementValue(21), String) <> "", CType(getElementValue(21), Double), 0)
        Else
            NewTaxDeduct = If(CType(getElementValue(26), String) <> "", CType(getElementValue(26), Double), 0)
        End If


        Dim NewAmountDeposit As Double = 0

        If IsTextFileProcess Then
            NewAmountDeposit = If(CType(getElementValue(11), String) <> "", CType(getElementValue(11), Double), 0)
        Else
            NewAmountDeposit = If(CType(getElementValue(26), String) <> "", CType(getElementValue(26), Double), 0)
        End If

        Dim NewIncomeTax As Double = 0

        If IsTextFileProcess Then
            NewIncomeTax = If(CType(getElementValue(7), String) <> "", CType(getElementValue(7), Double), 0)
        Else
            NewIncomeTax = If(CType(getElementValue(21), String) <> "", CType(getElementValue(21), Double), 0)
        End If

        Dim NewSurcharge As Double = 0

        If IsTextFileProcess Then
            NewSurcharge = If(CType(getElementValue(11), String) <> "", CType(getElementValue(11), Double), 0)
        Else
            NewSurcharge = If(CType(getElementValue(26), String) <> "", CType(getElementValue(26), Double), 0)
        End If

        Dim NewEducationCess As Double = 0

        If IsTextFileProcess Then
            NewEducationCess = If(CType(getElementValue(8), String) <> "", CType(getElementValue(8), Double), 0)
        Else
            NewEducationCess = If(CType(getElementValue(24), String) <> "", CType(getElementValue(24), Double), 0)
        End If


        Dim NewShec As Double = 0

        If IsTextFileProcess Then
            NewShec = If(CType(getElementValue(10), String) <> "", CType(getElementValue(10), Double), 0)
        Else
            NewShec = If(CType(getElementValue(39), String) <> "", CType(getElementValue(39), Double), 0)
        End If

        Dim NewInterest As Double = 0

        If IsTextFileProcess Then
            NewInterest = If(CType(getElementValue(9), String) <> "", CType(getElementValue(9), Double), 0)
        Else
            NewInterest = If(CType(getElementValue(25), String) <> "", CType(getElementValue(25), Double), 0)
        End If

        Dim NewOther As Double = 0

        If IsTextFileProcess Then
            NewOther = If(CType(getElementValue(23), String) <> "", CType(getElementValue(23), Double), 0)
        Else
            NewOther = If(CType(getElementValue(33), String) <> "", CType(getElementValue(33), Double), 0)
        End If

        Dim NewPenalty As Double = 0

        If IsTextFileProcess Then
            NewPenalty = If(CType(getElementValue(24), String) <> "", CType(getElementValue(24), Double), 0)
        Else
            NewPenalty = If(CType(getElementValue(34), String) <> "", CType(getElementValue(34), Double), 0)
        End If

        Dim NewTotalAmount As Double = 0

        If IsTextFileProcess Then
            NewTotalAmount = If(CType(getElementValue(24), String) <> "", CType(getElementValue(24), Double), 0)
        Else
            NewTotalAmount = If(CType(getElementValue(39), String) <> "", CType(getElementValue(39), Double), 0)
        End If
        Dim strChallenRcptNo As String = ""
        If IsTextFileProcess Then
            ' The receipt number passes through Double, which drops leading zeros, and is then
            ' padded back to seven characters. For example, "0012345" becomes 12345 and then
            ' "0012345", while a blank becomes "0000000".
            strChallenRcptNo = If(CType(getElementValue(14), String) <> "", CType(getElementValue(14), Double), 0)
        Else
            strChallenRcptNo = If(CType(getElementValue(15), String) <> "", CType(getElementValue(15), Double), 0)
        End If

        strChallenRcptNo = strChallenRcptNo.ToString.PadLeft(7, "0")
        Dim DateDeposit As String = ""
        If IsTextFileProcess Then
            ' The eight-digit deposit date becomes dd-mm-yyyy shaped text for ConvertDateForSQL.
            ' For example, "15062023" becomes "15-06-2023".
            DateDeposit = elements(18).Insert(2, "-").Insert(5, "-")
        Else
            DateDeposit = elements(17).Insert(2, "-").Insert(5, "-")
        End If


        ' Converted to Integer and then narrowed to Short, so a sequence above 32767 throws an
        ' overflow, and non-numeric text throws a cast error.
        Dim srno As Short = CType(elements(2), Integer)
        Dim ChanCateClda As String = ""
        If IsTextFileProcess Then
            ChanCateClda = elements(12)
        Else
            ChanCateClda = elements(36)
        End If

        Dim DeducteeRefNumber As String = ""

        If IsTextFileProcess Then
            ' Going through Double drops leading zeros. For example, "007" is stored as "7", and a
            ' blank is stored as "0".
            DeducteeRefNumber = If(CType(getElementValue(22), String) <> "", CType(getElementValue(22), Double), 0)
        Else
            DeducteeRefNumber = If(CType(getElementValue(40), String) <> "", CType(getElementValue(40), Double), 0)
        End If


        ' Field 0 is kept as the challan status indicator. Field 3 becomes the sequence key that
        ' DD lines use to find this challan.
        Dim challan_status_indic As String = elements(0)
        Dim srno1 As String = elements(3)
        Dim CheckEmployee As String = ""

        If IsTextFileProcess Then
            CheckEmployee = "0"
        Else
            ' In the non-text layout a status of "M" in field 8 sets CheckEmployee to "1". Text
            ' files always get "0" and the status "U".
            CheckEmployee = IIf(elements(8) = "M", "1", "0")
        End If


        Dim challan_status As String = ""
        If IsTextFileProcess Then
            challan_status = "U"
        Else
            challan_status = elements(8)
        End If

        ' Only the first CD line with a given sequence is registered. A later duplicate still gets
        ' its own header rows under a new Guid, but DD lines resolve to the first one. The VB "="
        ' in the lambda follows Option Compare Text.
        If ChallanIdsInserted.ChallanIdsInserted.Any(Function(x) x.DD_FVU_Sequence = srno1) = False Then
            ChallanIdsInserted.ChallanIdsInserted.Add(New ChallansInsertedDetails() With {.DD_FVU_Sequence = srno1, .sCurrentChallanNum = sChallanNumber, .sChallanId = SafeGuid})
        End If


        Dim sQrhead As String

        sQrhead = "INSERT INTO HeadEntryTaxDeposit2013 (Orgid, Challanid, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, RecordType, FinYear, ChallanMonth, "
        sQrhead += "SectionCode, FormCode, TaxDeductedAmount, TaxActuallyDeposited, IncomeTax, Surcharge, EducationCess, Shec, Interest, Others, Penalty, TotalAmount, ChallanNo, "
        sQrhead += "BSRCode, DateDeposit, CheckEmployee, Corrected, BookEntry, Companyflag, RowNO, ChallanKey, Recpt24G, DDOSeq, CH_Qtr, RecordFlag, Interest1, "
        'new fields
        sQrhead += "Others1, TDSFileBookEntry, MinorHead, ChSrno, Fvu_lineno, FVu_ch_sequenceno, challan_status_indic, FeeDep, CHBulkUpdFlag, ChallanStatus) "
        'new fields
        sQrhead += String.Format("VALUES('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', 0, 0, '{6}', '{7}', '', '{8}', ", InsertionOrgDetails.sOrgID, SafeGuid, My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), CInt(InsertionOrgDetails.sFinYear.Substring(0, 4)), sChaBookEntry, sFormNo)
        ' A category value of "B" is written as 1 and anything else as 0. The sequence and serial
        ' number are inserted unquoted, as numbers.
        sQrhead += String.Format("'{0}', '{1}', '{2}', 0, 0, 0, '{3}', '{4}', '{5}', '{6}', '{7}', '{8}', '{9}', 0, 0, {10}, {11}, '{12}', '', '', '', '{13}', 'O', ", NewTaxDeduct, NewAmountDeposit, NewIncomeTax, NewEducationCess, NewShec, NewInterest, NewSurcharge, sChallanNumber, strChallenRcptNo, ConvertDateForSQL(DateDeposit), IIf(ChanCateClda = "B", 1, 0), srno1, srno, InsertionOrgDetails.sQuarter)
        sQrhead += String.Format("'{0}', '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', {8}, 0, '{9}') ", NewOther, NewPenalty, ChanCateClda, DeducteeRefNumber, srno1, challan_status_indic, srno1, CheckEmployee, NewTotalAmount, challan_status)

        QueriesToInsert.Add(sQrhead)

        ' The revised header repeats the main header's values under the same challan Guid.
        sQrhead = "INSERT INTO HeadEntryTaxDepositRevised (Orgid, Challanid, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, RecordType, FinYear, ChallanMonth, "
        sQrhead += "SectionCode, FormCode, TaxDeductedAmount, TaxActuallyDeposited, IncomeTax, Surcharge, EducationCess, Shec, Interest, Others, Penalty, TotalAmount, ChallanNo, "
        sQrhead += "BSRCode, DateDeposit, CheckEmployee, Corrected, BookEntry, Companyflag, RowNO, ChallanKey, Recpt24G, DDOSeq, CH_Qtr, RecordFlag, Interest1, "
        'new fields
        sQrhead += "Others1, TDSFileBookEntry, MinorHead, ChSrno, Fvu_lineno, FVu_ch_sequenceno, challan_status_indic, FeeDep, CHBulkUpdFlag, ChallanStatus) "
        'new fields
        sQrhead += String.Format("VALUES('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', 0, 0, '{6}', '{7}', '', '{8}', ", InsertionOrgDetails.sOrgID, SafeGuid, My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), CInt(InsertionOrgDetails.sFinYear.Substring(0, 4)), sChaBookEntry, sFormNo)
        sQrhead += String.Format("'{0}', '{1}', '{2}', 0, 0, 0, '{3}', '{4}', '{5}', '{6}', '{7}', '{8}', '{9}', 0, 0, {10}, {11}, '{12}', '', '', '', '{13}', 'O', ", NewTaxDeduct, NewAmountDeposit, NewIncomeTax, NewEducationCess, NewShec, NewInterest, NewSurcharge, sChallanNumber, strChallenRcptNo, ConvertDateForSQL(DateDeposit), IIf(ChanCateClda = "B", 1, 0), srno1, srno, InsertionOrgDetails.sQuarter)
        sQrhead += String.Format("'{0}', '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', {8}, 0, '{9}') ", NewOther, NewPenalty, ChanCateClda, DeducteeRefNumber, srno1, challan_status_indic, srno1, CheckEmployee, NewTotalAmount, challan_status)

        QueriesToInsert.Add(sQrhead)

        ' These inserts have no column list, so the Guid and sequence must match the table's
        ' column order.
        sQrhead = String.Format("INSERT INTO ChallanSerial VALUES('{0}', '{1}')", SafeGuid, srno1)
        QueriesToInsert.Add(sQrhead)

        sQrhead = String.Format("INSERT INTO ChallanSerialRevised VALUES('{0}', '{1}')", SafeGuid, srno1)
        QueriesToInsert.Add(sQrhead)
        Return QueriesToInsert

    End Function

    ''' <summary>
    ''' Builds, for one DD line, a main and a revised transaction row and two serial rows, linked by
    ''' a fresh transaction Guid. The challan is found through the sequence registered by
    ''' ProcessForChallans, and the deductee through the list filled by CheckDeducteePresents. If
    ''' either lookup fails, member access on Nothing throws and the import aborts.
    ''' </summary>
    Public Function ProcessForDeducteeDetails(ByVal elements As String()) As List(Of String)
        elements = elements.Select(Function(v) v.Replace("'", "''")).ToArray()

        Dim sQr As Object
        Dim sDeducteeResident As String = ""

        If elements.Length > 43 Then
            sDeducteeResident = elements(43)
        End If

        Dim sFormNo As String = InsertionOrgDetails.sFormNo

        ' Only letter codes are matched here; GetOrganizationMaster has already mapped the four
        ' numeric codes. When the file gives no residency, 27Q defaults to "N" and the other forms
        ' to "Y".
        Select Case InsertionOrgDetails.sFormNo
            Case "26Q"
                If sDeducteeResident = "" Then
                    sDeducteeResident = "Y"
                End If
            Case "24Q"
                If sDeducteeResident = "" Then
                    sDeducteeResident = "Y"
                End If
            Case "27Q"
                If sDeducteeResident = "" Then
                    sDeducteeResident = "N"
                End If
            Case "27EQ"
                If sDeducteeResident = "" Then
                    sDeducteeResident = "Y"
                End If
        End Select

        'Read the Deductee Details  
        Dim ChallanSequence As String = elements(3)
        If IsTextFileProcess Then
            ChallanSequence = elements(2)
        End If

        Dim Sonline_doc_no As String = elements(2)
        Dim sPanNumber As String = ""
        Dim Section_code As String = ""
        Dim DatePostedinODS As String = ""
        Dim Date_payment As String = ""
        Dim ReconGroupID As String = "0"
        Dim sRecordFlag As String = ""
        Dim amt_payment As Double = 0
        Dim TaxAmount As String = "0"
        Dim Challanid As String = ""
        ' Field 4 fills both the acknowledgement value and the reference number columns.
        Dim Ackno As String = elements(4)
        Dim ODSDeductRefNumber As String = elements(4)
        Dim sDeducteeName As String = ""
        Dim CertificateNo As String = ""
        Dim LineNO As String = elements(0)
        Dim TDSDTAARate As String = ""
        Dim Alloted_challan_sno As String = ""
        Dim oChallanid As String = ""
        Dim NonfilerRate As String = "0"
        Dim TaxRate As String = "0"
        Dim mode As String = "0"
        Dim ODSReconBy As String = "0.00"
        Dim ODSReconDate As String = "0.00"
        Dim ODSreconAmt1 As String = "0.00"
        Dim ODSreconAmt2 As String = "0.00"
        Dim IsBonus As String = "0"
        Dim IsSalary As String = "0"
        Dim IsProcessed As String = "0"
        Dim WhetherDeducteeFiled As String = ""
        Dim ODSUserId As String = ""
        Dim ODSSystemPost As String = ""
        Dim CH_id_reco As String = ""
        Dim ODSRecoFlag As String = "0"
        Dim ODSreconAmt3 As String = ""
        Dim Numoftermented As String = ""
        Dim AuditNote As String = ""

        ' The text layout reads fields 7, 8, 14, 18, 19, 23 and 31 without length checks, so a
        ' text DD line needs at least 32 fields. The other fields are guarded by length tests and
        ' keep their defaults when absent.
        If IsTextFileProcess Then
            sDeducteeName = elements(8)
            If elements.Length > 32 Then
                CertificateNo = elements(32)
            End If
            If elements.Length > 29 Then
                TDSDTAARate = elements(29)
            End If
            sPanNumber = elements(7)
            Section_code = elements(14)
            DatePostedinODS = elements(18).Insert(2, "-").Insert(5, "-")
            If elements.Length > 27 Then
                ReconGroupID = elements(27)
            End If
            ' A blank group id becomes "0", the same as when the field is absent.
            If ReconGroupID = "" Then
                ReconGroupID = "0"
            End If
            sRecordFlag = elements(5)

            ' For 26Q, 27Q and 27EQ the payment date is field 26, or field 18 when field 26 is
            ' blank. Field 26 is read before any length test, so the line must reach it.
            If sFormNo = "26Q" Or sFormNo = "27Q" Or sFormNo = "27EQ" Then
                If elements(26) = "" Then
                    If elements.Length > 18 Then
                        Date_payment = elements(18).Insert(2, "-").Insert(5, "-")
                    End If
                Else
                    If elements.Length > 26 Then
                        Date_payment = elements(26).Insert(2, "-").Insert(5, "-")
                    End If
                End If
            ElseIf sFormNo = "24Q" Then
                ' For 24Q the posted date is replaced by field 26 only when that field has exactly
                ' eight characters, and the payment date also comes from field 26.
                If elements.Length > 26 Then
                    If elements(26).Length = 8 Then
                        DatePostedinODS = elements(26).Insert(2, "-").Insert(5, "-")
                    End If
                End If
                If elements.Length > 24 Then
                    Date_payment = elements(26).Insert(2, "-").Insert(5, "-")
                End If
            End If

            ' Implicit conversion from String to Double throws on blank or non-numeric text, so
            ' the payment amount must always be present.
            amt_payment = elements(19)
            ' Converted to Double and stored back as text, so "1500.00" becomes "1500" and a blank
            ' becomes "0".
            TaxAmount = CDbl(IIf(elements(23) = "", "0", elements(23)))

            If elements.Length > 15 Then
                Alloted_challan_sno = elements(15)
            End If

            If elements.Length > 31 Then
                oChallanid = elements(28)
            End If

            If elements.Length > 30 Then
                ODSReconBy = IIf(elements(30) = "", "0.00", elements(30))
            End If

            If elements.Length > 25 Then
                ODSReconDate = IIf(elements(25) = "", "0.00", elements(25))
            End If
            If elements.Length > 23 Then
                ODSreconAmt1 = CDbl(IIf(elements(23) = "", "0.00", elements(23)))
            End If
            If elements.Length > 24 Then
                ODSreconAmt2 = CDbl(IIf(elements(24) = "", "0.00", elements(24)))
            End If
            If elements.Length > 11 Then
                IsBonus = elements(11)
            End If
            If elements.Length > 16 Then
                IsSalary = elements(16)
            End If

            If elements.Length > 35 Then
                ODSUserId = elements(35)
            End If

            If elements.Length > 36 Then
                ODSSystemPost = elements(36)
            End If
            ' A value of "0" is treated the same as an empty value.
            If ODSSystemPost = "0" Then
                ODSSystemPost = ""
            End If

            If elements.Length > 41 Then
                CH_id_reco = elements(41)
            End If

            If elements.Length > 27 Then
                ODSRecoFlag = elements(27)
            End If

            If ODSRecoFlag = "" Then
                ODSRecoFlag = "0"
            End If

            If elements.Length > 20 Then
                ' "Y" in field 13 becomes "1"; anything else becomes "0".
                ODSreconAmt3 = IIf(elements(13) = "Y", "1", "0")
            End If

            If elements.Length > 42 Then
                Numoftermented = elements(42)
            End If

            If elements.Length > 17 Then
                ' A blank field is stored as "Y".
                AuditNote = IIf(elements(17) = "", "Y", (elements(17)))
            End If

            Try
                ' The tax rate is the first non-empty value among fields 51 to 53, and the
                ' non-filer rate the first among 49 to 51. Fields past the end simply yield
                ' nothing, so a short line gives Nothing, which becomes "0". For example, fields
                ' 51 to 53 of "", "2", "" give "2".
                TaxRate = elements.Skip(51).Take(3).FirstOrDefault(Function(x) x <> "")

                If String.IsNullOrEmpty(TaxRate) = True Then
                    TaxRate = "0"
                End If
                NonfilerRate = elements.Skip(49).Take(3).FirstOrDefault(Function(x) x <> "")
                If String.IsNullOrEmpty(NonfilerRate) = True Then
                    NonfilerRate = "0"
                End If

            Catch ex As Exception
            End Try


            ' SFormCode is not declared in this class. In the text layout "Y" becomes "1" and any
            ' other value is kept as it stands.
            If SFormCode = "24Q" Then
                If elements.Length > 11 Then
                    IsProcessed = IIf(elements(11) = "Y", "1", elements(11))
                End If
                If elements.Length > 17 Then
                    mode = elements(17)
                End If
            Else
                If elements.Length > 11 Then
                    IsProcessed = IIf(elements(11) = "Y", "1", elements(11))
                End If

                If elements.Length > 17 Then
                    mode = elements(17)
                End If
            End If

            WhetherDeducteeFiled = elements(31)
        Else
            sDeducteeName = elements(12)
            If elements.Length > 34 Then
                CertificateNo = elements(34)
            End If
            If elements.Length > 35 Then
                TDSDTAARate = elements(35)
            End If
            sPanNumber = elements(9)
            If elements.Length > 33 Then
                Section_code = elements(33)
            End If
            DatePostedinODS = elements(22).Insert(2, "-").Insert(5, "-")
            If elements.Length > 25 Then
                ReconGroupID = elements(25)
            End If
            If ReconGroupID = "" Then
                ReconGroupID = "0"
            End If
            sRecordFlag = elements(5)

            ' For 26Q, 27Q and 27EQ the payment date is field 23, or field 22 when field 23 is
            ' blank.
            If sFormNo = "26Q" Or sFormNo = "27Q" Or sFormNo = "27EQ" Then
                If elements(23) = "" Then
                    If elements.Length > 22 Then
                        Date_payment = elements(22).Insert(2, "-").Insert(5, "-")
                    End If
                Else
                    If elements.Length > 23 Then
                        Date_payment = elements(23).Insert(2, "-").Insert(5, "-")
                    End If
                End If
            ElseIf sFormNo = "24Q" Then
                If elements.Length > 23 Then
                    If elements(23).Length = 8 Then
                        DatePostedinODS = elements(23).Insert(2, "-").Insert(5, "-")
                    End If
                End If
                If elements.Length > 24 Then
                    Date_payment = elements(24).Insert(2, "-").Insert(5, "-")
                End If
            End If

            amt_payment = elements(21)
            TaxAmount = CDbl(IIf(elements(16) = "", "0", elements(16)))

            If elements.Length > 36 Then
                Alloted_challan_sno = elements(36)
            End If
            If elements.Length > 37 Then
                oChallanid = elements(37)
            End If
            If elements.Length > 14 Then
                ODSReconBy = IIf(elements(14) = "", "0.00", elements(14))
            End If
            If elements.Length > 15 Then
                ODSReconDate = IIf(elements(15) = "", "0.00", elements(15))
            End If
            If elements.Length > 18 Then
                ODSreconAmt1 = CDbl(IIf(elements(18) = "", "0.00", elements(18)))
            End If
            If elements.Length > 18 Then
                ODSreconAmt2 = CDbl(IIf(elements(18) = "", "0.00", elements(18)))
            End If
            If elements.Length > 31 Then
                IsBonus = elements(31)
            End If
            If elements.Length > 38 Then
                IsSalary = elements(38)
            End If
            If elements.Length > 39 Then
                ODSUserId = elements(39)
            End If
            If elements.Length > 37 Then
                ODSSystemPost = elements(37)
            End If
            If ODSSystemPost = "0" Then
                ODSSystemPost = ""
            End If
            If elements.Length > 41 Then
                CH_id_reco = elements(41)
            End If
            If elements.Length > 25 Then
                ODSRecoFlag = elements(25)
            End If
            If ODSRecoFlag = "" Then
                ODSRecoFlag = "0"
            End If
            ' "Y" in field 54 becomes "1"; anything else, including an absent field, leaves a
            ' present field as "0" and an absent one as empty.
            If elements.Length > 54 Then
                ODSreconAmt3 = IIf(elements(54) = "Y", "1", "0")
            End If
            If elements.Length > 42 Then
                Numoftermented = elements(42)
            End If
            If elements.Length > 44 Then
                AuditNote = IIf(elements(44) = "", "Y", (elements(44)))
            End If

            Try
                TaxRate = elements.Skip(51).Take(3).FirstOrDefault(Function(x) x <> "")

                If String.IsNullOrEmpty(TaxRate) = True Then
                    TaxRate = "0"
                End If
                NonfilerRate = elements.Skip(49).Take(3).FirstOrDefault(Function(x) x <> "")
                If String.IsNullOrEmpty(NonfilerRate) = True Then
                    NonfilerRate = "0"
                End If

            Catch ex As Exception
            End Try

            ' In this layout the processed flag is strictly "1" or "0". For 24Q it comes from
            ' field 30 and the mode from field 35; for other forms they come from fields 26 and
            ' 55.
            If SFormCode = "24Q" Then
                If elements.Length > 30 Then
                    IsProcessed = IIf(elements(30) = "Y", "1", "0")
                End If
                If elements.Length > 35 Then
                    mode = elements(35)
                End If
            Else
                If elements.Length > 26 Then
                    IsProcessed = IIf(elements(26) = "Y", "1", "0")
                End If
                If elements.Length > 55 Then
                    mode = elements(55)
                End If
            End If
            WhetherDeducteeFiled = elements(29)
        End If

        ' FirstOrDefault returns Nothing when no CD line registered this sequence, and the member
        ' access then throws. The sequence is compared with VB "=", so the comparison is
        ' case-insensitive.
        Challanid = ChallanIdsInserted.ChallanIdsInserted.FirstOrDefault(Function(x) x.DD_FVU_Sequence = ChallanSequence).sChallanId
        Dim sChallanNumber As String = ChallanIdsInserted.ChallanIdsInserted.FirstOrDefault(Function(x) x.DD_FVU_Sequence = ChallanSequence).sCurrentChallanNum
        Dim DeducteeID As String = ""
        ' Matches on PAN, and also on name for the three placeholder PANs, mirroring how
        ' CheckDeducteePresents stored them. The first matching entry wins, and an unrecorded PAN
        ' throws on the member access.
        DeducteeID = ListDeducteeDetailsToInsert.ListOfDeducteeDetailsToInsert.FirstOrDefault(Function(x) x.sPAN = sPanNumber AndAlso If(sPanNumber = "PANNOTAVBL" Or sPanNumber = "PANAPPLIED" Or sPanNumber = "PANINVALID", x.sName = sDeducteeName, True)).sDeducteeID
        ' One transaction Guid is shared by the main row, the revised row and both serial rows.
        Dim SafeGuid As String = Convert.ToString(Guid.NewGuid)

        Dim sbQuery As New StringBuilder
        ' The column list and the value list are built in matching pieces. Each Append's
        ' placeholders line up, in order, with the columns named in the corresponding text, so
        ' adding a column means changing both sides at the same position.
        sbQuery.Append("INSERT INTO [dbo].[DeducteeTransactions2013]([Orgid],[Transactionid],[Challanid],[DeducteeId],[SectionCode],[Finyear],[RecState],[RecordType], ")
        sbQuery.Append("[posted],[DatePosted],[Option1],[PaymentAmount],[DateTaxDeducted],[DateAmountPaid],[BookEntry],[SurchargeCheck],[TDSRateOriginal], ")
        sbQuery.Append("[SurchargeRateOriginal],[ECRateOriginal],[SHECRateOriginal],[TDSRateUser],[SurchargeRateUser],[ECRateUser],[SHECRateUser],[TDSAmtOriginal], ")
        sbQuery.Append("[SurchargeAmtOriginal],[ECAmtOriginal],[SHECAmtOriginal],[TotalAmtOriginal],[TDSAmtUser],[SurchargeAmtUser],[ECAmtUser],[SHECAmtUser],[TotalAmtUser], ")
        sbQuery.Append("[Interest],[PaymentDesc],[FormCode],[ExpenseCapitalOutgo],[AmtTaxDeductedPresRate],[AmtTaxDeductedLessPresRate],[TotalTaxDeductedorCollected], ")
        sbQuery.Append("[TotalTaxdeposited],[ReasonforNonDeduction],[TotalValueofPurchase],[FlagRevised],[Flagtype],[CreatedBy],[Createdon],[LastUpdatedBy],[LastUpdatedOn], ")
        sbQuery.Append("[ReportStatus],[Reliefreturn],[Annuxre],[DDqtr],[DD_status_indicator],[RecordFlag],[DTAmtFlag],[PanUpdateFlag],[TorgRate],[DDTypeT],[DDNameT], ")
        sbQuery.Append("[PanCountUpdate],[SurCheck2],[SurCheck3],[CertificateNo],[TDSDTAARate],[Natureofremittance],[UNIACKNO],[CountryMade],[DD_Fvu_lineno], ")
        sbQuery.Append("[DD_FVU_ch_sequenceno],[DD_FVU_dd_sequenceno],[BulkUpdFlag],[EmailId],[DedAddress],[DedContact],[DedTIN],[FVUMode],[PermanentEstablishment], ")
        sbQuery.Append("[IsDeducteeResident],[AmtPaidExeedOneCrore],[AmtPaidExeedTwentyLakh],[IsNotFiledThreePreceeding],[SurCheck4],[SurCheck5],[IsTDSliable27EQ], ")
        sbQuery.Append("[TaxCollectible206C],[TaxDeductible206C],[NonFiler206AB_CCA],[IsNewRegime],[DefaultDPNRates],[LRSRemittance],[IsThreshHold],[DownloadUrl], ")
        sbQuery.Append("[IsGrossedUp],[IsTotalAmountDeposited],ActualConsoAmt) ")
        sbQuery.Append(String.Format("VALUES('{0}','{1}','{2}','{3}','{4}','{5}',0,0, ", InsertionOrgDetails.sOrgID, SafeGuid, Challanid, DeducteeID, Section_code, InsertionOrgDetails.sFinYear.Substring(0, 4)))
        sbQuery.Append(String.Format("'','{0}','','{1}','{2}','{3}',0,0,'{4}', ", ConvertDateForSQL(DatePostedinODS), amt_payment, ConvertDateForSQL(DatePostedinODS), ConvertDateForSQL(Date_payment), ReconGroupID))
        sbQuery.Append(String.Format("0.00, 0.00, 0.00, '{0}', '{1}', 0.00, 0.00, 0.00, ", ODSRecoFlag, ODSReconBy))
        sbQuery.Append(String.Format("0.00, 0.00, 0.00, 0.00, '{0}', 0, 0, 0, '{1}', ", TaxAmount, TaxAmount))
        sbQuery.Append(String.Format("0, '', '{0}', 0, 0, 0, '{1}', ", sFormNo, ODSreconAmt1))
        sbQuery.Append(String.Format("'{0}', '{1}', 0, 0, 0, '{2}', '{3}', '{4}', '{5}', ", ODSreconAmt2, WhetherDeducteeFiled, My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now)))
        sbQuery.Append(String.Format("0, '{0}', '', '{1}', 0, '{2}', '', '', '{3}', 2, '{4}', ", Ackno, InsertionOrgDetails.sQuarter, sRecordFlag, ODSRecoFlag, sDeducteeName))
        sbQuery.Append(String.Format("'{0}', 0, 0, '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', ", IsBonus, CertificateNo, TDSDTAARate, Alloted_challan_sno, oChallanid, IsSalary, LineNO))
        sbQuery.Append(String.Format("'{0}', '{1}', 0, '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', ", ChallanSequence, ODSDeductRefNumber, ODSUserId, CH_id_reco, ODSSystemPost, Numoftermented, sRecordFlag, AuditNote))
        sbQuery.Append(String.Format("'{0}', '{1}', '{2}', '', 0, 0, 0, ", sDeducteeResident, NonfilerRate, TaxRate))
        sbQuery.Append(String.Format("0, 0, 0, '{0}', 0, 0, 1, '', ", ODSreconAmt3))
        ' ActualConsoAmt is inserted unquoted, as CDbl of the reconciled amount. The default
        ' "0.00" gives 0.
        sbQuery.Append(String.Format("'{0}', '{1}', {2} ) ", IsProcessed, mode, CDbl(ODSreconAmt2)))
        QueriesToInsert.Add(sbQuery.ToString())

        sbQuery = New StringBuilder
        ' The revised table's column list omits DefaultDPNRates and DownloadUrl, so its value tail
        ' below is two items shorter than the main row's.
        sbQuery.Append("INSERT INTO [dbo].[DeducteeTransactionsRevised]([Orgid],[Transactionid],[Challanid],[DeducteeId],[SectionCode],[Finyear],[RecState],[RecordType], ")
        sbQuery.Append("[posted],[DatePosted],[Option1],[PaymentAmount],[DateTaxDeducted],[DateAmountPaid],[BookEntry],[SurchargeCheck],[TDSRateOriginal], ")
        sbQuery.Append("[SurchargeRateOriginal],[ECRateOriginal],[SHECRateOriginal],[TDSRateUser],[SurchargeRateUser],[ECRateUser],[SHECRateUser],[TDSAmtOriginal], ")
        sbQuery.Append("[SurchargeAmtOriginal],[ECAmtOriginal],[SHECAmtOriginal],[TotalAmtOriginal],[TDSAmtUser],[SurchargeAmtUser],[ECAmtUser],[SHECAmtUser],[TotalAmtUser], ")
        sbQuery.Append("[Interest],[PaymentDesc],[FormCode],[ExpenseCapitalOutgo],[AmtTaxDeductedPresRate],[AmtTaxDeductedLessPresRate],[TotalTaxDeductedorCollected], ")
        sbQuery.Append("[TotalTaxdeposited],[ReasonforNonDeduction],[TotalValueofPurchase],[FlagRevised],[Flagtype],[CreatedBy],[Createdon],[LastUpdatedBy],[LastUpdatedOn], ")
        sbQuery.Append("[ReportStatus],[Reliefreturn],[Annuxre],[DDqtr],[DD_status_indicator],[RecordFlag],[DTAmtFlag],[PanUpdateFlag],[TorgRate],[DDTypeT],[DDNameT], ")
        sbQuery.Append("[PanCountUpdate],[SurCheck2],[SurCheck3],[CertificateNo],[TDSDTAARate],[Natureofremittance],[UNIACKNO],[CountryMade],[DD_Fvu_lineno], ")
        sbQuery.Append("[DD_FVU_ch_sequenceno],[DD_FVU_dd_sequenceno],[BulkUpdFlag],[EmailId],[DedAddress],[DedContact],[DedTIN],[FVUMode],[PermanentEstablishment], ")
        sbQuery.Append("[IsDeducteeResident],[AmtPaidExeedOneCrore],[AmtPaidExeedTwentyLakh],[IsNotFiledThreePreceeding],[SurCheck4],[SurCheck5],[IsTDSliable27EQ], ")
        sbQuery.Append("[TaxCollectible206C],[TaxDeductible206C],[NonFiler206AB_CCA],[IsNewRegime],[LRSRemittance],[IsThreshHold], ")
        sbQuery.Append("[IsGrossedUp],[IsTotalAmountDeposited],ActualConsoAmt) ")
        sbQuery.Append(String.Format("VALUES('{0}','{1}','{2}','{3}','{4}','{5}',0,0, ", InsertionOrgDetails.sOrgID, SafeGuid, Challanid, DeducteeID, Section_code, InsertionOrgDetails.sFinYear.Substring(0, 4)))
        sbQuery.Append(String.Format("'','{0}','','{1}','{2}','{3}',0,0,'{4}', ", ConvertDateForSQL(DatePostedinODS), amt_payment, ConvertDateForSQL(DatePostedinODS), ConvertDateForSQL(Date_payment), ReconGroupID))
        sbQuery.Append(String.Format("0.00, 0.00, 0.00, '{0}', '{1}', 0.00, 0.00, 0.00, ", ODSRecoFlag, ODSReconBy))
        sbQuery.Append(String.Format("0.00, 0.00, 0.00, 0.00, '{0}', 0, 0, 0, '{1}', ", TaxAmount, TaxAmount))
        sbQuery.Append(String.Format("0, '', '{0}', 0, 0, 0, '{1}', ", sFormNo, ODSreconAmt1))
        sbQuery.Append(String.Format("'{0}', '{1}', 0, 0, 0, '{2}', '{3}', '{4}', '{5}', ", ODSreconAmt2, WhetherDeducteeFiled, My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now), My.MySettings.Default.gCurrentUserID, ConvertDateForSQL(Date.Now)))
        sbQuery.Append(String.Format("0, '{0}', '', '{1}', 0, '{2}', '', '', '{3}', 2, '{4}', ", Ackno, InsertionOrgDetails.sQuarter, sRecordFlag, ODSRecoFlag, sDeducteeName))
        sbQuery.Append(String.Format("'{0}', 0, 0, '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', ", IsBonus, CertificateNo, TDSDTAARate, Alloted_challan_sno, oChallanid, IsSalary, LineNO))
        sbQuery.Append(String.Format("'{0}', '{1}', 0, '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', ", ChallanSequence, ODSDeductRefNumber, ODSUserId, CH_id_reco, ODSSystemPost, Numoftermented, sRecordFlag, AuditNote))
        sbQuery.Append(String.Format("'{0}', '{1}', '{2}', '', 0, 0, 0, ", sDeducteeResident, NonfilerRate, TaxRate))
        sbQuery.Append(String.Format("0, 0, 0, '{0}', 0, 1, ", ODSreconAmt3))
        sbQuery.Append(String.Format("'{0}', '{1}', {2}) ", IsProcessed, mode, CDbl(ODSreconAmt2)))
        QueriesToInsert.Add(sbQuery.ToString())

        ' The serial rows tie the challan Guid, the challan sequence and the transaction Guid
        ' together. They have no column list, so the order must match the table.
        sQr = String.Format("INSERT INTO ChallanTranSerial VALUES('{0}', '{1}', '{2}')", Challanid, ChallanSequence, SafeGuid)
        QueriesToInsert.Add(sQr)

        sQr = String.Format("INSERT INTO ChallanTranSerialRevised VALUES('{0}', '{1}', '{2}')", Challanid, ChallanSequence, SafeGuid)
        QueriesToInsert.Add(sQr)

        Return QueriesToInsert

    End Function

    ''' <summary>
    ''' Splits the BH line by caret and copies fields by position into an OrganizationMaster.
    ''' Numeric fields are converted only when non-blank, and non-numeric text throws. As a side
    ''' effect it writes the assessment year, tax year and mapped form number into
    ''' InsertionOrgDetails, which every later builder reads.
    ''' </summary>
    Public Function GetOrganizationMaster(ByVal orgEntry As String, Optional OrgID As String = "") As OrganizationMaster

        Dim elements As String() = orgEntry.Split("^")

        Dim sOrgMstDetails As New OrganizationMaster
        ' A supplied id is kept so updates target the existing organization. A blank id gets a new
        ' Guid.
        If OrgID.Trim <> "" Then
            sOrgMstDetails.OrgId = OrgID
        Else
            sOrgMstDetails.OrgId = Convert.ToString(Guid.NewGuid)
        End If

        ' Indices past the end of the line return an empty string, so short BH lines yield blanks
        ' and zeros instead of exceptions.
        Dim getElementValue As Func(Of Integer, String) = Function(index) If(index < elements.Length, elements(index), "")
        sOrgMstDetails.LineNumber = If(getElementValue(0) = "", 0, Convert.ToInt16(getElementValue(0)))
        sOrgMstDetails.RecordType = getElementValue(1)
        sOrgMstDetails.BatchNumber = If(getElementValue(2) <> "", Convert.ToInt32(getElementValue(2)), 0)
        sOrgMstDetails.ChallanCount = If(getElementValue(3) <> "", Convert.ToInt32(getElementValue(3)), 0)
        sOrgMstDetails.FormNumber = getElementValue(4)
        sOrgMstDetails.TransactionType = getElementValue(5)
        sOrgMstDetails.BatchUpdationIndicator = getElementValue(6)
        sOrgMstDetails.OriginalTokenNumber = getElementValue(7)
        sOrgMstDetails.PreviousTokenNumber = getElementValue(8)
        sOrgMstDetails.TAN = getElementValue(12)
        sOrgMstDetails.PAN = getElementValue(14)
        sOrgMstDetails.AssessmentYear = If(getElementValue(15) <> "", Convert.ToInt32(getElementValue(15)), 0)

        sOrgMstDetails.TaxYear = If(getElementValue(16) <> "", Convert.ToInt32(getElementValue(16)), 0)
        sOrgMstDetails.Period = getElementValue(17)
        sOrgMstDetails.DeductorName = getElementValue(18)
        ' A blank country defaults to "INDIA".
        sOrgMstDetails.DeductorCountryName = IIf(getElementValue(19) <> "", getElementValue(19), "INDIA")
        sOrgMstDetails.DeductorAddress1 = getElementValue(20)
        sOrgMstDetails.DeductorAddress2 = getElementValue(21)
        sOrgMstDetails.DeductorAddress3 = getElementValue(22)
        sOrgMstDetails.DeductorAddress4 = getElementValue(23)
        sOrgMstDetails.DeductorAddress5 = getElementValue(24)
        ' A blank state field gives 0; otherwise the code is translated through GetSysCode.
        sOrgMstDetails.DeductorStateCode = If(getElementValue(25) = "", 0, New GenricClass.StateRevised().GetSysCode(getElementValue(25)))
        sOrgMstDetails.DeductorPincode = If(getElementValue(26) <> "", Convert.ToInt32(getElementValue(26)), 0)
        sOrgMstDetails.DeductorEmail = getElementValue(27)
        sOrgMstDetails.DeductorCountryCode = If(getElementValue(28) = "", 0, Convert.ToInt16(getElementValue(28)))
        sOrgMstDetails.DeductorContactNumber = getElementValue(29)
        sOrgMstDetails.DeductorType = getElementValue(31)
        sOrgMstDetails.ResponsiblePersonName = getElementValue(32)
        sOrgMstDetails.ResponsiblePersonDesignation = getElementValue(33)
        sOrgMstDetails.ResponsiblePersonAddress1 = getElementValue(34)
        sOrgMstDetails.ResponsiblePersonAddress2 = getElementValue(35)
        sOrgMstDetails.ResponsiblePersonAddress3 = getElementValue(36)
        sOrgMstDetails.ResponsiblePersonAddress4 = getElementValue(37)
        sOrgMstDetails.ResponsiblePersonAddress5 = getElementValue(38)
        sOrgMstDetails.ResponsiblePersonState = If(getElementValue(39) = "", 0, Convert.ToInt16(getElementValue(39)))
        sOrgMstDetails.ResponsiblePersonPIN = If(getElementValue(40) <> "", Convert.ToInt32(getElementValue(40)), 0)
        sOrgMstDetails.ResponsiblePersonEmail = getElementValue(41)
        sOrgMstDetails.ResponsibleCountryName = getElementValue(42)
        sOrgMstDetails.ResponsiblePersonCountryCode = If(getElementValue(43) = "", 0, Convert.ToInt16(getElementValue(43)))
        sOrgMstDetails.ResponsiblePersonContactNumber = getElementValue(44)
        sOrgMstDetails.BatchTotalDeposit = If(getElementValue(46) <> "", Convert.ToDecimal(getElementValue(46)), 0)
        sOrgMstDetails.RegularStatementFiled = getElementValue(51)

        sOrgMstDetails.ResponsiblePersonPAN = getElementValue(58)

        sOrgMstDetails.MinistryName = getElementValue(59)
        sOrgMstDetails.MinistryNameOthers = getElementValue(60)
        sOrgMstDetails.GSTN = getElementValue(68)
        sOrgMstDetails.AIN = getElementValue(67)

        InsertionOrgDetails.sAssessmentYear = sOrgMstDetails.AssessmentYear
        ' The integer tax year is stored as text. For example, 202324 becomes "202324", whose
        ' first four characters other methods use as the year, and 0 becomes "0", which is too
        ' short for that.
        InsertionOrgDetails.sFinYear = sOrgMstDetails.TaxYear
        ' The four numeric form codes become their letter codes; any other value passes through
        ' unchanged.
        Select Case sOrgMstDetails.FormNumber
            Case "140"
                sOrgMstDetails.FormNumber = "26Q"
            Case "138"
                sOrgMstDetails.FormNumber = "24Q"
            Case "144"
                sOrgMstDetails.FormNumber = "27Q"
            Case "143"
                sOrgMstDetails.FormNumber = "27EQ"
        End Select
        InsertionOrgDetails.sFormNo = sOrgMstDetails.FormNumber
        Return sOrgMstDetails
    End Function

    ''' <summary>
    ''' Builds the authorised-person values from BH fields 32 to 58. The PRId comes from the
    ''' database when the organization already has a person; failing that, the passed PrID is used,
    ''' and otherwise a new Guid. Orgid is set only when an existing or passed id is used.
    ''' </summary>
    Public Function GetAuthorizedPersonDetails(ByVal orgEntry As String, OrgID As String, Optional PrID As String = "") As AuthorizedPerson

        Dim elements As String() = orgEntry.Split("^")

        Dim sAuthorizedPerson As New AuthorizedPerson
        Dim PersonID As String = ""

        ' Lookup errors are swallowed, leaving PersonID empty, which falls through to the passed
        ' id or a new Guid.
        Try
            PersonID = DataAccessLayer.ClsDLDataManager.GetScalarValue(String.Format("SELECT PRId FROM OrgAuthorisedPersons WHERE Orgid='{0}'", OrgID))
        Catch ex As Exception

        End Try

        ' A stored PRId always overrides the one passed in, so callers cannot force a different id
        ' while a row exists.
        If PersonID <> "" Then
            PrID = PersonID
        End If

        If PrID.Trim <> "" Then
            sAuthorizedPerson.Orgid = OrgID
            sAuthorizedPerson.PRId = PrID

        Else
            sAuthorizedPerson.PRId = Convert.ToString(Guid.NewGuid)
        End If

        Dim getElementValue As Func(Of Integer, String) = Function(index) If(index < elements.Length, elements(index), "")

        ' The same field fills both the signatory name and the responsible person.
        sAuthorizedPerson.NameSignatory = getElementValue(32)
        sAuthorizedPerson.ResponPerson = getElementValue(32)
        sAuthorizedPerson.PRDesignation = getElementValue(33)
        sAuthorizedPerson.PRFlatNo = getElementValue(34)
        sAuthorizedPerson.PRPremises = getElementValue(35)
        sAuthorizedPerson.PRRoad = getElementValue(36)
        sAuthorizedPerson.PRArea = getElementValue(37)
        sAuthorizedPerson.PRCity = getElementValue(38)
        sAuthorizedPerson.PRState = If(getElementValue(39) = "", 0, New GenricClass.StateRevised().GetSysCode(getElementValue(39)))
        sAuthorizedPerson.PRPin = If(getElementValue(40) <> "", Convert.ToInt32(getElementValue(40)), 0)
        sAuthorizedPerson.PREmail = getElementValue(41)
        sAuthorizedPerson.CountryName = IIf(getElementValue(42) <> "", getElementValue(42), "INDIA")

        ' Field 44 fills both the phone and the mobile number.
        sAuthorizedPerson.PRPhone = getElementValue(44)
        sAuthorizedPerson.prmobileno = getElementValue(44)
        sAuthorizedPerson.PRPan = getElementValue(58)
        ' A blank std code gives 0; non-numeric text, or a value beyond the Int16 range, throws.
        sAuthorizedPerson.PRStdCOde = If(getElementValue(43) = "", 0, Convert.ToInt16(getElementValue(43)))
        Return sAuthorizedPerson
    End Function

    ''' <summary>
    ''' Filled piecemeal by GetOrganizationMaster and CheckDeducteePresents. The year fields hold
    ''' integers converted to text.
    ''' </summary>
    Public Class InsertionConsoDetails
        Public sOrgID As String
        Public sOrgName As String
        Public sOrgTan As String
        Public sAssessmentYear As String
        Public sFinYear As String
        Public sFormNo As String
        Public sQuarter As String
    End Class

    ''' <summary>
    ''' A list wrapper whose entries CheckDeducteePresents adds and ProcessForDeducteeDetails
    ''' searches by PAN and name.
    ''' </summary>
    Public Class DeducteeDetailsToInsert
        Public ListOfDeducteeDetailsToInsert As New List(Of DeducteeDetails)
    End Class

    ''' <summary>
    ''' Links a PAN and name from the file to the DeducteeID used in DeducteeMaster and the
    ''' transaction rows.
    ''' </summary>
    Public Class DeducteeDetails
        Public sDeducteeID As String
        Public sPAN As String
        Public sName As String
    End Class

    Public Class ChallansListInserted
        Public ChallanIdsInserted As New List(Of ChallansInsertedDetails)
    End Class

    ''' <summary>
    ''' One registered CD line: its sequence field, its challan number and the Guid used as
    ''' Challanid in every related row.
    ''' </summary>
    Public Class ChallansInsertedDetails
        Public sCurrentChallanNum As String
        Public sChallanId As String
        Public DD_FVU_Sequence As String
    End Class

End Class
