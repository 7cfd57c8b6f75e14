' Converts one deductor header record into organization, authorised-person and TDS-detail rows
' inside the shared DatasetFVUJson object. The record arrives already split into a string array of
' positional fields. When IsOrgExist is False, the record fills a new row in each of the three
' base lists, and the same values then fill a new row in each of the three revised lists; when it
' is True, only the revised rows are added. The rows of one call are tied together by the caller's
' Orgid and by a PRID that is looked up in the OrgAuthorisedPersons table or newly generated. The
' method also leaves the financial year, quarter, TAN, organization name and form code in class
' fields, and it reports success through its Boolean result, logging any exception instead of
' throwing it.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports DBCommandwithParms
Partial Public Class ClsDLImportFvuJson


    ''' <summary>
    ''' Returns True only when every step completes; any exception, such as a too-short array, a
    ''' non-numeric state, pin or registration number, or a failed lookup, is logged and leaves the
    ''' result False. Orgid is the key written onto every row, replacing the placeholder GUIDs the
    ''' rows are created with. emitems needs at least 48 fields for the base mapping, and 69 or 70
    ''' fields for the extended PAO, DDO, alternate-contact and AIN values.
    ''' </summary>
    Public Function getOrganizationData(ByVal emitems() As String, ByVal Orgid As String) As Boolean

        Try
            ' Set first so that an exception anywhere below returns False; only the last statement
            ' of the Try block changes it to True.
            getOrganizationData = False
            Dim qtrnm As Integer
            ' The quarter text at position 17 becomes a number for the revised rows: "Q3" gives 3.
            ' Any other text, including lowercase "q3" or blank, matches no Case and leaves qtrnm
            ' at its Integer default of 0.
            Select Case emitems(17)
                Case "Q1"
                    qtrnm = 1
                Case "Q2"
                    qtrnm = 2
                Case "Q3"
                    qtrnm = 3
                Case "Q4"
                    qtrnm = 4
            End Select
            ' IsOrgExist is not set in this method; False writes both base and revised rows, while
            ' True writes revised rows only.
            If IsOrgExist = False Then
                '**********Organization dataset for non revised deductor********************
                If DatasetFVUJson.OrganizationMasterList Is Nothing Then
                    ' Each list is created on first use, so the first record imported builds it
                    ' and later calls append to the same list.
                    DatasetFVUJson.OrganizationMasterList = New List(Of etdsFvuDataSet.OrganizationMaster)
                End If
                ' The placeholder GUID is overwritten with Orgid a few lines down; the row is
                ' appended first so that its index can be taken from the list count.
                DatasetFVUJson.OrganizationMasterList.Add(New etdsFvuDataSet.OrganizationMaster() With {
                    .OrgId = Guid.NewGuid.ToString
                })
                If DatasetFVUJson.OrgAuthorisedPersonsList Is Nothing Then
                    DatasetFVUJson.OrgAuthorisedPersonsList = New List(Of etdsFvuDataSet.OrgAuthorisedPersons)
                End If
                DatasetFVUJson.OrgAuthorisedPersonsList.Add(New etdsFvuDataSet.OrgAuthorisedPersons() With {
                    .PRId = Guid.NewGuid.ToString,
                    .Orgid = Guid.NewGuid.ToString
                })

                ''**********Organization dataset for  non revised deductor descriptions********************
                If DatasetFVUJson.OrgTDSDetailList Is Nothing Then
                    DatasetFVUJson.OrgTDSDetailList = New List(Of etdsFvuDataSet.OrgTDSDetail)
                End If
                DatasetFVUJson.OrgTDSDetailList.Add(New etdsFvuDataSet.OrgTDSDetail() With
                                                        {.Orgid = Guid.NewGuid.ToString})
                ' The text at position 16 is converted to a number for the division, and CInt
                ' rounds the quotient: "201920" gives 2019.2 and then 2019. Non-numeric text
                ' throws, and the method returns False.
                FileFinYear = CInt(emitems(16) / 100)
                ' These values are stored in class fields rather than locals, so they remain after
                ' this call, and both branches set them the same way.
                FileQuarter = emitems(17)

                tan = emitems(12)
                Orgname = emitems(18)
                formcode = emitems(4)




                ' Each count minus one is the index of the row just appended. H1 alone is then
                ' used for all three base lists, which holds only while the three lists have been
                ' appended in step so that their last rows share an index.
                Dim H1 As Integer = DatasetFVUJson.OrganizationMasterList.Count - 1
                Dim H2 As Integer = DatasetFVUJson.OrgAuthorisedPersonsList.Count - 1
                Dim H3 As Integer = DatasetFVUJson.OrgTDSDetailList.Count - 1


                ' Replaces the placeholder GUIDs so that all three base rows carry the caller's
                ' key.
                DatasetFVUJson.OrgTDSDetailList(H1).Orgid = Orgid
                DatasetFVUJson.OrganizationMasterList(H1).OrgId = Orgid
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).Orgid = Orgid
                ' Reuses the PRID of a stored authorised person with this Orgid and the same
                ' responsible-person name from position 32. Single quotes in both values are
                ' doubled before they go into the SQL text.
                Dim PRID = ClsDLDataManager.GetScalarValue("Select PRID from OrgAuthorisedPersons where  Orgid='" & Replace(Orgid, "'", "''") & "' and ResponPerson='" & emitems(32).Replace("'", "''") & "' ")
                ' When the lookup yields an empty string, a fresh GUID is used instead. The same
                ' PRID is later written to the revised person row, so the base and revised rows
                ' for one record match.
                If PRID = "" Then
                    PRID = Guid.NewGuid.ToString
                End If
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRId = PRID
                DatasetFVUJson.OrgTDSDetailList(H1).TAN = emitems(12)
                ' A blank or all-space PAN at position 14 is stored as the literal "PANNOTAVBL";
                ' otherwise the trimmed value is kept, so "  ABC " becomes "ABC".
                DatasetFVUJson.OrgTDSDetailList(H1).PAN = IIf(Trim(emitems(14)) = "", "PANNOTAVBL", Trim(emitems(14)))
                ' This is the first read of position 47, so an array shorter than 48 fields throws
                ' here.
                DatasetFVUJson.OrgTDSDetailList(H1).Mob = emitems(47)
                DatasetFVUJson.OrganizationMasterList(H1).OrgName = emitems(18)
                DatasetFVUJson.OrganizationMasterList(H1).FlatNo = emitems(20)
                DatasetFVUJson.OrganizationMasterList(H1).Premises = emitems(21)
                DatasetFVUJson.OrganizationMasterList(H1).PostOffice = emitems(22)
                DatasetFVUJson.OrganizationMasterList(H1).Area = emitems(23)
                DatasetFVUJson.OrganizationMasterList(H1).City = emitems(24)
                ' Position 25 must be numeric: CInt converts it and stt.GetSysCode maps the result
                ' to the stored State. Text such as "AB" throws, and the method returns False.
                DatasetFVUJson.OrganizationMasterList(H1).State = (stt.GetSysCode(CInt(emitems(25))))
                ' The pin code must also parse through CInt, and a blank value throws.
                DatasetFVUJson.OrganizationMasterList(H1).Pincode = CInt(emitems(26))
                DatasetFVUJson.OrganizationMasterList(H1).EmailId = emitems(27)
                ' PAO, DDO and ministry fields are read from 69- and 70-field records.
                If emitems.Length = 69 Or emitems.Length = 70 Then
                    DatasetFVUJson.OrganizationMasterList(H1).PAOCode = emitems(54)
                    DatasetFVUJson.OrganizationMasterList(H1).DDOCode = emitems(55)
                    DatasetFVUJson.OrganizationMasterList(H1).MinistryName = emitems(56)
                    DatasetFVUJson.OrganizationMasterList(H1).MinistryNameOther = emitems(57)
                    ' An empty position 59 gives a registration number of 0; any other text must
                    ' parse as an Int32, or the conversion throws.
                    If Len(emitems(59).ToString) < 1 Then
                        DatasetFVUJson.OrganizationMasterList(H1).PAORegistrationNo = 0
                    Else
                        DatasetFVUJson.OrganizationMasterList(H1).PAORegistrationNo = Convert.ToInt32(emitems(59))
                    End If
                    DatasetFVUJson.OrganizationMasterList(H1).DDORegistrationNo = emitems(60)
                End If
                DatasetFVUJson.OrgTDSDetailList(H1).stdcode = emitems(28)
                DatasetFVUJson.OrgTDSDetailList(H1).Phno = emitems(29)
                ' Only an exact uppercase "Y" sets the flag; "y", "N" or blank give False.
                DatasetFVUJson.OrgTDSDetailList(H1).ChangedAddLastRet = IIf(emitems(30) = "Y", True, False)
                DatasetFVUJson.OrganizationMasterList(H1).OrgType = emitems(31)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).NameSignatory = emitems(32)
                ' Position 32 fills both NameSignatory and ResponPerson, and it is the same value
                ' the PRID lookup matched on.
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).ResponPerson = emitems(32)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRDesignation = emitems(33)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRFlatNo = emitems(34)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRPremises = emitems(35)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRRoad = emitems(36)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRArea = emitems(37)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRCity = emitems(38)
                ' As with the organization state, position 39 must be numeric before it is mapped.
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRState = (stt.GetSysCode(CInt(emitems(39))))
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRPin = CInt(emitems(40))
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PREmail = emitems(41)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRFax = emitems(43)
                ' Only 70-field records take the person's mobile number from position 42. Every
                ' other length takes position 47, the same field stored as Mob on the TDS detail.
                If emitems.Length = 70 Then
                    DatasetFVUJson.OrgAuthorisedPersonsList(H1).prmobileno = emitems(42)
                Else
                    DatasetFVUJson.OrgAuthorisedPersonsList(H1).prmobileno = emitems(47)
                End If
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRStdCOde = emitems(43)
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRPhone = emitems(44)
                DatasetFVUJson.OrgTDSDetailList(H1).ChanAddResPerson = IIf(emitems(45) = "Y", True, False)
                ' TDSCircle is always blank because no field of the record feeds it.
                DatasetFVUJson.OrgTDSDetailList(H1).TDSCircle = ""


                DatasetFVUJson.OrganizationMasterList(H1).CreatedBy = currentuser
                ' Createdon and LastUpdatedOn each call Now separately, so the two values can
                ' differ slightly.
                DatasetFVUJson.OrganizationMasterList(H1).Createdon = Now
                DatasetFVUJson.OrganizationMasterList(H1).LastUpdatedBy = currentuser
                DatasetFVUJson.OrganizationMasterList(H1).LastUpdatedOn = Now

                ' Positions 58 and 62 to 68 exist only in 69- and 70-field records, so shorter
                ' records leave these properties unset.
                If emitems.Length = 69 Or emitems.Length = 70 Then

                    ' The two import layouts place the alternate contacts differently. From text,
                    ' positions 64 to 66 fill both the organization and the person, and the AIN is
                    ' at 67. Otherwise the organization takes 62 to 64, the person takes 65 to 67,
                    ' and the AIN is at 68.
                    If IsFVUImportFromTXT = True Then
                        DatasetFVUJson.OrgTDSDetailList(H1).Altstdcode = emitems(64)
                        DatasetFVUJson.OrgTDSDetailList(H1).AltPhno = emitems(65)
                        DatasetFVUJson.OrgTDSDetailList(H1).AltEmailId = emitems(66)

                        DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRAltStdCode = emitems(64)
                        DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRAltPhone = emitems(65)
                        DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRAltEmail = emitems(66)
                        ' An AIN longer than 7 characters is dropped: "1234567" is kept, while
                        ' "12345678" becomes an empty string.
                        DatasetFVUJson.OrganizationMasterList(H1).AINCode = IIf(emitems(67).Length > 7, "", emitems(67))
                    Else
                        DatasetFVUJson.OrgTDSDetailList(H1).Altstdcode = emitems(62)
                        DatasetFVUJson.OrgTDSDetailList(H1).AltPhno = emitems(63)
                        DatasetFVUJson.OrgTDSDetailList(H1).AltEmailId = emitems(64)
                        DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRAltStdCode = emitems(65)
                        DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRAltPhone = emitems(66)
                        DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRAltEmail = emitems(67)
                        DatasetFVUJson.OrganizationMasterList(H1).AINCode = IIf(emitems(68).Length > 7, "", emitems(68))
                    End If

                    ' Position 58 is routed by length. A value of 11 or more characters becomes
                    ' TANReg on the TDS detail, while 10 or fewer, including blank, becomes the
                    ' person's PRPan, and the other property is left unset.
                    If emitems(58).Length > 10 Then
                        DatasetFVUJson.OrgTDSDetailList(H1).TANReg = emitems(58)
                    Else
                        DatasetFVUJson.OrgAuthorisedPersonsList(H1).PRPan = emitems(58)
                    End If
                End If
                ' Every row this method writes, base or revised, in either branch, is marked with
                ' RecordFlag "O".
                DatasetFVUJson.OrganizationMasterList(H1).RecordFlag = "O"
                DatasetFVUJson.OrgAuthorisedPersonsList(H1).RecordFlag = "O"
                DatasetFVUJson.OrgTDSDetailList(H1).RecordFlag = "O"
                ' A revised row seeded with Orgid is appended to each revised list, and H1 is
                ' then moved to that row.
                If DatasetFVUJson.OrganizationMasterRevisedList Is Nothing Then
                    DatasetFVUJson.OrganizationMasterRevisedList = New List(Of etdsFvuDataSet.OrganizationMasterRevised)
                End If
                DatasetFVUJson.OrganizationMasterRevisedList.Add(New etdsFvuDataSet.OrganizationMasterRevised() With {
                    .OrgId = Orgid
                })

                If DatasetFVUJson.OrgAuthorisedPersonsRevisedList Is Nothing Then
                    DatasetFVUJson.OrgAuthorisedPersonsRevisedList = New List(Of etdsFvuDataSet.OrgAuthorisedPersonsRevised)
                End If
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Add(New etdsFvuDataSet.OrgAuthorisedPersonsRevised() With {
                    .Orgid = Orgid
                })
                If DatasetFVUJson.OrgTDSDetailRevisedList Is Nothing Then
                    DatasetFVUJson.OrgTDSDetailRevisedList = New List(Of etdsFvuDataSet.OrgTDSDetailRevised)
                End If
                DatasetFVUJson.OrgTDSDetailRevisedList.Add(New etdsFvuDataSet.OrgTDSDetailRevised() With {
                    .Orgid = Orgid
                })
                ' H1 now indexes the revised lists. Their lengths can differ from the base lists
                ' because the True branch appends revised rows only, so the base index cannot be
                ' reused.
                H1 = DatasetFVUJson.OrganizationMasterRevisedList.Count - 1
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Orgid = Orgid
                DatasetFVUJson.OrganizationMasterRevisedList(H1).OrgId = Orgid
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).Orgid = Orgid

                ' Same PRID as the base person row, found or generated above.
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRId = PRID

                DatasetFVUJson.OrgTDSDetailRevisedList(H1).TAN = emitems(12)
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).PAN = IIf(Trim(emitems(14)) = "", "PANNOTAVBL", Trim(emitems(14)))
                ' Mob on the TDS detail always comes from position 47, whatever the record length.
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Mob = emitems(47)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).OrgName = emitems(18)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).FlatNo = emitems(20)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Premises = emitems(21)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).PostOffice = emitems(22)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Area = emitems(23)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).City = emitems(24)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).State = (stt.GetSysCode(CInt(emitems(25))))
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Pincode = CInt(emitems(26))
                DatasetFVUJson.OrganizationMasterRevisedList(H1).EmailId = emitems(27)
                ' Unlike base rows, revised rows also receive the numeric quarter and FileFinYear.
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Quarter = qtrnm
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Finyear = FileFinYear
                ' This mirrors the base mapping field for field. A change to a field position
                ' above must be repeated here and again in the IsOrgExist branch.
                If emitems.Length = 69 Or emitems.Length = 70 Then
                    DatasetFVUJson.OrganizationMasterRevisedList(H1).PAOCode = emitems(54)
                    DatasetFVUJson.OrganizationMasterRevisedList(H1).DDOCode = emitems(55)
                    DatasetFVUJson.OrganizationMasterRevisedList(H1).MinistryName = emitems(56)
                    DatasetFVUJson.OrganizationMasterRevisedList(H1).MinistryNameOther = emitems(57)
                    If Len(emitems(59).ToString) < 1 Then
                        DatasetFVUJson.OrganizationMasterRevisedList(H1).PAORegistrationNo = 0
                    Else
                        DatasetFVUJson.OrganizationMasterRevisedList(H1).PAORegistrationNo = Convert.ToInt32(emitems(59))
                    End If

                    DatasetFVUJson.OrganizationMasterRevisedList(H1).DDORegistrationNo = emitems(60)
                End If
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).stdcode = emitems(28)
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Phno = emitems(29)
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).ChangedAddLastRet = IIf(emitems(30) = "Y", True, False)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).OrgType = emitems(31)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).NameSignatory = emitems(32)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).ResponPerson = emitems(32)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRDesignation = emitems(33)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRFlatNo = emitems(34)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRPremises = emitems(35)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRRoad = emitems(36)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRArea = emitems(37)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRCity = emitems(38)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRState = (stt.GetSysCode(CInt(emitems(39))))
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRPin = CInt(emitems(40))
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PREmail = emitems(41)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRFax = emitems(43)
                ' As in the non-revised row, the revised mobile number comes from position 42 in
                ' 70-field records and from 47 otherwise.
                If emitems.Length = 70 Then
                    DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).prmobileno = emitems(42)
                Else
                    DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).prmobileno = emitems(47)
                End If
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRStdCOde = emitems(43)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRPhone = emitems(44)
                ' The person row gets the same quarter and year as the organization row, as the
                ' TDS detail does further down.
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).Quarter = qtrnm
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).Finyear = FileFinYear
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).ChanAddResPerson = IIf(emitems(45) = "Y", True, False)
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).TDSCircle = ""


                DatasetFVUJson.OrganizationMasterRevisedList(H1).CreatedBy = currentuser
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Createdon = Now
                DatasetFVUJson.OrganizationMasterRevisedList(H1).LastUpdatedBy = currentuser
                DatasetFVUJson.OrganizationMasterRevisedList(H1).LastUpdatedOn = Now
                DatasetFVUJson.OrganizationMasterRevisedList(H1).RecordFlag = "O"
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).RecordFlag = "O"
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).RecordFlag = "O"
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Quarter = qtrnm
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Finyear = FileFinYear


                ' Same 69/70-length gate and layout switch as for the base rows, applied to the
                ' revised rows.
                If emitems.Length = 69 Or emitems.Length = 70 Then

                    If IsFVUImportFromTXT = True Then
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).Altstdcode = emitems(64)
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).AltPhno = emitems(65)
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).AltEmailId = emitems(66)

                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltStdCode = emitems(64)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltPhone = emitems(65)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltEmail = emitems(66)
                        DatasetFVUJson.OrganizationMasterRevisedList(H1).AINCode = IIf(emitems(67).Length > 7, "", emitems(67))
                    Else
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).Altstdcode = emitems(62)
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).AltPhno = emitems(63)
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).AltEmailId = emitems(64)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltStdCode = emitems(65)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltPhone = emitems(66)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltEmail = emitems(67)
                        DatasetFVUJson.OrganizationMasterRevisedList(H1).AINCode = IIf(emitems(68).Length > 7, "", emitems(68))
                    End If

                    ' Same length split of position 58 between TANReg and PRPan as for the base
                    ' rows.
                    If emitems(58).Length > 10 Then
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).TANReg = emitems(58)
                    Else
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRPan = emitems(58)
                    End If
                End If

            Else
                '*************Organization quaterely detail for revised deductor****************************************
                If DatasetFVUJson.OrganizationMasterRevisedList Is Nothing Then
                    ' With IsOrgExist True, only revised rows are appended. Their placeholder
                    ' GUIDs are again replaced with Orgid below.
                    DatasetFVUJson.OrganizationMasterRevisedList = New List(Of etdsFvuDataSet.OrganizationMasterRevised)
                End If
                DatasetFVUJson.OrganizationMasterRevisedList.Add(New etdsFvuDataSet.OrganizationMasterRevised() With {
                    .OrgId = Guid.NewGuid.ToString
                })
                If DatasetFVUJson.OrgAuthorisedPersonsRevisedList Is Nothing Then
                    DatasetFVUJson.OrgAuthorisedPersonsRevisedList = New List(Of etdsFvuDataSet.OrgAuthorisedPersonsRevised)
                End If
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Add(New etdsFvuDataSet.OrgAuthorisedPersonsRevised() With {
                    .Orgid = Guid.NewGuid.ToString
                })
                If DatasetFVUJson.OrgTDSDetailRevisedList Is Nothing Then
                    DatasetFVUJson.OrgTDSDetailRevisedList = New List(Of etdsFvuDataSet.OrgTDSDetailRevised)
                End If
                DatasetFVUJson.OrgTDSDetailRevisedList.Add(New etdsFvuDataSet.OrgTDSDetailRevised() With
                                                        {.Orgid = Guid.NewGuid.ToString})

                ' The class fields are set exactly as in the other branch, so they hold the same
                ' values whichever branch ran.
                FileFinYear = CInt(emitems(16) / 100)
                FileQuarter = emitems(17)

                tan = emitems(12)
                Orgname = emitems(18)
                formcode = emitems(4)
                '**********Organization dataset for non revised deductor********************
                If DatasetFVUJson.OrganizationMasterList Is Nothing Then
                    ' The base lists are created if missing but get no row here, so after this
                    ' call they are not Nothing, even when they are empty.
                    DatasetFVUJson.OrganizationMasterList = New List(Of etdsFvuDataSet.OrganizationMaster)
                End If
                If DatasetFVUJson.OrgAuthorisedPersonsList Is Nothing Then
                    DatasetFVUJson.OrgAuthorisedPersonsList = New List(Of etdsFvuDataSet.OrgAuthorisedPersons)
                End If
                ' Indices of the revised rows just appended; because a row was added to each list
                ' above, each count is at least 1 at this point.
                Dim H1 As Integer = DatasetFVUJson.OrganizationMasterRevisedList.Count - 1
                Dim H2 As Integer = DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count - 1
                Dim H3 As Integer = DatasetFVUJson.OrgTDSDetailRevisedList.Count - 1

                ' Clamping keeps each index at 0 rather than -1 for an empty list.
                If H1 < 0 Then
                    H1 = 0
                End If
                If H2 < 0 Then
                    H2 = 0
                End If
                If H3 < 0 Then
                    H3 = 0
                End If
                ' Same lookup as in the other branch. It runs before the key fields are set, which
                ' does not change its result because it reads only Orgid and position 32.
                Dim PRID = ClsDLDataManager.GetScalarValue("Select PRID from OrgAuthorisedPersons where  Orgid='" & Replace(Orgid, "'", "''") & "' and ResponPerson='" & emitems(32).Replace("'", "''") & "' ")
                If PRID = "" Then
                    PRID = Guid.NewGuid.ToString
                End If
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Orgid = Orgid
                DatasetFVUJson.OrganizationMasterRevisedList(H1).OrgId = Orgid
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).Orgid = Orgid

                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRId = PRID

                DatasetFVUJson.OrgTDSDetailRevisedList(H1).TAN = emitems(12)
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).PAN = IIf(Trim(emitems(14)) = "", "PANNOTAVBL", Trim(emitems(14)))
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Mob = emitems(47)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).OrgName = emitems(18)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).FlatNo = emitems(20)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Premises = emitems(21)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).PostOffice = emitems(22)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Area = emitems(23)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).City = emitems(24)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).State = (stt.GetSysCode(CInt(emitems(25))))
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Pincode = CInt(emitems(26))
                DatasetFVUJson.OrganizationMasterRevisedList(H1).EmailId = emitems(27)
                ' Quarter and year come from qtrnm and FileFinYear; quarter text outside Q1 to Q4
                ' stores 0.
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Quarter = qtrnm
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Finyear = FileFinYear
                ' The PAO, DDO and ministry fields sit at 54 to 60 in both 69- and 70-field
                ' records, as fields 58 and 62 to 68 do below.
                If emitems.Length = 69 Or emitems.Length = 70 Then
                    DatasetFVUJson.OrganizationMasterRevisedList(H1).PAOCode = emitems(54)
                    DatasetFVUJson.OrganizationMasterRevisedList(H1).DDOCode = emitems(55)
                    DatasetFVUJson.OrganizationMasterRevisedList(H1).MinistryName = emitems(56)
                    DatasetFVUJson.OrganizationMasterRevisedList(H1).MinistryNameOther = emitems(57)
                    If Len(emitems(59).ToString) < 1 Then
                        DatasetFVUJson.OrganizationMasterRevisedList(H1).PAORegistrationNo = 0
                    Else
                        DatasetFVUJson.OrganizationMasterRevisedList(H1).PAORegistrationNo = Convert.ToInt32(emitems(59))
                    End If

                    DatasetFVUJson.OrganizationMasterRevisedList(H1).DDORegistrationNo = emitems(60)
                End If
                ' From here the field positions match the revised mapping of the other branch one
                ' for one.
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).stdcode = emitems(28)
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Phno = emitems(29)
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).ChangedAddLastRet = IIf(emitems(30) = "Y", True, False)
                DatasetFVUJson.OrganizationMasterRevisedList(H1).OrgType = emitems(31)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).NameSignatory = emitems(32)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).ResponPerson = emitems(32)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRDesignation = emitems(33)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRFlatNo = emitems(34)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRPremises = emitems(35)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRRoad = emitems(36)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRArea = emitems(37)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRCity = emitems(38)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRState = (stt.GetSysCode(CInt(emitems(39))))
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRPin = CInt(emitems(40))
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PREmail = emitems(41)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRFax = emitems(43)
                ' Same choice between positions 42 and 47 for the mobile number as in the other
                ' rows.
                If emitems.Length = 70 Then
                    DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).prmobileno = emitems(42)
                Else
                    DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).prmobileno = emitems(47)
                End If
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRStdCOde = emitems(43)
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRPhone = emitems(44)

                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).Quarter = qtrnm
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).Finyear = FileFinYear
                ' Again only an exact "Y" at position 45 sets this flag.
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).ChanAddResPerson = IIf(emitems(45) = "Y", True, False)

                DatasetFVUJson.OrgTDSDetailRevisedList(H1).TDSCircle = ""


                DatasetFVUJson.OrganizationMasterRevisedList(H1).CreatedBy = currentuser
                DatasetFVUJson.OrganizationMasterRevisedList(H1).Createdon = Now
                DatasetFVUJson.OrganizationMasterRevisedList(H1).LastUpdatedBy = currentuser
                DatasetFVUJson.OrganizationMasterRevisedList(H1).LastUpdatedOn = Now
                DatasetFVUJson.OrganizationMasterRevisedList(H1).RecordFlag = "O"
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).RecordFlag = "O"
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).RecordFlag = "O"

                ' The TDS detail gets the same quarter and year as the organization and person
                ' rows.
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Quarter = qtrnm
                DatasetFVUJson.OrgTDSDetailRevisedList(H1).Finyear = FileFinYear
                If emitems.Length = 69 Or emitems.Length = 70 Then

                    ' Same switch on IsFVUImportFromTXT between the text layout and the other
                    ' layout as above.
                    If IsFVUImportFromTXT = True Then
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).Altstdcode = emitems(64)
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).AltPhno = emitems(65)
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).AltEmailId = emitems(66)

                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltStdCode = emitems(64)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltPhone = emitems(65)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltEmail = emitems(66)
                        DatasetFVUJson.OrganizationMasterRevisedList(H1).AINCode = IIf(emitems(67).Length > 7, "", emitems(67))
                    Else
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).Altstdcode = emitems(62)
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).AltPhno = emitems(63)
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).AltEmailId = emitems(64)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltStdCode = emitems(65)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltPhone = emitems(66)
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRAltEmail = emitems(67)
                        DatasetFVUJson.OrganizationMasterRevisedList(H1).AINCode = IIf(emitems(68).Length > 7, "", emitems(68))
                    End If

                    ' Same split of position 58: 11 or more characters go to TANReg, 10 or fewer
                    ' go to PRPan.
                    If emitems(58).Length > 10 Then
                        DatasetFVUJson.OrgTDSDetailRevisedList(H1).TANReg = emitems(58)
                    Else
                        DatasetFVUJson.OrgAuthorisedPersonsRevisedList(H1).PRPan = emitems(58)
                    End If
                End If
            End If

            ' Reached only when no statement above threw.
            getOrganizationData = True
        Catch ex As Exception
            ' The exception is passed to the logger and not rethrown. Rows appended before the
            ' failure stay in the lists with only the fields set so far.
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function


End Class
