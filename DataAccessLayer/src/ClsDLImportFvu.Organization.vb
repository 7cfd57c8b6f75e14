' Maps one imported organization record, already split into an array of fields, onto rows of the
' shared DatasetFVU dataset: the organization, its responsible person and its TDS details. When
' IsOrgExist is False it appends one row to each of OrganizationMaster, OrgAuthorisedPersons and
' OrgTDSDetail, then one row to each matching Revised table. Otherwise it appends only the three
' Revised rows. All rows touched by a call are reached through one index taken from the last row
' of a single table, so the related tables are expected to grow in step. Along the way it sets
' instance fields such as FileFinYear, FileQuarter, tan, Orgname and formcode, and it queries the
' database for an existing PRID before making a new one.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Common
Imports DataAccessLayer.ClsDLImportFvu
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.VisualBasic.CallType
Imports Telerik.WinControls.UI
Imports DataAccessLayer.clsExportFVU
Imports System.IO

Partial Public Class ClsDLImportFvu

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''' import  of txt-TEXT FILE '''''''''''''''''''''''''''''

    Public Function getOrganizationData(ByVal emitems() As String, ByVal Orgid As String) As Boolean
        ' emitems holds the record's fields, indexed from 0. Fields up to index 47 are read
        ' without any length check, so a record with fewer than 48 fields raises
        ' IndexOutOfRangeException, which the outer Catch logs before the function returns False.
        ' Fields 54 to 68 are read only inside the length checks further down. Orgid is written
        ' into every row this call creates.
        Try
            ' False is the default result. Only the last statement of the Try sets True, so any
            ' exception thrown between here and there leaves the function returning False.
            getOrganizationData = False



            ' Quarter number later written into the Quarter columns of the Revised tables. Only
            ' the exact strings Q1 to Q4 in field 17 set it. Any other text leaves qurter at its
            ' Integer default of 0, and that 0 is what gets stored.
            Dim qurter As Integer

            Select Case emitems(17)

                Case "Q1"
                    qurter = 1

                Case "Q2"
                    qurter = 2
                Case "Q3"
                    qurter = 3

                Case "Q4"
                    qurter = 4
            End Select
            ' IsOrgExist selects between two paths. The first creates the organization: master
            ' rows plus Revised rows. The second adds only Revised rows for an organization
            ' already held. Both paths fill the Revised rows with the same field mapping.
            If IsOrgExist = False Then
                ' The GUIDs given to OrgId and PRId when these rows are created do not last. OrgId
                ' is replaced with Orgid and PRID with the looked-up or generated value a few
                ' lines below. DataRow column lookup by name ignores case, so "OrgId" and "Orgid"
                ' refer to the same column.
                Dim OrgRow As DataRow = DatasetFVU.Tables("OrganizationMaster").NewRow
                OrgRow.Item("OrgId") = System.Guid.NewGuid.ToString
                DatasetFVU.Tables("OrganizationMaster").Rows.Add(OrgRow)


                Dim AprsnRow As DataRow = DatasetFVU.Tables("OrgAuthorisedPersons").NewRow
                AprsnRow.Item("PRId") = System.Guid.NewGuid.ToString
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Add(AprsnRow)

                Dim TdsDetailsRow As DataRow = DatasetFVU.Tables("OrgTDSDetail").NewRow
                TdsDetailsRow.Item("OrgId") = System.Guid.NewGuid.ToString
                DatasetFVU.Tables("OrgTDSDetail").Rows.Add(TdsDetailsRow)


                ' The string in field 16 is converted to a number and divided by 100. For example,
                ' "202324" gives a quotient of 2023.24 before it is stored in FileFinYear. A
                ' non-numeric field throws here, and the call returns False.
                Me.FileFinYear = emitems(16) / 100
                ' FileQuarter keeps the raw text, for example "Q2", while qurter above holds its
                ' number.
                Me.FileQuarter = emitems(17)
                Me.tan = emitems(12)

                Me.Orgname = emitems(18)
                Me.formcode = emitems(4)


                '''' 	based in financial year and quarter the data will be get inserted into respective tables  
                ''''''with organizationMaster as master table and dependent table as 
                '''''----------------------------------------------------------------------------------


                Dim inxves As Integer = DatasetFVU.Tables("OrganizationMaster").Rows.Count - 1

                Dim inxpr As Integer = DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count - 1

                Dim inxtds As Integer = DatasetFVU.Tables("OrgTDSDetail").Rows.Count - 1

                ' inxves is the last index of OrganizationMaster, and it is used for all three
                ' tables. It points at the rows just added only while the three tables hold the
                ' same number of rows. With 3 rows in each, the new rows are all at index 2.
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("Orgid") = Orgid
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("Orgid") = Orgid
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("Orgid") = Orgid

                ' Looks for an authorized person already stored under this Orgid whose
                ' ResponPerson equals field 32, and reuses that PRID for the new rows. Single
                ' quotes in both values are doubled so they stay inside the SQL string literals.
                ' When the lookup yields an empty string, a fresh GUID is used instead.
                Dim prid1 As String = ClsDLDataManager.GetScalarValue("Select PRID from OrgAuthorisedPersons where  Orgid='" + Replace(Orgid, "'", "''") + "' and ResponPerson='" + emitems(32).Replace("'", "''") + "' ")
                If prid1 = "" Then
                    prid1 = System.Guid.NewGuid.ToString
                End If

                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRID") = prid1

                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("TAN") = emitems(12)
                ' A blank or all-space PAN in field 14 is stored as the literal PANNOTAVBL.
                ' Otherwise the trimmed value is stored. The Revised rows apply the same rule.
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("PAN") = IIf(Trim(emitems(14)) = "", "PANNOTAVBL", Trim(emitems(14)))
                ' MOB always takes field 47, whatever the record length or year, unlike prmobileno
                ' further down.
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("MOB") = emitems(47)

                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("OrgName") = emitems(18)
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("FlatNo") = emitems(20)
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("Premises") = emitems(21)
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("PostOffice") = emitems(22)
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("Area") = emitems(23)
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("City") = emitems(24)
                ' Field 25 must be an integer string, because CInt throws on other text. The
                ' stored State is whatever stt.GetSysCode returns for that number. Field 39 goes
                ' through the same conversion for PRState.
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("State") = stt.GetSysCode(CInt(emitems(25)))
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("Pincode") = emitems(26)
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("EmailId") = emitems(27)
                ' The PAO and DDO block reads up to index 60, so it runs only for records of at
                ' least 69 fields. Shorter records leave these columns at their defaults.
                If emitems.Length >= 69 Then
                    DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("PAOCode") = emitems(54)
                    DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("DDOCode") = emitems(55)
                    DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("MinistryName") = emitems(56)
                    DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("MinistryNameOther") = emitems(57)
                    ' An empty field 59 stores 0. Any other value must parse as an Int32,
                    ' otherwise Convert.ToInt32 throws and the whole call fails.
                    If Len(emitems(59).ToString) < 1 Then
                        DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("PAORegistrationNo") = 0
                    Else
                        DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("PAORegistrationNo") = Convert.ToInt32(emitems(59))
                    End If
                    DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("DDORegistrationNo") = emitems(60)
                End If
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("stdcode") = emitems(28)
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("Phno") = emitems(29)
                ' Only an exact "Y" gives True; "N", "y" or a blank give False. Field 45 is
                ' treated the same way for ChanAddResPerson.
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("ChangedAddLastRet") = IIf(emitems(30) = "Y", True, False)

                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("OrgType") = emitems(31)
                ' Field 32 fills both NameSignatory and ResponPerson. This keeps ResponPerson
                ' equal to the value the PRID lookup above matched on.
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("NameSignatory") = emitems(32)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("ResponPerson") = emitems(32)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRDesignation") = emitems(33)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRFlatNo") = emitems(34)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRPremises") = emitems(35)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRRoad") = emitems(36)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRArea") = emitems(37)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRCity") = emitems(38)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRState") = stt.GetSysCode(CInt(emitems(39)))
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRPin") = emitems(40)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PREmail") = emitems(41)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRFax") = emitems(43)
                ' Worked through for a record of 70 or more fields: FileFinYear 2025.26 takes
                ' field 47, and 2023.24 takes field 42. A value above 2021 but not above 2022
                ' takes field 47, and 2021 or less takes field 42. Records of 69 fields or fewer
                ' take field 47 whatever the year.
                If emitems.Length >= 70 Then
                    If FileFinYear >= 2025 Then
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("prmobileno") = emitems(47)
                    ElseIf FileFinYear > 2022 Then
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("prmobileno") = emitems(42)
                    ElseIf FileFinYear > 2021 Then
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("prmobileno") = emitems(47)
                    Else
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("prmobileno") = emitems(42)
                    End If

                Else
                    DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("prmobileno") = emitems(47)
                End If

                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRStdCOde") = emitems(43)
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRPhone") = emitems(44)
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("ChanAddResPerson") = IIf(emitems(45) = "Y", True, False)
                ' TDSCircle is always set to an empty string and is never read from the record.
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("TDSCircle") = ""
                ' Both audit users come from currentuser. Created and last-updated times each read
                ' Now separately, so on a new row they can differ by a tick.
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("Createdby") = Me.currentuser
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("Createdon") = Now
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("Lastupdatedby") = Me.currentuser
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("LastUpdatedOn") = Now

                ' This condition is the same as Length >= 69. IsFVUImportFromTXT decides which
                ' indices hold the alternate contacts. When it is set, fields 64 to 66 feed both
                ' the TDS and the person alternates, and AINCode comes from 67. Otherwise the TDS
                ' alternates come from 62 to 64, the person alternates from 65 to 67, and AINCode
                ' from 68.
                If emitems.Length = 69 Or emitems.Length >= 70 Then
                    If IsFVUImportFromTXT Then
                        DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("Altstdcode") = emitems(64)
                        DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("AltPhno") = emitems(65)
                        DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("AltEmailId") = emitems(66)
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRAltStdCode") = emitems(64)
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRAltPhone") = emitems(65)
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRAltEmail") = emitems(66)
                        ' AINCode is cleared when the field is longer than 7 characters. An
                        ' 8-character value stores an empty string; 7 or fewer are kept as they
                        ' are.
                        DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("AINCode") = IIf(emitems(67).Length > 7, "", emitems(67))
                    Else
                        DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("Altstdcode") = emitems(62)
                        DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("AltPhno") = emitems(63)
                        DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("AltEmailId") = emitems(64)
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRAltStdCode") = emitems(65)
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRAltPhone") = emitems(66)
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRAltEmail") = emitems(67)
                        DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("AINCode") = IIf(emitems(68).Length > 7, "", emitems(68))
                    End If

                    ' Field 58 is routed by its length. More than 10 characters, for example 11,
                    ' goes to TANReg on the TDS detail row. 10 or fewer goes to PRPan on the
                    ' person row. The other column is left untouched in each case.
                    If emitems(58).Length > 10 Then
                        DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("TANReg") = emitems(58)
                    Else
                        DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("PRPan") = emitems(58)
                    End If
                End If

                ' RecordFlag is set to "O" on each row this call fills, in the master tables here
                ' and in the Revised tables below.
                DatasetFVU.Tables("OrganizationMaster").Rows(inxves).Item("RecordFlag") = "O"
                DatasetFVU.Tables("OrgAuthorisedPersons").Rows(inxves).Item("RecordFlag") = "O"
                DatasetFVU.Tables("OrgTDSDetail").Rows(inxves).Item("RecordFlag") = "O"

                ' Rows.Add with no values appends a row holding column defaults. These Revised
                ' rows are then addressed with the same inxves taken from OrganizationMaster. The
                ' new rows are the ones filled only if each Revised table has as many rows as
                ' OrganizationMaster.
                DatasetFVU.Tables("OrganizationMasterRevised").Rows.Add()
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Add()
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Add()

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Orgid") = Orgid
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Orgid") = Orgid
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("Orgid") = Orgid

                ' The Revised person row gets the same PRID as the master person row, which ties
                ' the two together.
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRID") = prid1

                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(47)

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("TAN") = emitems(12)
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("PAN") = IIf(Trim(emitems(14)) = "", "PANNOTAVBL", Trim(emitems(14)))
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("MOB") = emitems(47)

                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("OrgName") = emitems(18)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("FlatNo") = emitems(20)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Premises") = emitems(21)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("PostOffice") = emitems(22)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Area") = emitems(23)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("City") = emitems(24)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("State") = stt.GetSysCode(CInt(emitems(25)))
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Pincode") = emitems(26)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("EmailId") = emitems(27)
                ' Unlike the master rows, the Revised rows carry Quarter and Finyear, taken from
                ' qurter and FileFinYear. An unrecognized quarter code therefore stores 0 here.
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Quarter") = qurter
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Finyear") = FileFinYear

                ' Same 69-field guard and the same PAORegistrationNo parsing as the master row:
                ' empty becomes 0, and anything else must be a valid Int32.
                If emitems.Length >= 69 Then
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("PAOCode") = emitems(54)
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("DDOCode") = emitems(55)
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("MinistryName") = emitems(56)
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("MinistryNameOther") = emitems(57)
                    If Len(emitems(59).ToString) < 1 Then
                        DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("PAORegistrationNo") = 0
                    Else
                        DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("PAORegistrationNo") = Convert.ToInt32(emitems(59))
                    End If
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("DDORegistrationNo") = emitems(60)
                End If

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("stdcode") = emitems(28)
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Phno") = emitems(29)
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("ChangedAddLastRet") = IIf(emitems(30) = "Y", True, False)

                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("OrgType") = emitems(31)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("NameSignatory") = emitems(32)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("ResponPerson") = emitems(32)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRDesignation") = emitems(33)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRFlatNo") = emitems(34)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRPremises") = emitems(35)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRRoad") = emitems(36)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRArea") = emitems(37)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRCity") = emitems(38)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRState") = stt.GetSysCode(CInt(emitems(39)))
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRPin") = emitems(40)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PREmail") = emitems(41)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRFax") = emitems(43)
                ' For the revised row the choice follows the same record-length and file-year
                ' rule as the master row.
                If emitems.Length >= 70 Then
                    If FileFinYear >= 2025 Then
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(47)
                    ElseIf FileFinYear > 2022 Then
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(42)
                    ElseIf FileFinYear > 2021 Then
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(47)
                    Else
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(42)
                    End If

                Else
                    DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(47)
                End If

                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRStdCOde") = emitems(43)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRPhone") = emitems(44)
                ' The person and TDS Revised rows also receive Quarter and Finyear, so all three
                ' Revised rows for one record carry the same period values.
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("Quarter") = qurter
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("Finyear") = FileFinYear
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("ChanAddResPerson") = IIf(emitems(45) = "Y", True, False)
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("TDSCircle") = ""
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Createdby") = Me.currentuser
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Createdon") = Now
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Lastupdatedby") = Me.currentuser
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("LastUpdatedOn") = Now
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("RecordFlag") = "O"
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("RecordFlag") = "O"
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("RecordFlag") = "O"

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Quarter") = qurter
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Finyear") = FileFinYear
                ' Same index mapping as the master block above, chosen by IsFVUImportFromTXT, and
                ' field 58 is again split between TANReg and PRPan by its length.
                If emitems.Length = 69 Or emitems.Length >= 70 Then
                    If IsFVUImportFromTXT Then
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Altstdcode") = emitems(64)
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("AltPhno") = emitems(65)
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("AltEmailId") = emitems(66)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltStdCode") = emitems(64)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltPhone") = emitems(65)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltEmail") = emitems(66)
                        DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("AINCode") = IIf(emitems(67).Length > 7, "", emitems(67))
                    Else
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Altstdcode") = emitems(62)
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("AltPhno") = emitems(63)
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("AltEmailId") = emitems(64)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltStdCode") = emitems(65)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltPhone") = emitems(66)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltEmail") = emitems(67)
                        DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("AINCode") = IIf(emitems(68).Length > 7, "", emitems(68))

                    End If
                    If emitems(58).Length > 10 Then
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("TANReg") = emitems(58)
                    Else
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRPan") = emitems(58)
                    End If
                End If

            Else
                ' Path for an organization already held: nothing is added to the master tables.
                ' One row is appended to each Revised table and filled with the same mapping as in
                ' the other path.
                Dim inxves As Integer
                DatasetFVU.Tables("OrganizationMasterRevised").Rows.Add()

                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Add()

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Add()

                ' The instance fields are set as in the other path, before FileFinYear is used for
                ' the Finyear columns and for the mobile-number choice.
                Me.FileFinYear = emitems(16) / 100
                Me.FileQuarter = emitems(17)
                Me.tan = emitems(12)

                Me.Orgname = emitems(18)
                Me.formcode = emitems(4)

                ' Here the index comes from OrganizationMasterRevised rather than
                ' OrganizationMaster. It is reused for the other two Revised tables, which
                ' therefore need equal row counts for the new rows to line up.
                inxves = DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count - 1

                Dim inxpr As Integer = DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count - 1

                Dim inxtds As Integer = DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count - 1
                ' Same PRID lookup as in the first path, run against the stored
                ' OrgAuthorisedPersons table, so a person already held keeps its key in the
                ' Revised row.
                Dim prid1 As String = ClsDLDataManager.GetScalarValue("Select PRID from OrgAuthorisedPersons where  Orgid='" + Replace(Orgid, "'", "''") + "' and ResponPerson='" + emitems(32).Replace("'", "''") + "' ")
                If prid1 = "" Then
                    prid1 = System.Guid.NewGuid.ToString
                End If
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Orgid") = Orgid
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Orgid") = Orgid
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("Orgid") = Orgid
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRID") = prid1

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("TAN") = emitems(12)
                ' The PANNOTAVBL fallback for a blank field 14 and MOB from field 47 behave
                ' exactly as in the first path.
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("PAN") = IIf(Trim(emitems(14)) = "", "PANNOTAVBL", Trim(emitems(14)))
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("MOB") = emitems(47)

                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("OrgName") = emitems(18)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("FlatNo") = emitems(20)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Premises") = emitems(21)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("PostOffice") = emitems(22)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Area") = emitems(23)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("City") = emitems(24)
                ' Field 25 must again be an integer string for CInt. A non-numeric state code
                ' throws and ends the call with False.
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("State") = stt.GetSysCode(CInt(emitems(25)))
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Pincode") = emitems(26)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("EmailId") = emitems(27)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Quarter") = qurter
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Finyear") = FileFinYear

                ' In this branch the PAO and DDO fields are read only when the record has at least
                ' 69 fields.
                If emitems.Length >= 69 Then
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("PAOCode") = emitems(54)
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("DDOCode") = emitems(55)
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("MinistryName") = emitems(56)
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("MinistryNameOther") = emitems(57)
                    ' An empty field 59 stores 0. Any other text that is not a valid Int32 makes
                    ' Convert.ToInt32 throw.
                    If Len(emitems(59).ToString) < 1 Then
                        DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("PAORegistrationNo") = 0
                    Else
                        DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("PAORegistrationNo") = Convert.ToInt32(emitems(59))
                    End If
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("DDORegistrationNo") = emitems(60)
                End If

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("stdcode") = emitems(28)
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Phno") = emitems(29)
                ' ChangedAddLastRet is True only for an exact "Y" in field 30.
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("ChangedAddLastRet") = IIf(emitems(30) = "Y", True, False)

                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("OrgType") = emitems(31)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("NameSignatory") = emitems(32)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("ResponPerson") = emitems(32)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRDesignation") = emitems(33)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRFlatNo") = emitems(34)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRPremises") = emitems(35)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRRoad") = emitems(36)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRArea") = emitems(37)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRCity") = emitems(38)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRState") = stt.GetSysCode(CInt(emitems(39)))
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRPin") = emitems(40)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PREmail") = emitems(41)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRFax") = emitems(43)
                ' For records with 70 or more fields, 2025 and later use field 47 and other years
                ' above 2022 use field 42. Records with fewer than 70 fields use field 47.
                If emitems.Length >= 70 Then
                    If FileFinYear >= 2025 Then
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(47)
                    ElseIf FileFinYear > 2022 Then
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(42)
                    ElseIf FileFinYear > 2021 Then
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(47)
                    Else
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(42)
                    End If

                Else
                    DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("prmobileno") = emitems(47)
                End If

                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRStdCOde") = emitems(43)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRPhone") = emitems(44)
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("Quarter") = qurter
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("Finyear") = FileFinYear
                ' ChanAddResPerson is True only for an exact "Y" in field 45, and TDSCircle is
                ' again blanked rather than read from the record.
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("ChanAddResPerson") = IIf(emitems(45) = "Y", True, False)
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("TDSCircle") = ""
                ' The audit columns come from currentuser and the current local time, as on the
                ' master rows in the other path.
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Createdby") = Me.currentuser
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Createdon") = Now
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("Lastupdatedby") = Me.currentuser
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("LastUpdatedOn") = Now
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("RecordFlag") = "O"
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("RecordFlag") = "O"
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("RecordFlag") = "O"

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Quarter") = qurter
                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Finyear") = FileFinYear
                ' The alternate-contact fields, the AINCode length check and the field 58 routing
                ' mirror the first path index for index.
                If emitems.Length = 69 Or emitems.Length >= 70 Then
                    If IsFVUImportFromTXT Then
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Altstdcode") = emitems(64)
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("AltPhno") = emitems(65)
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("AltEmailId") = emitems(66)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltStdCode") = emitems(64)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltPhone") = emitems(65)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltEmail") = emitems(66)
                        DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("AINCode") = IIf(emitems(67).Length > 7, "", emitems(67))

                    Else
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("Altstdcode") = emitems(62)
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("AltPhno") = emitems(63)
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("AltEmailId") = emitems(64)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltStdCode") = emitems(65)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltPhone") = emitems(66)
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRAltEmail") = emitems(67)
                        DatasetFVU.Tables("OrganizationMasterRevised").Rows(inxves).Item("AINCode") = IIf(emitems(68).Length > 7, "", emitems(68))
                    End If
                    If emitems(58).Length > 10 Then
                        DatasetFVU.Tables("OrgTDSDetailRevised").Rows(inxves).Item("TANReg") = emitems(58)
                    Else
                        DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(inxves).Item("PRPan") = emitems(58)
                    End If

                End If
                Try
                Catch ex As Exception

                End Try

            End If

            ' Reached only when every assignment above has succeeded, so True means all rows for
            ' this record were added and filled.
            getOrganizationData = True
        Catch ex As Exception
            ' The exception is logged and not rethrown, so the function returns the False set at
            ' the start. Any rows appended before the failure stay in DatasetFVU, possibly only
            ' partly filled.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

End Class
