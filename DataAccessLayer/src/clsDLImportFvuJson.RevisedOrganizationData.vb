' Maps one already split import record (a string array indexed by field position) onto the revised
' organisation data held in DatasetFVUJson: one organisation master, one authorised person and one
' TDS detail object. Along the way it sets the class-level FileFinYear, FileQuarter, tan, Orgname
' and formcode, which other members of this partial class can read after the call. The three lists
' are replaced on every call, so only the latest record survives. Any exception is logged and the
' method returns False, but the lists keep whatever was filled in before the failure.
Imports System.Data.OleDb
Imports GenricClass
Imports Telerik.WinControls.UI
Imports DataAccessLayer.etdsFvuDataSet
Imports Newtonsoft.Json


Partial Public Class ClsDLImportFvuJson

    Public Function getOrganizationDataRevised(emitems() As String, Orgid As String, pridnew As String) As Boolean
        Try
            ' Set first so that every path through the Catch block returns False.
            getOrganizationDataRevised = False
            Dim qur As Integer
            ' Field 17 must be exactly "Q1" to "Q4"; any other text leaves qur at 0, and that 0 is
            ' later stored as Quarter on all three objects.
            Select Case (emitems(17))
                Case "Q1"
                    qur = 1
                Case "Q2"
                    qur = 2
                Case "Q3"
                    qur = 3
                Case "Q4"
                    qur = 4
            End Select
            ' New lists are built each time, so data from an earlier record is discarded rather
            ' than added to.
            DatasetFVUJson.OrganizationMasterRevisedList = New List(Of OrganizationMasterRevised)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList = New List(Of OrgAuthorisedPersonsRevised)
            DatasetFVUJson.OrgTDSDetailRevisedList = New List(Of OrgTDSDetailRevised)
            DatasetFVUJson.OrganizationMasterRevisedList.Add(New OrganizationMasterRevised())
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Add(New OrgAuthorisedPersonsRevised())
            DatasetFVUJson.OrgTDSDetailRevisedList.Add(New OrgTDSDetailRevised())
            ' The string is converted implicitly and divided as a Double, so "202324" gives
            ' 2023.24 before it is stored in FileFinYear, whose own type decides what is kept.
            FileFinYear = emitems(16) / 100
            FileQuarter = emitems(17)
            tan = emitems(12)
            Orgname = emitems(18)
            formcode = emitems(4)
            ' Each list holds exactly one item here, so all three counts are 0, and cntOrgMas
            ' serves as the index into all three lists.
            Dim cntOrgMas As Integer = DatasetFVUJson.OrganizationMasterRevisedList.Count - 1
            Dim cntOrgAP As Integer = DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count - 1
            Dim cntOrgTDS As Integer = DatasetFVUJson.OrgTDSDetailRevisedList.Count - 1
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).Orgid = Orgid
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).OrgId = Orgid
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).Orgid = Orgid
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRId = pridnew
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).TAN = emitems(12)
            ' A blank or whitespace-only PAN is stored as "PANNOTAVBL"; otherwise the trimmed
            ' value is kept.
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).PAN = IIf((Trim(emitems(14)) = ""), "PANNOTAVBL", Trim(emitems(14)))
            ' Admin PF1
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).OrgName = emitems(18)
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).FlatNo = emitems(20)
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).Premises = emitems(21)
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).PostOffice = emitems(22)
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).Area = emitems(23)
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).City = emitems(24)
            ' CInt throws on a non-numeric state field, which sends control to the Catch block and
            ' makes the call return False.
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).State = stt.GetSysCode(CInt(emitems(25)))
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).Pincode = emitems(26)
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).EmailId = emitems(27)
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).Quarter = qur
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).Finyear = FileFinYear

            ' Fields 54 to 60 are read only from a record of at least 69 fields. Fields 61 to 67
            ' are read whatever the length, so a record with 67 or fewer fields throws, and the
            ' method returns False.
            If (emitems.Length >= 69) Then
                DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).PAOCode = emitems(54)
                DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).DDOCode = emitems(55)
                DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).MinistryName = emitems(56)
                DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).MinistryNameOther = emitems(57)

                ' An empty field 59 becomes 0. Otherwise Convert.ToInt32 must parse it, and
                ' non-numeric text ends the call with False.
                If Len(emitems(59).ToString) < 1 Then
                    DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).PAORegistrationNo = 0
                Else
                    DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).PAORegistrationNo = Convert.ToInt32(emitems(59))
                End If

                DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).DDORegistrationNo = emitems(60)
            End If

            'Admin Responsible person
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).stdcode = emitems(28)
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).Phno = emitems(29)
            ' Only an exact, case-sensitive "Y" counts as True; "y", "N" or an empty value all
            ' give False.
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).ChangedAddLastRet = IIf(emitems(30) = "Y", True, False)

            ' Admin Org type
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).OrgType = emitems(31)

            ' Adminresponsible
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).NameSignatory = emitems(32)
            ' Field 32 fills both the signatory name and the responsible person.
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).ResponPerson = emitems(32)

            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRDesignation = emitems(33)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRFlatNo = emitems(34)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRPremises = emitems(35)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRRoad = emitems(36)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRArea = emitems(37)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRCity = emitems(38)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRState = stt.GetSysCode(CInt(emitems(39)))

            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRPin = emitems(40)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PREmail = emitems(41)
            ' Field 43 is stored both as PRFax and, further down, as PRStdCOde, while the mobile
            ' number comes from field 42.
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRFax = emitems(43)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).prmobileno = emitems(42)

            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRStdCOde = emitems(43)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRPhone = emitems(44)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).Quarter = qur
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).Finyear = FileFinYear

            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).ChanAddResPerson = IIf(emitems(45) = "Y", True, False)

            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).TDSCircle = emitems(47)
            ' Createdon and LastUpdatedOn each call Now() separately, so the two can differ by a
            ' few ticks.
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).CreatedBy = currentuser
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).Createdon = Now()
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).LastUpdatedBy = currentuser
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).LastUpdatedOn = Now()

            ' All three new objects get the same flag "O".
            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).RecordFlag = "O"
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).RecordFlag = "O"
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).RecordFlag = "O"

            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).Quarter = qur
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).Finyear = FileFinYear
            'AlternateStdCode
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).Altstdcode = emitems(61)
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).AltPhno = emitems(62)
            DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).AltEmailId = emitems(63)

            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRAltStdCode = emitems(64)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRAltPhone = emitems(65)
            DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRAltEmail = emitems(66)

            DatasetFVUJson.OrganizationMasterRevisedList(cntOrgMas).AINCode = emitems(67)
            ' Field 58 is read whatever the record length. A value longer than 10 characters goes
            ' to TANReg on the TDS detail; a value of 10 characters or fewer, such as a
            ' 10-character PAN, goes to PRPan instead.
            If emitems(58).Length > 10 Then
                DatasetFVUJson.OrgTDSDetailRevisedList(cntOrgMas).TANReg = emitems(58)
            Else
                DatasetFVUJson.OrgAuthorisedPersonsRevisedList(cntOrgMas).PRPan = emitems(58)
            End If

            getOrganizationDataRevised = True
        Catch ex As Exception
            ' After the error is logged, the function value stays False, and the shared fields and
            ' lists keep any values assigned before the exception.
            clsloggerDAL.getErrorMsg(ex)

        End Try

        Return getOrganizationDataRevised
    End Function

End Class
