' Imports the organisation header from a TDS spreadsheet into organisation, TDS-detail and
' authorised-person tables, using the sheet row whose F2 column is 'BH' as the only source.
' SetOrgData reads a few header values first (column count, organisation type, two state codes),
' then builds INSERT ... SELECT statements that copy sheet columns straight into tables qualified
' by ImportTdsExcel.ExcMyDb. When the caller passes no organisation id, a new id is created and
' base tables are filled as well as the "Revised" tables; with an existing id, only the Revised
' tables get rows. For old-format files or organisation type "O" the user is asked to continue and
' supplies missing fields through OrgTypeForImport, whose results come back through the
' ImportTdsExcel fields. The form's progress bar is advanced by 10 after each stage.
Option Compare Text

Imports System.IO
Imports System.Windows.Forms
Imports DataAccessLayer
Imports System.IO.Compression
Imports Newtonsoft
Imports Telerik.WinControls
Imports ValreLixetLib
Imports Telerik.WinControls.UI
Imports GenerateSelectionQuary
Imports Microsoft.Office.Interop


Partial Public Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' iOrgId is in/out: blank means "create a new organisation", and the generated GUID is written
    ''' back for the caller; a non-blank id only adds Revised rows under that id. OldExit is set
    ''' True when the user declines the old-file prompt, in which case the sheet file is deleted and
    ''' this form is closed and disposed before returning.
    ''' </summary>
    Private Sub SetOrgData(ByRef iOrgId As String, ByRef OldExit As Boolean)
        Dim iExcQuery As String = ""

        Dim iStCode As Integer = 0, iDtCode As Integer = 0
        ' Generated once so the base and Revised authorised-person rows for this import share the
        ' same PRID.
        Dim iPreRespId As String = Guid.NewGuid.ToString

        Dim iExcTab As DataTable
        Dim nOrgLen As Integer = 0, iOrgType As String = ""
        Dim ibOrgMaster As Boolean = False, ibOrgDataImp As Boolean = False

        ' Rows(0) below needs at least one 'BH' row; with none, the indexer throws before anything
        ' is written. The column count taken here decides which optional columns (55 to 60) the
        ' later inserts include.
        iExcTab = ImportTdsExcel.GetExcTable("Select * From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'")
        nOrgLen = iExcTab.Columns.Count
        ' Zero-based index 31 is the 32nd column, the one the inserts read as [F32] for OrgType;
        ' "O" here triggers the old-file path.
        iOrgType = iExcTab.Rows(0).Item(31).ToString
        iExcTab = Nothing

        ' Each stage adds 10: a new organisation adds up to 90 in total, an existing one 60, so
        ' the bar's range must allow the caller's starting value plus these steps.
        pbr.Value += 10
        Application.DoEvents()

        ' The state code from F26 is mapped through Stt.GetSysCode and also kept in the form field
        ' StCode for use after this method returns.
        iStCode = Stt.GetSysCode(ImportTdsExcel.GetExcScalarValue("Select CINT([F26]) From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"))
        StCode = iStCode

        pbr.Value += 10
        Application.DoEvents()

        ' F40 holds the responsible person's state, mapped the same way and written as PRState.
        iDtCode = Stt.GetSysCode(ImportTdsExcel.GetExcScalarValue("Select CINT([F40]) From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"))

        pbr.Value += 10
        Application.DoEvents()

        ' Trim runs before Len, so an id made only of spaces is treated as blank and replaced.
        If (Len(iOrgId.Trim) = 0) Then
            ibOrgDataImp = False
            iOrgId = Guid.NewGuid.ToString

            ' Old FVU files and type "O" headers lack the extra organisation fields, so the user
            ' must supply them instead of reading them from the sheet.
            If iOldFvu Or iOrgType.Trim.ToUpper = "O" Then
                If (ShowMessage("Data successfully Imported, However, Data Imported from old TDS file" & vbCrLf &
                                   "Kindly fill the neccessary details, Do you wish to continue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No) Then
                    ' Cancelling cleans up the sheet connection and file here, so the caller
                    ' should check OldExit and stop.
                    OldExit = True
                    ImportTdsExcel.CloseExcConn(True)
                    ImportTdsExcel.DeleteExcFile()
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                Else
                    ' Cleared so that values left by an earlier import are not reused if the
                    ' dialog is closed without entering them.
                    ImportTdsExcel.ExcMinName = ""
                    ImportTdsExcel.ExcOrgType = ""
                    ImportTdsExcel.ExcPaoCode = ""
                    ImportTdsExcel.ExcDdoCode = ""
                    ImportTdsExcel.ExcMinNameOth = ""
                    ImportTdsExcel.ExcPaoRegNo = ""
                    ImportTdsExcel.ExcDdoRegNo = ""

                    Me.Enabled = False
                    OrgTypeForImport.WindowState = FormWindowState.Normal
                    OrgTypeForImport.TopLevel = True
                    OrgTypeForImport.ExcImport = True
                    OrgTypeForImport.ShowInTaskbar = False
                    ' ShowDialog blocks until OrgTypeForImport closes; the insert below reads
                    ' whatever it left in the ImportTdsExcel fields.
                    OrgTypeForImport.ShowDialog(Me)
                    OrgTypeForImport.Activate()
                    OrgTypeForImport.BringToFront()

                    ' Typed values are embedded with single quotes doubled, and PAO registration
                    ' number passes through Val, so blank or non-numeric text becomes 0.
                    ' Timestamps use #...# date literals built from Now.
                    iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMaster] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                                "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn], " &
                                "[PAOCode], [DDOCode], [MinistryName], [MinistryNameOther], [PAORegistrationNo], [DDORegistrationNo]) Select '" &
                                iOrgId & "', [F19], '" & Replace(ImportTdsExcel.ExcOrgType, "'", "''") & "', [F21], [F22], [F23], [F24], [F25], " &
                                iStCode & ", [F27], [F28], '" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" &
                                My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & Replace(ImportTdsExcel.ExcPaoCode, "'", "''") & "', '" &
                                Replace(ImportTdsExcel.ExcDdoCode, "'", "''") & "', '" & Replace(ImportTdsExcel.ExcMinName, "'", "''") & "', '" &
                                Replace(ImportTdsExcel.ExcMinNameOth, "'", "''") & "', " & Val(ImportTdsExcel.ExcPaoRegNo) & ", '" &
                                Replace(ImportTdsExcel.ExcDdoRegNo, "'", "''") & "' From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
                    ' Marks that the dialog values were used, so OrganizationMasterRevised is
                    ' filled with the same values just below and the later Revised block is
                    ' skipped.
                    ibOrgMaster = True
                End If
            Else
                ' Each optional column is added only if the sheet has enough columns. Example: 57
                ' columns gives PAOCode, DDOCode and MinistryName from F55, F56 and
                ' CSTR(Val(F57)); 60 or more adds all six.
                If (nOrgLen >= 55) Then
                    iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMaster] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                                    "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn]" &
                                    IIf(nOrgLen >= 55, ", [PAOCode]", "") & IIf(nOrgLen >= 56, ", [DDOCode]", "") & IIf(nOrgLen >= 57, ", [MinistryName]", "") &
                                    IIf(nOrgLen >= 58, ", [MinistryNameOther]", "") & IIf(nOrgLen >= 59, ", [PAORegistrationNo]", "") & IIf(nOrgLen >= 60, ", [DDORegistrationNo]", "") &
                                    ") Select '" & iOrgId & "', [F19], [F32], [F21], [F22], [F23], [F24], [F25], " & iStCode & ", [F27], [F28], '" &
                                     My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#" &
                                     IIf(nOrgLen >= 55, ", [F55]", "") & IIf(nOrgLen >= 56, ", [F56]", "") & IIf(nOrgLen >= 57, ", CSTR(Val([F57]))", "") &
                                     IIf(nOrgLen >= 58, ", [F58]", "") & IIf(nOrgLen >= 59, ", IIF(LEN(CSTR([F59])) = 0, 0, CINT([F59]))", "") &
                                     IIf(nOrgLen >= 60, ", [F60]", "") & " From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
                Else
                    ' Sheets with fewer than 55 columns carry no PAO/DDO/ministry data, so only
                    ' the core address and audit columns are written.
                    iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMaster] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                                    "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn]" &
                                    ") Select '" & iOrgId & "', [F19], [F32], [F21], [F22], [F23], [F24], [F25], " & iStCode & ", [F27], [F28], '" & My.Settings.gCurrentUserID & "', " &
                                    "CONVERT(datetime, '" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "', 120), '" & My.Settings.gCurrentUserID & "', " &
                                    "CONVERT(datetime, '" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "', 120) From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
                End If
            End If

            ' One statement reads the sheet and writes the target table, inserting one row per
            ' 'BH' row, all under the same OrgId.
            ImportTdsExcel.ExecuteExcQuery(iExcQuery)

            pbr.Value += 10
            Application.DoEvents()

            ' Only the dialog path writes the Revised master here, since the dialog values exist
            ' only for this run.
            If ibOrgMaster = True Then
                iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMasterRevised] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                            "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn], " &
                            "[PAOCode], [DDOCode], [MinistryName], [MinistryNameOther], [PAORegistrationNo], [DDORegistrationNo]) Select '" &
                            iOrgId & "', [F19], '" & Replace(ImportTdsExcel.ExcOrgType, "'", "''") & "', [F21], [F22], [F23], [F24], [F25], " &
                            iStCode & ", [F27], [F28], '" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" &
                            My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & Replace(ImportTdsExcel.ExcPaoCode, "'", "''") & "', '" &
                            Replace(ImportTdsExcel.ExcDdoCode, "'", "''") & "', '" & Replace(ImportTdsExcel.ExcMinName, "'", "''") & "', '" &
                            Replace(ImportTdsExcel.ExcMinNameOth, "'", "''") & "', " & Val(ImportTdsExcel.ExcPaoRegNo) & ", '" &
                            Replace(ImportTdsExcel.ExcDdoRegNo, "'", "''") & "' From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"

                ImportTdsExcel.ExecuteExcQuery(iExcQuery)
            End If

            ' PAN falls back to 'PANNOTAVBL' when F15 is null or blank after trimming; the two
            ' change flags become 1 only for 'Y' and 0 otherwise.
            iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrgTDSDetail] ([Orgid], [PAN], [TAN], [TDSCircle], [ChanAddResPerson], [ChangedAddLastRet], " &
                        "[Phno], [Stdcode]) Select '" & iOrgId & "', IIF(LEN(TRIM([F15])) = 0 OR [F15] Is Null, 'PANNOTAVBL', TRIM([F15])), [F13], [F48], IIF(CSTR(TRIM([F46])) = 'Y', 1, 0), IIF(CSTR(TRIM([F31])) = 'Y', 1, 0), " &
                        "[F30], [F29] From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
            ImportTdsExcel.ExecuteExcQuery(iExcQuery)

            pbr.Value += 10
            Application.DoEvents()

            ' F33 feeds both NameSignatory and ResponPerson, and PRState is the mapped code from
            ' F40 instead of a sheet column.
            iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrgAuthorisedPersons] ([Orgid], [PRID], [NameSignatory], [ResponPerson], [PRDesignation], " &
                        "[PRFlatNo], [PRPremises], [PRRoad], [PRArea], [PRCity], [PRState], [PRPin], [PRPhone], [PRFax], [PREmail], [PRStdCOde], " &
                        "[Prmobileno]) Select '" & iOrgId & "', '" & iPreRespId & "', [F33], [F33], [F34], [F35], " &
                        "[F36], [F37], [F38], [F39], " & iDtCode &
                        ", [F41], [F45], [F44], [F42], [F44], [F48] From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
            ImportTdsExcel.ExecuteExcQuery(iExcQuery)

            pbr.Value += 10
            Application.DoEvents()
        Else
            ' An existing organisation keeps its base rows; only Revised rows are added under the
            ' caller's id.
            ibOrgDataImp = True
        End If

        ' Skipped only for a new organisation on the dialog path, whose Revised master row was
        ' already inserted above.
        If (ibOrgMaster = False) Then
            If ibOrgDataImp Then
                ' Existing organisations get the same old-file prompt and dialog as new ones, but
                ' here only the Revised master is written.
                If iOldFvu Or iOrgType.Trim.ToUpper = "O" Then
                    If (ShowMessage("Data successfully Imported, However, Data Imported from old TDS file" & vbCrLf &
                                       "Kindly fill the neccessary details, Do you wish to continue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No) Then
                        OldExit = True
                        ImportTdsExcel.CloseExcConn(True)
                        ImportTdsExcel.DeleteExcFile()
                        Me.Close()
                        Me.Dispose()
                        Exit Sub
                    Else
                        ImportTdsExcel.ExcMinName = ""
                        ImportTdsExcel.ExcOrgType = ""
                        ImportTdsExcel.ExcPaoCode = ""
                        ImportTdsExcel.ExcDdoCode = ""
                        ImportTdsExcel.ExcMinNameOth = ""
                        ImportTdsExcel.ExcPaoRegNo = ""
                        ImportTdsExcel.ExcDdoRegNo = ""

                        Me.Enabled = False
                        OrgTypeForImport.WindowState = FormWindowState.Normal
                        OrgTypeForImport.TopLevel = True
                        OrgTypeForImport.ExcImport = True
                        OrgTypeForImport.ShowInTaskbar = False
                        OrgTypeForImport.ShowDialog(Me)
                        OrgTypeForImport.Activate()
                        OrgTypeForImport.BringToFront()

                        ' Same column mapping as the base insert on the dialog path, pointed at
                        ' OrganizationMasterRevised.
                        iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMasterRevised] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                                    "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn], " &
                                    "[PAOCode], [DDOCode], [MinistryName], [MinistryNameOther], [PAORegistrationNo], [DDORegistrationNo]) Select '" &
                                    iOrgId & "', [F19], '" & Replace(ImportTdsExcel.ExcOrgType, "'", "''") & "', [F21], [F22], [F23], [F24], [F25], " &
                                    iStCode & ", [F27], [F28], '" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" &
                                    My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & Replace(ImportTdsExcel.ExcPaoCode, "'", "''") & "', '" &
                                Replace(ImportTdsExcel.ExcDdoCode, "'", "''") & "', '" & Replace(ImportTdsExcel.ExcMinName, "'", "''") & "', '" &
                                Replace(ImportTdsExcel.ExcMinNameOth, "'", "''") & "', " & Val(ImportTdsExcel.ExcPaoRegNo) & ", '" &
                                Replace(ImportTdsExcel.ExcDdoRegNo, "'", "''") & "' From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
                    End If
                Else
                    ' Same column-count thresholds as the base insert, so a sheet with, say, 58
                    ' columns fills PAOCode through MinistryNameOther in the Revised row too.
                    If (nOrgLen >= 55) Then
                        iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMasterRevised] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                                    "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn]" &
                                    IIf(nOrgLen >= 55, ", [PAOCode]", "") & IIf(nOrgLen >= 56, ", [DDOCode]", "") & IIf(nOrgLen >= 57, ", [MinistryName]", "") &
                                    IIf(nOrgLen >= 58, ", [MinistryNameOther]", "") & IIf(nOrgLen >= 59, ", [PAORegistrationNo]", "") & IIf(nOrgLen >= 60, ", [DDORegistrationNo]", "") &
                                    ") Select '" & iOrgId & "', [F19], [F32], [F21], [F22], [F23], [F24], [F25], " & iStCode & ", [F27], [F28], '" &
                                     My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#" &
                                     IIf(nOrgLen >= 55, ", [F55]", "") & IIf(nOrgLen >= 56, ", [F56]", "") & IIf(nOrgLen >= 57, ", CSTR(Val([F57]))", "") &
                                     IIf(nOrgLen >= 58, ", [F58]", "") & IIf(nOrgLen >= 59, ", IIF(LEN(CSTR([F59])) = 0, 0, CINT([F59]))", "") &
                                     IIf(nOrgLen >= 60, ", [F60]", "") & " From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
                    Else
                        iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMasterRevised] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                                    "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn]" &
                                    ") Select '" & iOrgId & "', [F19], [F32], [F21], [F22], [F23], [F24], [F25], " & iStCode & ", [F27], [F28], '" & My.Settings.gCurrentUserID & "', " &
                                    "CONVERT(datetime, '" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "', 120), '" & My.Settings.gCurrentUserID & "', " &
                                    "CONVERT(datetime, '" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "', 120) From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
                    End If
                End If
            Else
                ' A new organisation that is not from an old file gets a Revised master row
                ' matching the base row written earlier.
                If (nOrgLen >= 55) Then
                    iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMasterRevised] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                                "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn]" &
                                IIf(nOrgLen >= 55, ", [PAOCode]", "") & IIf(nOrgLen >= 56, ", [DDOCode]", "") & IIf(nOrgLen >= 57, ", [MinistryName]", "") &
                                IIf(nOrgLen >= 58, ", [MinistryNameOther]", "") & IIf(nOrgLen >= 59, ", [PAORegistrationNo]", "") & IIf(nOrgLen >= 60, ", [DDORegistrationNo]", "") &
                                ") Select '" & iOrgId & "', [F19], [F32], [F21], [F22], [F23], [F24], [F25], " & iStCode & ", [F27], [F28], '" &
                                 My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#" &
                                 IIf(nOrgLen >= 55, ", [F55]", "") & IIf(nOrgLen >= 56, ", [F56]", "") & IIf(nOrgLen >= 57, ", CSTR(Val([F57]))", "") &
                                 IIf(nOrgLen >= 58, ", [F58]", "") & IIf(nOrgLen >= 59, ", IIF(LEN(CSTR([F59])) = 0, 0, CINT([F59]))", "") &
                                 IIf(nOrgLen >= 60, ", [F60]", "") & " From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
                Else
                    iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrganizationMasterRevised] ([OrgId], [OrgName], [OrgType], [FlatNo], [Premises], " &
                                "[PostOffice], [Area], [City], [State], [Pincode], [EmailId], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn]" &
                                ") Select '" & iOrgId & "', [F19], [F32], [F21], [F22], [F23], [F24], [F25], " & iStCode & ", [F27], [F28], '" & My.Settings.gCurrentUserID & "', " &
                                "CONVERT(datetime, '" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "', 120), '" & My.Settings.gCurrentUserID & "', " &
                                "CONVERT(datetime, '" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "', 120) From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
                End If
            End If

            ' Runs whichever Revised master statement the branches above built.
            ImportTdsExcel.ExecuteExcQuery(iExcQuery)

            pbr.Value += 10
            Application.DoEvents()
        End If

        ' Runs on every path that reaches here, for new and existing organisations alike, with
        ' RecordFlag 'O'; PAN and flag handling match the base OrgTDSDetail insert.
        iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrgTDSDetailRevised] ([Orgid], [PAN], [TAN], [TDSCircle], [ChanAddResPerson], [ChangedAddLastRet], " &
                    "[Phno], [Stdcode], [RecordFlag]) Select '" & iOrgId & "', IIF(LEN(TRIM([F15])) = 0 OR [F15] Is Null, 'PANNOTAVBL', TRIM([F15])), [F13], [F48], IIF(CSTR(TRIM([F46])) = 'Y', 1, 0), IIF(CSTR(TRIM([F31])) = 'Y', 1, 0), " &
                    "[F30], [F29], 'O' From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
        ImportTdsExcel.ExecuteExcQuery(iExcQuery)

        pbr.Value += 10
        Application.DoEvents()

        ' Reuses iPreRespId, so a new organisation's base and Revised person rows carry the same
        ' PRID; RecordFlag is 'O' as for the TDS detail row.
        iExcQuery = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrgAuthorisedPersonsRevised] ([Orgid], [PRID], [NameSignatory], [ResponPerson], [PRDesignation], " &
                            "[PRFlatNo], [PRPremises], [PRRoad], [PRArea], [PRCity], [PRState], [PRPin], [PRPhone], [PRFax], [PREmail], [PRStdCOde], " &
                            "[Prmobileno], [RecordFlag]) Select '" & iOrgId & "', '" & iPreRespId & "', [F33], [F33], [F34], [F35], " &
                            "[F36], [F37], [F38], [F39], " & iDtCode &
                            ", [F41], [F45], [F44], [F42], [F44], [F48], 'O' From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
        ImportTdsExcel.ExecuteExcQuery(iExcQuery)

        ' Final stage; nothing is returned, and the results reach the caller through iOrgId,
        ' OldExit, StCode and the inserted rows.
        pbr.Value += 10
        Application.DoEvents()
    End Sub
End Class
