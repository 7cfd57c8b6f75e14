' Reads one already split organisation record of an imported file into the revised organisation,
' authorised person and TDS detail tables of DatasetFVU, adding one new row to each.
' getOrganizationDataRevised adds the three rows, then fills them field by field from fixed
' positions in the record. On the way it converts the quarter, the state codes, the Y flags and
' the registration number. It also leaves the financial year, quarter, TAN, organisation name and
' form code in class-level fields. Any exception is logged and the method returns False; otherwise
' it returns True.
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports GenricClass
Imports System.IO

Partial Public Class ClsDLImportFvu
#Region "FILE Import Common Variables...."



#End Region
    ''' <summary>
    ''' Expects emitems to hold the record's fields indexed from 0 and at least 68 long. Orgid goes
    ''' on all three new rows, while pridnew goes only on the authorised person row. Returns True
    ''' only when every assignment succeeds.
    ''' </summary>
    Public Function getOrganizationDataRevised(ByVal emitems As String(), ByVal Orgid As String, ByVal pridnew As String) As Boolean
        Try
            getOrganizationDataRevised = False
            Dim rowcountorgauth, rowcountorgtds, rowcountorg As Integer
            Dim intfilequarter As Integer

            ' Maps the quarter text at index 17 to a number, so "Q3" gives 3. Any other text,
            ' including lower case "q3", matches no case and leaves intfilequarter at 0, which is
            ' then stored as the Quarter of all three rows.
            Select Case emitems(17)
                Case "Q1"

                    intfilequarter = 1
                Case "Q2"

                    intfilequarter = 2
                Case "Q3"

                    intfilequarter = 3
                Case "Q4"

                    intfilequarter = 4

            End Select



            ' Rows are added before any field is read, so if a later conversion throws, the three
            ' new rows stay in the tables partly filled while the method returns False.
            DatasetFVU.Tables("OrganizationMasterRevised").Rows.Add()
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Add()
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Add()


            ' The year text is divided by 100 through late-bound conversion, so "202324" gives
            ' 2023.24 before it is stored in FileFinYear. Non-numeric text throws and ends in the
            ' Catch.
            FileFinYear = emitems(16) / 100

            ' FileQuarter keeps the raw text such as "Q2", unlike the numeric quarter written to
            ' the rows.
            FileQuarter = emitems(17)

            tan = emitems(12)

            Orgname = emitems(18)
            formcode = emitems(4)


            ' All three tables are addressed below with the organisation table's last index. The
            ' method therefore relies on the three tables having equal row counts, which holds
            ' while rows are only added to them together as above.
            rowcountorg = DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count - 1
            rowcountorgauth = DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count - 1
            rowcountorgtds = DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count - 1

            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("Orgid") = Orgid
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Orgid") = Orgid

            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("Orgid") = Orgid
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRID") = pridnew

            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("TAN") = emitems(12)

            ' A blank or space-only PAN is stored as the literal "PANNOTAVBL"; otherwise the
            ' trimmed value is kept.
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("PAN") = IIf(Trim(emitems(14)) = "", "PANNOTAVBL", Trim(emitems(14)))

            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("OrgName") = emitems(18)

            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("FlatNo") = emitems(20)
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Premises") = emitems(21)
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("PostOffice") = emitems(22)
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Area") = emitems(23)
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("City") = emitems(24)
            ' CInt throws on blank or non-numeric state text, which sends the whole record to the
            ' Catch; a numeric value is passed on to stt.GetSysCode.
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("State") = stt.GetSysCode(CInt(emitems(25)))
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Pincode") = emitems(26)
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("EmailId") = emitems(27)


            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Quarter") = intfilequarter
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Finyear") = FileFinYear

            ' The government codes are read only when the record has at least 69 fields. The
            ' alternate contact fields below are read regardless, up to index 67, so a record with
            ' fewer than 68 fields fails there.
            If emitems.Length >= 69 Then
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("PAOCode") = emitems(54)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("DDOCode") = emitems(55)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("MinistryName") = emitems(56)
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("MinistryNameOther") = emitems(57)
                ' An empty registration number is stored as 0. Any other text must parse as a
                ' 32-bit integer, or Convert.ToInt32 throws.
                If Len(emitems(59).ToString) < 1 Then
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("PAORegistrationNo") = 0
                Else
                    DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("PAORegistrationNo") = Convert.ToInt32(emitems(59))
                End If

                DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("DDORegistrationNo") = emitems(60)

            End If

            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("stdcode") = emitems(28)
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("Phno") = emitems(29)
            ' Only an exact upper case "Y" sets the flag; "y", "N" or blank all store False. The
            ' responsible person flag at index 45 follows the same rule.
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("ChangedAddLastRet") = IIf(emitems(30) = "Y", True, False)

            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("OrgType") = emitems(31)
            ' The single field at index 32 fills both the signatory and the responsible person
            ' columns.
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("NameSignatory") = emitems(32)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("ResponPerson") = emitems(32)

            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRDesignation") = emitems(33)

            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRFlatNo") = emitems(34)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRPremises") = emitems(35)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRRoad") = emitems(36)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRArea") = emitems(37)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRCity") = emitems(38)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRState") = stt.GetSysCode(CInt(emitems(39)))
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRPin") = emitems(40)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PREmail") = emitems(41)

            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRFax") = emitems(43)

            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("prmobileno") = emitems(42)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRStdCOde") = emitems(43)

            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRPhone") = emitems(44)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("Quarter") = intfilequarter
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("Finyear") = FileFinYear

            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("ChanAddResPerson") = IIf(emitems(45) = "Y", True, False)

            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("TDSCircle") = emitems(47)

            ' The created and last updated stamps both take currentuser and Now. Each of the three
            ' rows is then marked with RecordFlag "O".
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Createdby") = currentuser
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Createdon") = Now
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("Lastupdatedby") = currentuser
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("LastUpdatedOn") = Now
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("RecordFlag") = "O"

            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("RecordFlag") = "O"
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("RecordFlag") = "O"

            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("Quarter") = intfilequarter
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("Finyear") = FileFinYear

            ' The alternate contacts at 61 to 63 belong to the organisation and go on the TDS
            ' detail row. Those at 64 to 66 belong to the responsible person and go on the
            ' authorised person row.
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("Altstdcode") = emitems(61)
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("AltPhno") = emitems(62)
            DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("AltEmailId") = emitems(63)

            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRAltStdCode") = emitems(64)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRAltPhone") = emitems(65)
            DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRAltEmail") = emitems(66)

            DatasetFVU.Tables("OrganizationMasterRevised").Rows(rowcountorg)("AINCode") = emitems(67)

            ' The field at index 58 is routed by its length. A value longer than 10 characters is
            ' stored as TANReg on the TDS row. A value of 10 or fewer, such as a 10-character PAN,
            ' goes to PRPan on the authorised person row. Whichever column is not chosen is left
            ' unset.
            If emitems(58).Length > 10 Then

                DatasetFVU.Tables("OrgTDSDetailRevised").Rows(rowcountorg)("TANReg") = emitems(58)
            Else
                DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(rowcountorg)("PRPan") = emitems(58)

            End If

            getOrganizationDataRevised = True
        Catch ex As Exception
            ' The error is only logged, so callers see just the False return that was set at the
            ' start.
            clsloggerDAL.getErrorMsg(ex)

        End Try
    End Function

End Class
