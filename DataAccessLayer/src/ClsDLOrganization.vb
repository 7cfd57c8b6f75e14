''' <summary>
''' Holds one organization's data in memory as a five-table DataSet and moves it between that
''' DataSet and the database. A constructor loads the master, TDS detail, bank, authorised-person
''' and series tables for one OrgID, or their revised or branch counterparts. It pads empty tables
''' with a blank row so the property setters have a row 0 to write to. Scalar properties read and
''' write row 0 of the master or TDS table, while indexed properties address a chosen row of the
''' bank, authorised-person or series table, and the Add functions append rows to those lists.
''' save1, Update1 and the saveOrganization functions write the tables back through
''' ClsDLDataManager, and shared functions handle lookups, bulk import and listings that need no
''' instance.
''' </summary>
Public Class ClsDLOrganization
    Dim DtOrg As New DataTable
    ''' <summary>
    ''' Shared by every instance member: table 0 is the master row, 1 the TDS detail, 2 bank
    ''' accounts, 3 authorised persons and 4 series. Members reach the tables by position, so the
    ''' load order used in the constructors must stay the same everywhere.
    ''' </summary>
    Dim DSOrg As New DataSet
    ''' <summary>
    ''' Used by UpdateDatasetOfOrg to turn legacy state values into system codes through GetSysCode.
    ''' </summary>
    Private stt As New GenricClass.StateRevised
    ''' <summary>
    ''' Shared across all instances. save1 overwrites it with the GUID it assigns to the new
    ''' organization, so a caller reads it right after save1 to learn the new key.
    ''' </summary>
    Public Shared NeworgID As String
    ''' <summary>
    ''' Returns one display-ready row for an organization, with residency as text and the type code
    ''' replaced by its description.
    ''' </summary>
    Shared Function GetOrgDetails(Orgid As String) As DataTable
        ' The left joins keep the organization even when it has no TDS, authorised-person or bank
        ' row, in which case those columns come back DBNull. With several bank or person rows the
        ' joins multiply, and TOP 1 keeps just one combined row. OrgStatus 0 reads as Resident and
        ' any other value as Non-Resident.
        Dim Dt As DataTable = ClsDLDataManager.ReturnDT("Select top 1 om.orgname, IIF(OM.OrgStatus=0,'Resident','Non-Resident') as OrgStatus, OM.OrgType, OM.FlatNo, OM.Premises, OM.Postoffice, OM.Area, OM.City, OM.State, OM.PinCode, OM.EmailId, OT.PAN, OT.TAN, OT.TDSCircle, OT.stdcode, OT.PhNo, OA.NameSignatory, OA.ResponPerson, OA.PRDesignation, OB.AccountNo, OB.BSRCode, OB.BankName, OM.MinistryName, OM.MinistryNameOther, OM.PAOCode, OM.DDOCode, OM.PAORegistrationNo, OM.DDORegistrationNo,OM.ThroughBookEntry   from (((OrganizationMaster OM left outer join OrgTDSDetail OT on OT.orgid = OM.OrgId )left outer join  OrgAuthorisedPersons OA on OA.OrgId = OM.OrgID) left outer join OrgBankDetails OB on OB.OrgID = OM.OrgId) where OM.OrgID = '" & Orgid & "'")
        ' Column 2 is OrgType in the select list above, and its stored one-letter code is swapped
        ' for display text, e.g. 'S' becomes 'State Government'. Rows(0) throws when the OrgID
        ' matches nothing, so callers must pass an existing id.
        Dt.Rows(0).Item(2) = OrgTyprIndexNum(Dt.Rows(0).Item(2))
        Return Dt
    End Function
    ''' <summary>
    ''' Maps a one-letter organization type code to its display text. An unknown code, or a
    ''' lower-case one such as 'k', yields an empty string rather than an error.
    ''' </summary>
    Shared Function OrgTyprIndexNum(ByVal Item As String) As String
        Dim OType As String = ""
        ' Codes are compared one at a time with exact, case-sensitive equality. No two branches
        ' test the same letter, so the order of the branches does not change the result.
        If Item = "A" Then
            OType = "Central Government"
        ElseIf Item = "S" Then
            OType = "State Government"
        ElseIf Item = "D" Then
            OType = "Statutory body (Central Govt.)"
        ElseIf Item = "E" Then
            OType = "Statutory body (State Govt.)"
        ElseIf Item = "G" Then
            OType = "Autonomous body (Central Govt.)"
        ElseIf Item = "H" Then
            OType = "Autonomous body (State Govt.)"
        ElseIf Item = "L" Then
            OType = "Local Authority (Central Govt.)"
        ElseIf Item = "N" Then
            OType = "Local Authority (State Govt.)"
        ElseIf Item = "K" Then
            OType = "Company"
        ElseIf Item = "M" Then
            OType = "Branch / Division of Company"
        ElseIf Item = "P" Then
            OType = "Association of Person (AOP)"
        ElseIf Item = "T" Then
            OType = "Association of Person (Trust)"
        ElseIf Item = "J" Then
            OType = "Artificial Juridical Person"
        ElseIf Item = "B" Then
            OType = "Body of Individuals"
        ElseIf Item = "Q" Then
            OType = "Individual/HUF"
        ElseIf Item = "F" Then
            OType = "Firm"
        End If
        Return OType
    End Function
    ''' <summary>
    ''' Loads the five tables for one organization. With Revised set, the master, TDS and
    ''' authorised-person tables come from their Revised counterparts, while bank details still come
    ''' from OrgBankDetails. The TDS select lists its columns explicitly, and Update1 relies on
    ''' those positions when it rebuilds the insert by index.
    ''' </summary>
    Sub New(ByVal Orgid As String, Optional Revised As Boolean = False)
        If Not Revised Then
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrganizationMaster where OrgID='" & Orgid & "'"))
            DSOrg.Tables(0).TableName = "OrganizationMaster"
            ' isnull(status,0) keeps Status numeric for the Ostatus getter even when the stored
            ' value is null. The column order here (Orgid, PAN, TAN, TDSCircle, ... AltEmailId) is
            ' the order Update1 reads back by index.
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select Orgid,PAN,TAN,TDSCircle,PFType,AssessingOfficer,AODesignation, isnull(status,0) as status,ChanAddResPerson,ChangedAddLastRet,Mob,Fax,Phno,stdcode,RecordFlag,TANReg, Altstdcode, AltPhno, AltEmailId from OrgTDSDetail where OrgID='" & Orgid & "'"))
            DSOrg.Tables(1).TableName = "OrgTDSDetails"
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgBankDetails where OrgID='" & Orgid & "'"))
            DSOrg.Tables(2).TableName = "OrgBankDetails"
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgAuthorisedPersons where OrgID='" & Orgid & "'"))
            DSOrg.Tables(3).TableName = "OrgAuthorisedPersons"
        Else
            ' In this mode the Revised table names also become the DataTable names, so any lookup
            ' of a table by name must use them.
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrganizationMasterRevised where OrgID='" & Orgid & "'"))
            DSOrg.Tables(0).TableName = "OrganizationMasterRevised"
            ' The revised TDS select stops at RecordFlag, so the TANReg and alternate contact
            ' columns are absent from a revised instance and their properties have no column to
            ' address.
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select Orgid,PAN,TAN,TDSCircle,PFType,AssessingOfficer,AODesignation, isnull(status,0) as status,ChanAddResPerson,ChangedAddLastRet,Mob,Fax,Phno,stdcode,RecordFlag from OrgTDSDetailRevised where OrgID='" & Orgid & "'"))
            DSOrg.Tables(1).TableName = "OrgTDSDetailsRevised"
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgBankDetails where OrgID='" & Orgid & "'"))
            DSOrg.Tables(2).TableName = "OrgBankDetails"
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgAuthorisedPersonsRevised where OrgID='" & Orgid & "'"))
            DSOrg.Tables(3).TableName = "OrgAuthorisedPersonsRevised"
        End If
        ' Series details have no revised table and load the same way in both modes.
        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgSeriesDetail where OrgID='" & Orgid & "'"))
        DSOrg.Tables(4).TableName = "OrgSeriesDetail"
        ' Each empty table gets one blank row so that setters, which always write Rows(0), work
        ' for a brand-new organization. The getters then see DBNull in that row and fall back to
        ' "" or 0.
        If DSOrg.Tables(0).Rows.Count = 0 Then
            DSOrg.Tables(0).Rows.Add()
        End If
        If DSOrg.Tables(1).Rows.Count = 0 Then
            DSOrg.Tables(1).Rows.Add()
        End If
        If DSOrg.Tables(2).Rows.Count = 0 Then
            DSOrg.Tables(2).Rows.Add()
        End If
        If DSOrg.Tables(3).Rows.Count = 0 Then
            DSOrg.Tables(3).Rows.Add()
        End If
        If DSOrg.Tables(4).Rows.Count = 0 Then
            DSOrg.Tables(4).Rows.Add()
        End If
    End Sub
    ''' <summary>
    ''' Loads from the tables suffixed with 1 and takes bank rows by Branchid instead of Orgid. The
    ''' TDS table comes through getTable rather than ReturnDT. Only the master, TDS and bank tables
    ''' are padded with a blank row here, so the authorised-person and series tables can stay empty
    ''' and their indexed setters then have no row to write.
    ''' </summary>
    Sub New(ByVal Orgid As String, ByVal Branchid As String)
        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrganizationMaster1 where OrgID='" & Orgid & "'"))
        DSOrg.Tables(0).TableName = "OrganizationMaster"
        ' getTable is called with the same True, False arguments used elsewhere in this class when
        ' a table is fetched for later saving.
        DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgTDSDetail1 where OrgID='" & Orgid & "'", True, False))
        DSOrg.Tables(1).TableName = "OrgTDSDetails"
        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgBankDetails1 where Orgid='" & Branchid & "'"))
        DSOrg.Tables(2).TableName = "OrgBankDetails"
        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgAuthorisedPersons1 where OrgID='" & Orgid & "'"))
        DSOrg.Tables(3).TableName = "OrgAuthorisedPersons"
        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgSeriesDetail where OrgID='" & Orgid & "'"))
        DSOrg.Tables(4).TableName = "OrgSeriesDetail"
        If DSOrg.Tables(0).Rows.Count = 0 Then
            DSOrg.Tables(0).Rows.Add()
        End If
        If DSOrg.Tables(1).Rows.Count = 0 Then
            DSOrg.Tables(1).Rows.Add()
        End If
        If DSOrg.Tables(2).Rows.Count = 0 Then
            DSOrg.Tables(2).Rows.Add()
        End If
    End Sub


    ''' <summary>
    ''' The scalar properties from here on read row 0 of one table. Getters return "" or 0 when the
    ''' table has no row, and setters write straight into row 0, which exists only because the
    ''' constructor padded the table.
    ''' </summary>
    Public Property OrgID As String
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(0).Rows.Count > 0)) Then
                Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("OrgID"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            DSOrg.Tables(0).Rows(0).Item("OrgID") = Value
        End Set
    End Property
    Public Property Oname As String
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(0).Rows.Count > 0)) Then
                Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("OrgName"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            DSOrg.Tables(0).Rows(0).Item("OrgName") = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so it returns Object. A DBNull type code comes back as "", and
    ''' otherwise the stored one-letter code is returned, which OrgTyprIndexNum can turn into text.
    ''' </summary>
    Public Property OType()
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(0).Rows.Count > 0)) Then
                Return IIf(IsDBNull(DSOrg.Tables(0).Rows(0).Item("OrgType")), "", DSOrg.Tables(0).Rows(0).Item("OrgType"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("OrgType") = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the Status column of the TDS table (table 1), not the master table.
    ''' </summary>
    Public Property Ostatus As Integer 'status
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    ' DBNull becomes 0. The constructor's isnull already covers stored nulls, so
                    ' in practice this guards the blank padding row.
                    Return IIf(IsDBNull(DSOrg.Tables(1).Rows(0).Item("Status")), 0, DSOrg.Tables(1).Rows(0).Item("Status"))
                Else
                    Return 0
                End If
            Else
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Integer)
            DSOrg.Tables(1).Rows(0).Item("Status") = Value
        End Set
    End Property

    ''' <summary>
    ''' DBNull maps to 0 here rather than "", so callers can treat the value as a number.
    ''' </summary>
    Public Property Oheld() 'OHeld
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return IIf(IsDBNull(DSOrg.Tables(0).Rows(0).Item("OrgHeld")), 0, DSOrg.Tables(0).Rows(0).Item("OrgHeld"))
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("OrgHeld") = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the Fyear column of the master row and maps DBNull to 0.
    ''' </summary>
    Public Property OFyear As Integer ' FYear
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return IIf(IsDBNull(DSOrg.Tables(0).Rows(0).Item("Fyear")), 0, DSOrg.Tables(0).Rows(0).Item("Fyear"))
                Else
                    Return 0
                End If
            Else

            End If
            Return Nothing
        End Get
        Set(ByVal Value As Integer)
            DSOrg.Tables(0).Rows(0).Item("Fyear") = Value
        End Set
    End Property

    ''' <summary>
    ''' Convert.ToString turns DBNull into an empty string, so this address getter and the ones that
    ''' follow it never return DBNull.
    ''' </summary>
    Public Property OFlatNo() As String
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("FlatNo")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value As String)
            DSOrg.Tables(0).Rows(0).Item("FlatNo") = Value
        End Set
    End Property
    Public Property OPremises() As String
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("Premises")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value As String)
            DSOrg.Tables(0).Rows(0).Item("Premises") = Value
        End Set
    End Property

    Public Property OPostOffice() As String
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("PostOffice")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value As String)
            DSOrg.Tables(0).Rows(0).Item("PostOffice") = Value
        End Set
    End Property

    Public Property OArea() As String
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("Area")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value As String)
            DSOrg.Tables(0).Rows(0).Item("Area") = Value
        End Set
    End Property

    Public Property OCity() As String
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("City")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value As String)
            DSOrg.Tables(0).Rows(0).Item("City") = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the numeric state system code, returned as a string. GetStateOrder splices it into SQL
    ''' without quotes, so it must stay numeric.
    ''' </summary>
    Public Property OStateID()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("State")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("State") = Value
        End Set
    End Property

    Public Property OPinCode()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("Pincode")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Pincode") = Value
        End Set
    End Property


    Public Property OEmailId()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("EmailId")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("EmailId") = Value
        End Set
    End Property


    Public Property OPassword()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("OrgPassword")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("OrgPassword") = Value
        End Set
    End Property


    ''' <summary>
    ''' DBNull reads as 0, but a missing row reads as "", so the type of the result depends on which
    ''' case applies. ArchieveOrganization lists rows with ArchiveOrg = 1, and ReturnOrganization
    ''' lists only rows with 0.
    ''' </summary>
    Public Property OArchive()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return IIf(IsDBNull(DSOrg.Tables(0).Rows(0).Item("ArchiveOrg")), 0, DSOrg.Tables(0).Rows(0).Item("ArchiveOrg"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("ArchiveOrg") = Value
        End Set
    End Property

    Public Property OCreatedBy()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CreatedBy")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CreatedBy") = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts the stored value to DateTime. When there is no row the getter returns "" instead,
    ''' so callers receive an Object that can be either type.
    ''' </summary>
    Public Property OCreatedon()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToDateTime(DSOrg.Tables(0).Rows(0).Item("Createdon")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Createdon") = Value
        End Set
    End Property


    ''' <summary>
    ''' ToString runs before Convert.ToString, so DBNull gives "" here as well.
    ''' </summary>
    Public Property OLastUpdatedBy()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("LastUpdatedBy").ToString))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("LastUpdatedBy") = Value
        End Set
    End Property


    Public Property OLastUpdatedOn()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToDateTime(DSOrg.Tables(0).Rows(0).Item("LastUpdatedOn")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("LastUpdatedOn") = Value
        End Set
    End Property


    ''' <summary>
    ''' DBNull gives 0. UpdateDatasetOfOrg seeds this value with 0 for imported organizations.
    ''' </summary>
    Public Property ORecState()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return IIf(IsDBNull(DSOrg.Tables(0).Rows(0).Item("RecState")), 0, DSOrg.Tables(0).Rows(0).Item("RecState"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("RecState") = Value
        End Set
    End Property

    ''' <summary>
    ''' The column name is spelled CitAddrress, as stored. Changing the spelling here would break
    ''' the column lookup.
    ''' </summary>
    Public Property OCITAddress()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CitAddrress")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CitAddrress") = Value
        End Set
    End Property


    Public Property OCITCity()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CitCity")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CitCity") = Value
        End Set
    End Property

    Public Property OCITPinCode()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CitPinCode")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CitPinCode") = Value
        End Set
    End Property

    Public Property OBranch()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("Branch")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Branch") = Value
        End Set
    End Property
    ''' <summary>
    ''' Returned raw, so a null column comes back as DBNull.Value rather than "" or 0. The PAO, DDO,
    ''' ministry, round-off, AIN and group name getters below behave the same way.
    ''' </summary>
    Public Property OResidentialStatus()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("ResidentialStatus"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("ResidentialStatus") = Value
        End Set
    End Property
    Public Property OPAOCode()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("PAOCode"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("PAOCode") = Value
        End Set
    End Property

    Public Property ODDOCode()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("DDOCode"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("DDOCode") = Value
        End Set
    End Property
    Public Property MinistryName()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("MinistryName"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("MinistryName") = Value
        End Set
    End Property
    Public Property OMinistryNameOther()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("MinistryNameOther"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("MinistryNameOther") = Value
        End Set
    End Property
    ''' <summary>
    ''' UpdateDatasetOfOrg fills this with CInt(Val(...)), so it holds a number. SaveOrgDataToDB
    ''' also writes this column without quotes.
    ''' </summary>
    Public Property OPAORegistration()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("PAORegistrationNo"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("PAORegistrationNo") = Value
        End Set
    End Property
    Public Property ODDORegistration()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("DDORegistrationNo"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("DDORegistrationNo") = Value
        End Set
    End Property
    Public Property ORoundOffSal()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("RoundOffSal"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("RoundOffSal") = Value
        End Set
    End Property
    Public Property ORoundOffAnx()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("RoundOffAnx"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("RoundOffAnx") = Value
        End Set
    End Property
    Public Property OAINCode()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("AINCode"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("AINCode") = Value
        End Set
    End Property
    Public Property OGroupName()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (DSOrg.Tables(0).Rows(0).Item("GroupName"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("GroupName") = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike its raw neighbours, this getter converts through Convert.ToString, so a null GSTIN
    ''' reads as "".
    ''' </summary>
    Public Property OGstinNo()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("GstinNo"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("GstinNo") = Value
        End Set
    End Property

    ''' <summary>
    ''' From here to OAltEmailId the properties address the TDS table (table 1). That table holds
    ''' phone, mobile, fax and alternate contact values as well as PAN and TAN.
    ''' </summary>
    Public Property OPhno()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Phno")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Phno") = Value
        End Set
    End Property


    Public Property Ostdcode()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("stdcode")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("stdcode") = Value
        End Set
    End Property
    Public Property OFax()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Fax")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Fax") = Value
        End Set
    End Property
    Public Property OMob()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Mob")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Mob") = Value
        End Set
    End Property

    ''' <summary>
    ''' PAN and TAN live in the TDS table. CheckOrganizationsPANTAN and GetTAN search the same
    ''' OrgTDSDetail columns for duplicates.
    ''' </summary>
    Public Property OPan()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("PAN")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("PAN") = Value
        End Set
    End Property

    Public Property OTan()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("TAN")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("TAN") = Value
        End Set
    End Property

    Public Property OTdsCircle()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("TDSCircle")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("TDSCircle") = Value
        End Set
    End Property

    ''' <summary>
    ''' PFType, AssessingOfficer and AODesignation sit at positions 4 to 6 of the TDS select, and
    ''' Update1 writes them back from those positions.
    ''' </summary>
    Public Property OPFType()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("PFType")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("PFType") = Value
        End Set
    End Property

    Public Property OAssOfficer()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("AssessingOfficer")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("AssessingOfficer") = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes the same Status column as Ostatus, so the two properties are two views of one value.
    ''' </summary>
    Public Property OrgStatus()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    If DSOrg.Tables(1).Rows(0).Item("Status") = "" Then
                        Return 0
                    Else
                        Return (DSOrg.Tables(1).Rows(0).Item("Status"))
                    End If
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Status") = Value
        End Set
    End Property

    Public Property OChangedPerson()
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(0).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("ChanAddResPerson")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("ChanAddResPerson") = Value
        End Set
    End Property

    Public Property OPhone()
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(0).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Phone")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Phone") = Value
        End Set
    End Property


    ''' <summary>
    ''' Update1 stores this flag and OChangedPerson as 0 or 1. A blank value, 'False' or 'No', in
    ''' any case, becomes 0, and anything else becomes 1.
    ''' </summary>
    Public Property OChangedAddLastReturn()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("ChangedAddLastRet")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("ChangedAddLastRet") = Value
        End Set
    End Property

    Public Property O_AODesignation()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("AODesignation")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("AODesignation") = Value
        End Set
    End Property


    ''' <summary>
    ''' TANReg is position 15 in the TDS select, and Update1 writes it back from that position.
    ''' </summary>
    Public Property OTanReg()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("TANReg")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("TANReg") = Value
        End Set
    End Property
    ''' <summary>
    ''' The alternate contact columns exist only in the non-revised TDS select, at positions 16 to
    ''' 18.
    ''' </summary>
    Public Property OAltPhno()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("AltPhno")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("AltPhno") = Value
        End Set
    End Property


    Public Property OAltstdcode()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Altstdcode")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Altstdcode") = Value
        End Set
    End Property
    Public Property OAltEmailId()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(1).Rows(0).Item("AltEmailId")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("AltEmailId") = Value
        End Set
    End Property
    Public Property OCountryName()
        Get
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return (Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CountryName")))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CountryName") = Value
        End Set
    End Property
    ''' <summary>
    ''' Appends a bank row whose column 1 gets a new GUID string and every other column an empty
    ''' string. Column 1 is the id Update1 checks when deciding which bank rows to keep, so a new
    ''' row must carry it. Returns an Object holding True, or False if the row could not be built,
    ''' for example when a non-string column rejects "".
    ''' </summary>
    Public Function AddBAnkDetails()
        Dim Added As Object = False
        Dim newid As String
        Try
            newid = Guid.NewGuid().ToString
            Dim r1 As DataRow = DSOrg.Tables(2).NewRow
            For icc As Integer = 0 To DSOrg.Tables(2).Columns.Count - 1
                If icc = 1 Then
                    r1(icc) = newid
                Else
                    r1(icc) = ""
                End If
            Next
            DSOrg.Tables(2).Rows.Add(r1)
            Added = True
        Catch ex As Exception
            Added = False
        End Try
        Return Added
    End Function

    ''' <summary>
    ''' Returns the number of bank rows, or 0 for an empty table. The count includes the blank
    ''' padding row added at construction.
    ''' </summary>
    Public ReadOnly Property BankRows() As Integer
        Get
            Dim Total As Integer
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(2).Rows.Count > 0 Then
                    Total = DSOrg.Tables(2).Rows.Count
                    Return Total
                Else
                    Return Total
                End If
            Else
            End If
        End Get
    End Property


    ''' <summary>
    ''' Default indexed property, so obj(i) reads the Rowid of bank row i. index must be below
    ''' BankRows or Rows(index) throws.
    ''' </summary>
    Default Public Property Rowid(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(2).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(2).Rows(index).Item("Rowid"))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(2).Rows(index).Item("Rowid") = Value
        End Set
    End Property

    ''' <summary>
    ''' The indexed properties address row index of the bank, authorised-person or series table.
    ''' Their getters check only that the table is non-empty, not that index is in range.
    ''' </summary>
    Public Property AccountNo(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(2).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(2).Rows(index).Item("AccountNo")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(2).Rows(index).Item("AccountNo") = Value
        End Set
    End Property

    ''' <summary>
    ''' Although it sits among the bank properties, this reads the authorised-person table (table
    ''' 3).
    ''' </summary>
    Public Property PrPan(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRPan")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRPan") = Value
        End Set
    End Property

    Public Property BSRCode(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(2).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(2).Rows(index).Item("BSRCode")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(2).Rows(index).Item("BSRCode") = Value
        End Set
    End Property

    Public Property BankName(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(2).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(2).Rows(index).Item("BankName")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(2).Rows(index).Item("BankName") = Value
        End Set
    End Property
    Public Property BankBranch(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(2).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(2).Rows(index).Item("BankBranch")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(2).Rows(index).Item("BankBranch") = Value
        End Set
    End Property
    Public Property BankAddress(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(2).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(2).Rows(index).Item("BankAddress")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(2).Rows(index).Item("BankAddress") = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike AddBAnkDetails, this checks each column's type. Column 1 gets a new GUID, non-string
    ''' columns get 0 and string columns get "", so typed columns accept the row. Exceptions are
    ''' swallowed and the function returns False.
    ''' </summary>
    Public Function AddAuthorisedPersons() As Boolean
        Dim Added As Boolean = False
        Dim newid As String
        Try
            newid = Guid.NewGuid().ToString
            Dim r1 As DataRow = DSOrg.Tables(3).NewRow
            For icc As Integer = 0 To DSOrg.Tables(3).Columns.Count - 1
                If icc = 1 Then
                    r1(icc) = newid
                Else
                    If DSOrg.Tables(3).Columns.Item(icc).DataType.ToString <> "System.String" Then
                        r1(icc) = 0
                    Else
                        r1(icc) = ""
                    End If
                End If
            Next
            DSOrg.Tables(3).Rows.Add(r1)
            Added = True
        Catch ex As Exception
        End Try
        Return Added
    End Function


    ''' <summary>
    ''' Returns the number of authorised-person rows, 0 when the table is empty, including any blank
    ''' padding row.
    ''' </summary>
    Public ReadOnly Property AuthRows() As Integer
        Get
            Dim Total As Integer
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(3).Rows.Count > 0 Then
                    Total = DSOrg.Tables(3).Rows.Count
                    Return Total
                Else
                    Return Total
                End If
            Else

            End If
        End Get
    End Property

    ''' <summary>
    ''' PRId is the key that getPrIndex searches and that Update1 makes the primary key of the
    ''' authorised-person table.
    ''' </summary>
    Public Property PRId(ByVal index As Integer)
        Get
            If (DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRId")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRId") = Value
        End Set
    End Property

    Public Property NameSignatory(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("NameSignatory")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("NameSignatory") = Value
        End Set
    End Property

    Public Property ResponPerson(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("ResponPerson")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("ResponPerson") = Value
        End Set
    End Property


    Public Property PRDesignation(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRDesignation")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRDesignation") = Value
        End Set
    End Property

    Public Property PRFlatNo(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRFlatNo")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRFlatNo") = Value
        End Set
    End Property

    Public Property PRPremises(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRPremises")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRPremises") = Value
        End Set
    End Property

    Public Property PRRoad(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRRoad")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRRoad") = Value
        End Set
    End Property

    Public Property PRArea(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRArea")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRArea") = Value
        End Set
    End Property

    Public Property PRCity(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRCity")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRCity") = Value
        End Set
    End Property

    ''' <summary>
    ''' DBNull maps to 0, which matches a numeric state code.
    ''' </summary>
    Public Property PRState(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (IIf(IsDBNull(DSOrg.Tables(3).Rows(index).Item("PRState")), 0, DSOrg.Tables(3).Rows(index).Item("PRState")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRState") = Value
        End Set
    End Property

    Public Property PRPin(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                ' DBNull gives "" here rather than 0, unlike PRState.
                Return (IIf(IsDBNull(DSOrg.Tables(3).Rows(index).Item("PRPin")), "", DSOrg.Tables(3).Rows(index).Item("PRPin")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRPin") = Value
        End Set
    End Property

    Public Property PRFatherName(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRFatherName")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRFatherName") = Value
        End Set
    End Property

    Public Property PRPhone(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRPhone")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            ' Setting 0 or "0" stores "" instead, because Convert.ToString(0) is "0". An unset
            ' numeric phone therefore does not show up as 0.
            If Convert.ToString(Value) = "0" Then Value = ""
            DSOrg.Tables(3).Rows(index).Item("PRPhone") = Value
        End Set
    End Property
    Public Property PRFax(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRFax")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRFax") = Value
        End Set
    End Property
    Public Property prmobileno(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("prmobileno")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("prmobileno") = Value
        End Set
    End Property

    Public Property PREmail(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PREmail")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PREmail") = Value
        End Set
    End Property
    Public Property PRRemarks(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRRemarks")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRRemarks") = Value
        End Set
    End Property
    Public Property PRStdCOde(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRStdCode")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRStdCode") = Value
        End Set
    End Property
    Public Property PRAltStdCOde(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRAltStdCode")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRAltStdCode") = Value
        End Set
    End Property

    Public Property PRAltPhone(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRAltPhone")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRAltPhone") = Value
        End Set
    End Property
    Public Property PRAltEmail(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRAltEmail")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("PRAltEmail") = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads CountryName from the authorised-person table, a different column from the one
    ''' OCountryName reads on the master table.
    ''' </summary>
    Public Property PRCountryName(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(3).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(3).Rows(index).Item("CountryName")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(3).Rows(index).Item("CountryName") = Value
        End Set
    End Property
    ''' <summary>
    ''' Appends an all-DBNull series row. Its column 1 is left empty, so Update1 discards the row
    ''' unless that column is filled first. Failures are logged and the function returns False.
    ''' </summary>
    Public Function addSeiesDetails() As Boolean
        Dim Added As Boolean = False
        Try
            DSOrg.Tables(4).Rows.Add()
            Added = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return Added
    End Function
    Public ReadOnly Property SeriesRows() As Integer
        Get
            Dim Total As Integer
            If (DSOrg.Tables.Count > 0) Then
                If DSOrg.Tables(4).Rows.Count > 0 Then
                    Total = DSOrg.Tables(4).Rows.Count
                    Return Total
                Else
                    Return Total
                End If
            Else

            End If
        End Get
    End Property

    ''' <summary>
    ''' SeriesID is the primary key Update1 sets on the series table before writing it.
    ''' </summary>
    Public Property SeriesID(ByVal index As Integer)
        Get
            If (DSOrg.Tables.Count > 0) And (DSOrg.Tables(4).Rows.Count > 0) Then
                Return (Convert.ToString(DSOrg.Tables(4).Rows(index).Item("SeriesID")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("SeriesID") = Value
        End Set
    End Property
    ''' <summary>
    ''' Series16 and Series16A each have a Printed flag. The Printed getters map DBNull to "", while
    ''' the Series getters use Convert.ToString.
    ''' </summary>
    Public Property Series16(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(4).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(4).Rows(index).Item("Series16")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("Series16") = Value
        End Set
    End Property

    Public Property Printed16(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(4).Rows.Count > 0)) Then
                Return (IIf(IsDBNull(DSOrg.Tables(4).Rows(index).Item("Printed16")), "", DSOrg.Tables(4).Rows(index).Item("Printed16")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("Printed16") = Value
        End Set
    End Property
    Public Property Series16A(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(4).Rows.Count > 0)) Then
                Return (Convert.ToString(DSOrg.Tables(4).Rows(index).Item("Series16A")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("Series16A") = Value
        End Set
    End Property

    Public Property Printed16A(ByVal index As Integer)
        Get
            If ((DSOrg.Tables.Count > 0) And (DSOrg.Tables(4).Rows.Count > 0)) Then
                Return (IIf(IsDBNull(DSOrg.Tables(4).Rows(index).Item("Printed16A")), "", DSOrg.Tables(4).Rows(index).Item("Printed16A")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("Printed16A") = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the raw organization type code from OType, not the display text.
    ''' </summary>
    Function GetEmployeeType() As String
        GetEmployeeType = OType
    End Function

    ''' <summary>
    ''' Scans the authorised-person rows in order, comparing PrID as strings, and returns the
    ''' position of the first match for use with the indexed PR properties.
    ''' </summary>
    Public Function getPrIndex(ByVal MatchPRID As String) As Integer
        For i As Integer = 0 To DSOrg.Tables(3).Rows.Count - 1
            If Convert.ToString(DSOrg.Tables(3).Rows(i).Item("PrID")) = MatchPRID Then
                Return i
            End If
        Next
    End Function

    ''' <summary>
    ''' Inserts the in-memory organization as a new one. A fresh GUID goes into column 0 of every
    ''' row in all five tables, and a fresh GUID into column 1 of each bank, person and series row.
    ''' Rows loaded from an existing organization are therefore saved as copies under new keys.
    ''' </summary>
    Public Function save1() As Boolean
        NeworgID = System.Guid.NewGuid.ToString
        Dim save As Boolean
        Dim DTSave As New DataTable
        Dim ic As Integer
        ' DTSave refers to the DataSet's own table, not a copy, so the Clear after each save also
        ' empties DSOrg's tables. The instance holds no rows once save1 returns.
        DTSave = DSOrg.Tables(0)
        For ic = 0 To DTSave.Rows.Count - 1
            DTSave.Rows(ic).Item(0) = NeworgID
        Next
        ' The select gives SaveDT the layout of the target table. The rows to insert come from
        ' DTSave.
        ClsDLDataManager.SaveDT(DTSave, "select * from organizationmaster where orgid = ''", "")
        DTSave.Clear()
        ' TDS rows receive only the new organization id, with no per-row GUID.
        DTSave = DSOrg.Tables(1)
        For ic = 0 To DTSave.Rows.Count - 1
            DTSave.Rows(ic).Item(0) = NeworgID
        Next
        ClsDLDataManager.SaveDT(DTSave, "select * from OrgTDSDetail where orgid = ''", "")
        DTSave.Clear()
        ' Bank, person and series rows also get a new GUID in column 1, the same column Update1
        ' checks for a row id.
        DTSave = DSOrg.Tables(2)
        For ic = 0 To DTSave.Rows.Count - 1
            DTSave.Rows(ic).Item(0) = NeworgID
            DTSave.Rows(ic).Item(1) = System.Guid.NewGuid.ToString
        Next
        ClsDLDataManager.SaveDT(DTSave, "select * from OrgBankDetails where orgid = ''", "")
        save = True
        DTSave.Clear()
        DTSave = DSOrg.Tables(3)
        For ic = 0 To DTSave.Rows.Count - 1
            DTSave.Rows(ic).Item(0) = NeworgID
            DTSave.Rows(ic).Item(1) = System.Guid.NewGuid.ToString
        Next
        ClsDLDataManager.SaveDT(DTSave, "select * from OrgAuthorisedPersons where orgid = ''", "")
        save = True
        DTSave.Clear()
        DTSave = DSOrg.Tables(4)
        For ic = 0 To DTSave.Rows.Count - 1
            DTSave.Rows(ic).Item(0) = NeworgID
            DTSave.Rows(ic).Item(1) = System.Guid.NewGuid.ToString
        Next
        ClsDLDataManager.SaveDT(DTSave, "select * from OrgSeriesDetail where orgid = ''", "")
        save = True
        Return save
    End Function

    ''' <summary>
    ''' Writes the in-memory tables over the stored organization id in a fixed order: master, TDS,
    ''' bank, authorised persons, series. The Del flags switch the bank and authorised-person steps
    ''' to DeleteDatafromDT and end the run early. The result is True only when the run reaches its
    ''' end or one of the early exits.
    ''' </summary>
    Public Function Update1(ByVal id As String, Optional DelBank As Boolean = False, Optional DelAuth As Boolean = False, Optional DelSeries As Boolean = False) As Boolean
        Try
            Update1 = False
            Dim SQL As String
            ' One GUID is generated per call and passed to every UpdateDT and DeleteDatafromDT
            ' call below.
            Dim newid As String = System.Guid.NewGuid.ToString
            Dim dt As New DataTable
            dt = DSOrg.Tables(0)
            If dt.Rows.Count > 0 Then
                ' Row 0 is re-keyed to id, and OrgID becomes the primary key, so UpdateDT can
                ' match the row against the stored one.
                dt.Rows(0).Item(0) = id
                dt.PrimaryKey = {dt.Columns("OrgID")}
                ClsDLDataManager.UpdateDT(dt, "select * from organizationmaster where orgid = '" & id & "'", newid, False)
                dt.Clear()
            End If
            dt = DSOrg.Tables(1)
            If dt.Rows.Count > 0 Then
                ' The TDS row is replaced rather than updated in place. The old row is deleted and
                ' a new one is inserted from row 0, so any stored column not listed in the insert
                ' is lost.
                SQL = "Delete From OrgTDSDetail where orgid = '" & SqlLiteral(id) & "'"
                ClsDLDataManager.executequery(SQL, True)
                With dt
                    ' Values are read by position from the non-revised constructor's select: 1
                    ' PAN, 2 TAN, 3 TDSCircle, 7 status, 8 and 9 the change flags, 10 to 13
                    ' contacts, and 15 to 18 TANReg and the alternate contacts. Position 14 is
                    ' skipped and RecordFlag is written as 'O'. A blank PAN or TAN is stored as a
                    ' single space. Flags 8 and 9 become 0 for blank, 'False' or 'No', and 1
                    ' otherwise, so 'Yes' gives 1.
                    SQL = "INSERT INTO OrgTDSDetail ([Orgid], [PAN], [TAN], [TDSCircle], [PFType], [AssessingOfficer], [AODesignation], [Status], [ChanAddResPerson], [ChangedAddLastRet], [Mob], [Fax], [Phno], [stdcode], [RecordFlag],[TANReg],[Altstdcode],[AltPhno],[AltEmailId]) Values('" & SqlLiteral(id) & "', '" & SqlLiteral(Convert.ToString(IIf(Len(.Rows(0).Item(1).ToString.Trim) = 0, " ", .Rows(0).Item(1).ToString))) & "', '" & SqlLiteral(Convert.ToString(IIf(Len(.Rows(0).Item(2).ToString.Trim) = 0, " ", .Rows(0).Item(2).ToString))) & "', '" & SqlLiteral(.Rows(0).Item(3).ToString) & "', '" & SqlLiteral(.Rows(0).Item(4).ToString) & "', '" & SqlLiteral(.Rows(0).Item(5).ToString) & "', '" & SqlLiteral(.Rows(0).Item(6).ToString) & "', '" & SqlLiteral(.Rows(0).Item(7).ToString) & "', " & IIf(Len(.Rows(0).Item(8).ToString.Trim) = 0 Or .Rows(0).Item(8).ToString.ToUpper = "False".ToUpper Or .Rows(0).Item(8).ToString.ToUpper = "No".ToUpper, 0, 1) & ", " & IIf(Len(.Rows(0).Item(9).ToString.Trim) = 0 Or .Rows(0).Item(9).ToString.ToUpper = "False".ToUpper Or .Rows(0).Item(9).ToString.ToUpper = "No".ToUpper, 0, 1) & ", '" & SqlLiteral(.Rows(0).Item(10).ToString) & "', '" & SqlLiteral(.Rows(0).Item(11).ToString) & "', '" & SqlLiteral(.Rows(0).Item(12).ToString) & "', '" & SqlLiteral(.Rows(0).Item(13).ToString) & "', 'O','" & SqlLiteral(.Rows(0).Item(15).ToString) & "','" & SqlLiteral(.Rows(0).Item(16).ToString) & "','" & SqlLiteral(.Rows(0).Item(17).ToString) & "','" & SqlLiteral(.Rows(0).Item(18).ToString) & "')"

                    ClsDLDataManager.executequery(SQL, True)
                End With
                dt.Clear()
            End If

            dt = DSOrg.Tables(2)
' Rows whose column 1 is empty are dropped one at a time. The scan restarts after each RemoveAt
' because removing a row shifts the later indexes. A single blank row, such as the constructor's
' padding row, skips bank handling entirely.
AGAIN:      If dt.Rows.Count > 0 Then
                If dt.Rows.Count = 1 And Len(Convert.ToString(dt.Rows(0).Item(1))) < 1 Then
                    GoTo AUTH
                End If
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' Not x <> "" is true when column 1 is DBNull or empty.
                    If Not IIf(IsDBNull(dt.Rows(i).Item(1)), "", dt.Rows(i).Item(1)) <> "" Then
                        dt.Rows.RemoveAt(i)
                        GoTo AGAIN
                    End If
                Next
                ' This second pass runs backwards so RemoveAt does not skip rows. It also drops
                ' whitespace-only ids and stamps every kept row with the organization id.
                If IIf(IsDBNull(dt.Rows(0).Item(1)), "", dt.Rows(0).Item(1)) <> "" Then
                    For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                        If IsDBNull(dt.Rows(i).Item(1)) OrElse Len(Trim(Convert.ToString(dt.Rows(i).Item(1)))) = 0 Then
                            dt.Rows.RemoveAt(i)
                        Else
                            dt.Rows(i).Item(0) = id
                        End If
                    Next
                    dt.Rows(0).Item(0) = id
                    ' Rowid becomes the primary key so UpdateDT and DeleteDatafromDT can match
                    ' these rows with the stored bank rows.
                    dt.PrimaryKey = {dt.Columns("Rowid")}
                    ' With DelBank the rows go to DeleteDatafromDT. If that succeeds and DelAuth
                    ' is not set, the function returns True at once, skipping authorised persons
                    ' and series.
                    If DelBank Then
                        If ClsDLDataManager.DeleteDatafromDT(dt, "select * from OrgBankDetails where orgid = '" & id & "'", newid) Then
                            If Not DelAuth Then
                                Update1 = True
                                Exit Function
                            End If
                        End If
                    Else
                        ' DelBank is always False on this branch when it is passed to UpdateDT.
                        ClsDLDataManager.UpdateDT(dt, "select * from OrgBankDetails where orgid = '" & id & "'", newid, DelBank)
                        dt.Clear()
                    End If
                End If
            End If

' Authorised persons get the same cleanup as bank rows. A single row with an empty id jumps
' straight to the series step.
AUTH:       dt = DSOrg.Tables(3)
            If dt.Rows.Count > 0 Then
                If dt.Rows.Count = 1 And Len(Convert.ToString(dt.Rows(0).Item(1))) < 1 Then
                    GoTo SERIES
                End If
                For i As Integer = 0 To dt.Rows.Count - 1
                    If Not IIf(IsDBNull(dt.Rows(i).Item(1)), "", dt.Rows(i).Item(1)) <> "" Then
                        dt.Rows.RemoveAt(i)
                        GoTo AUTH
                    End If
                Next
                If IIf(IsDBNull(dt.Rows(0).Item(1)), "", dt.Rows(0).Item(1)) <> "" Then
                    For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                        If IsDBNull(dt.Rows(i).Item(1)) OrElse Len(Trim(Convert.ToString(dt.Rows(i).Item(1)))) = 0 Then
                            dt.Rows.RemoveAt(i)
                        Else
                            dt.Rows(i).Item(0) = id
                        End If
                    Next
                    ' PRId keys the authorised-person rows for UpdateDT and DeleteDatafromDT.
                    dt.PrimaryKey = {dt.Columns("PRId")}
                    ' With DelAuth the function returns True after DeleteDatafromDT, whatever that
                    ' call returns, and series details are not written.
                    If DelAuth Then
                        ClsDLDataManager.DeleteDatafromDT(dt, "select * from OrgAuthorisedPersons where orgid = '" & id & "'", newid)
                        Update1 = True
                        Exit Function
                    Else
                        ClsDLDataManager.UpdateDT(dt, "select * from OrgAuthorisedPersons where orgid = '" & id & "'", newid, DelAuth)
                        dt.Clear()
                    End If
                End If
            End If
' Series rows are written only when row 0 has a column-1 id. A blank row 0 skips the whole table,
' so there is no separate single-blank-row shortcut here.
SERIES:     dt = DSOrg.Tables(4)
            If dt.Rows.Count > 0 Then
                If IIf(IsDBNull(dt.Rows(0).Item(1)), "", dt.Rows(0).Item(1)) <> "" Then
                    For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                        If IsDBNull(dt.Rows(i).Item(1)) OrElse Len(Trim(Convert.ToString(dt.Rows(i).Item(1)))) = 0 Then
                            dt.Rows.RemoveAt(i)
                        Else
                            dt.Rows(i).Item(0) = id
                        End If
                    Next
                    ' DelSeries is passed through to UpdateDT; this is the only place it is used.
                    dt.PrimaryKey = {dt.Columns("SeriesID")}
                    ClsDLDataManager.UpdateDT(dt, "select * from OrgSeriesDetail where orgid = '" & id & "'", newid, DelSeries)
                    dt.Clear()
                End If
            End If
            ' Reached only when no early exit fired. An exception anywhere lands in the handler,
            ' which logs it and leaves the result False.
            Update1 = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function


    ''' <summary>
    ''' Passes each of the five tables to SaveObject with the current user, in load order. An
    ''' exception is logged and leaves the result False.
    ''' </summary>
    Public Function saveOrganization(ByVal currentuser As String) As Boolean
        Try
            saveOrganization = False
            ClsDLDataManager.SaveObject(DSOrg.Tables(0), currentuser, 0, Nothing, "")
            ClsDLDataManager.SaveObject(DSOrg.Tables(1), currentuser, 0, Nothing, "")
            ClsDLDataManager.SaveObject(DSOrg.Tables(2), currentuser, 0, Nothing, "")
            ClsDLDataManager.SaveObject(DSOrg.Tables(3), currentuser, 0, Nothing, "")
            ClsDLDataManager.SaveObject(DSOrg.Tables(4), currentuser, 0, Nothing, "")
            saveOrganization = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function


    ''' <summary>
    ''' Returns True without touching any data.
    ''' </summary>
    Public Function UpdateOrganization(ByVal currentuser As String) As Boolean
        Try
            UpdateOrganization = False
            UpdateOrganization = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Attaches a transaction, then saves the master and TDS tables with SaveObject and the bank
    ''' table with saveCompleteTable. Any False result is turned into an exception, so the handler
    ''' logs it and the function returns False.
    ''' </summary>
    Public Function saveOrganizationComplete(ByVal currentuser As String) As Boolean
        saveOrganizationComplete = False
        Try
            ' trn is passed to attachTransaction and then to saveCompleteTable, while the
            ' SaveObject calls get Nothing for that argument.
            Dim trn As OleDb.OleDbTransaction = Nothing
            ClsDLDataManager.attachTransaction(trn)
            If Not ClsDLDataManager.SaveObject(DSOrg.Tables(0), currentuser, 0, Nothing, "") Then
                Throw New Exception("Fields Doesnot match")
            End If
            If Not ClsDLDataManager.SaveObject(DSOrg.Tables(1), currentuser, 0, Nothing, "") Then
                Throw New Exception("Fields Doesnot match")
            End If
            If Not ClsDLDataManager.saveCompleteTable(DSOrg.Tables(2), currentuser, trn) Then
                Throw New Exception("Fields Doesnot match")
            End If
            If Not ClsDLDataManager.saveCompleteTable(DSOrg.Tables(2), currentuser, trn) Then
                Throw New Exception("Fields Doesnot match")
            End If
            If Not ClsDLDataManager.saveCompleteTable(DSOrg.Tables(2), currentuser, trn) Then
                Throw New Exception("Fields Doesnot match")
            End If

            saveOrganizationComplete = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function


    Public Function UpdateOrganizationComplete(ByVal currentuser As String) As Boolean
    End Function

    Public Sub ArchiveOrgList(ByVal dtArchive As DataTable)
        dtArchive = ClsDLDataManager.ReturnDT("Select * from OrganizationMaster where ArchiveOrg = 1")
    End Sub

    ''' <summary>
    ''' Looks for the same TAN under any other organization, so an organization being edited does
    ''' not clash with itself. Returns that TAN when one is found.
    ''' </summary>
    Shared Function GetTAN(ByVal Tan As String, OrgID As String) As String
        Dim tanstr As String = ClsDLDataManager.GetScalarValue("select TAN from OrgTDSDetail where TAN = '" & SqlLiteral(Tan) & "' and orgid <> '" & SqlLiteral(OrgID) & "'")
        Return tanstr
    End Function

    ''' <summary>
    ''' Maps a state order number to its system code through getStateOrder. 0 returns 0 without
    ''' running a query, and 99 is looked up as 37, so GetStateID(99) runs the query with order1=37.
    ''' </summary>
    Shared Function GetStateID(ByVal OrderNum As Integer) As Integer
        Dim StateID As Integer
        If OrderNum <> 0 Then
            If OrderNum = 99 Then
                OrderNum = 37
            End If
            ' OrderNum is concatenated into the SQL as a bare number.
            StateID = ClsDLDataManager.GetScalarValue("select syscode from getStateOrder where order1=" & OrderNum & "" & "")
            Return StateID
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Looks up the system code by state name, and an empty name returns 0. The spelling
    ''' CHATTISHGARH is rewritten to CHHATISHGARH before the query, so both spellings resolve to the
    ''' same code.
    ''' </summary>
    Shared Function GetStateID(ByVal Statename As String) As Integer
        Dim StateID As Integer
        If Statename <> "" Then
            If Statename = "CHATTISHGARH" Then
                Statename = "CHHATISHGARH"
            End If
            StateID = ClsDLDataManager.GetScalarValue("select SysCode from getStateOrder where Text='" & SqlLiteral(Statename) & "'")
            Return StateID
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' The reverse of GetStateID(Integer): takes this organization's stored state code from
    ''' OStateID and returns its order number.
    ''' </summary>
    Public Function GetStateOrder() As Integer
        Dim StateOrder As Integer = ClsDLDataManager.GetScalarValue("select order1 from getStateOrder where syscode=" & OStateID & "")
        Return StateOrder
    End Function

    ''' <summary>
    ''' Checks an import DataSet against stored organizations, skipping deleted rows. The first TAN
    ''' or PAN clash logs a message with the one-based row number and returns False. The result is
    ''' True only when at least one row was checked and none clashed, so an empty table gives False.
    ''' </summary>
    Shared Function CheckOrganizationsPANTAN(ByVal dset As DataSet) As Boolean
        Try
            CheckOrganizationsPANTAN = False
            Dim i As Integer = 0
            Dim TAN As String
            Dim PAN As String
            Dim te As String
            Dim pa As String = ""
            For i = 0 To dset.Tables(0).Rows.Count - 1
                If Not dset.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                    ' TAN and PAN are assigned to String variables, so a DBNull in either throws,
                    ' and the handler logs it with the result left False.
                    TAN = dset.Tables(0).Rows(i).Item("TAN")
                    PAN = dset.Tables(0).Rows(i).Item("PAN")
                    te = ClsDLDataManager.GetScalarValue("select TAN from orgTDSDetail where TAN = '" & SqlLiteral(TAN) & "'")
                    ' These placeholder PAN values skip the PAN lookup, so several imported
                    ' organizations can carry the same placeholder.
                    If PAN = "PANNOTAVBL" Or PAN = "PANAPPLIED" Or PAN = "PANINVALID" Then
                        pa = ""
                    Else
                        pa = ClsDLDataManager.GetScalarValue("select PAN from orgTDSDetail where PAN = '" & SqlLiteral(PAN) & "'")
                    End If
                    ' TAN is checked before PAN, so a row that clashes on both reports only the
                    ' TAN.
                    If te <> "" Then
                        clsloggerDAL.getErrorMsg("TAN " & dset.Tables(0).Rows(i).Item("TAN") & " - Organization already exists and will not be imported." & vbCrLf & "Row no : " & i + 1)
                        Return False
                    ElseIf pa <> "" Then
                        clsloggerDAL.getErrorMsg("PAN " & dset.Tables(0).Rows(i).Item("PAN") & " -Organization already exists and will not be imported." & vbCrLf & "Row no : " & i + 1)
                        Return False
                    Else
                        CheckOrganizationsPANTAN = True
                    End If
                End If
            Next
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds four insert statements for each imported row (master, TDS, authorised person, bank),
    ''' each set under a fresh organization GUID, and runs them together through executeTransaction.
    ''' Any exception while building is logged and returns False.
    ''' </summary>
    Shared Function SaveOrgDataToDB(ByVal currentuser As String, ByVal dsorg As DataSet) As Boolean
        SaveOrgDataToDB = False
        Dim i As Integer
        ' VB array bounds are upper indexes, so this array holds Count*4+1 slots. index advances
        ' by one for each statement.
        Dim insert(dsorg.Tables(0).Rows.Count * 4) As String
        Dim index As Integer = 0
        Try
            Dim orgid As String
            Dim authid As String
            Dim rowid1 As String
            Dim ostatus As String
            Dim ministryname As String
            Dim OrgType As String
            Dim State As String

            For i = 0 To dsorg.Tables(0).Rows.Count - 1
                If Not dsorg.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                    ' Each imported row gets three fresh GUIDs: the organization id, the
                    ' authorised-person PRId and the bank Rowid.
                    orgid = System.Guid.NewGuid.ToString
                    authid = System.Guid.NewGuid.ToString
                    rowid1 = System.Guid.NewGuid.ToString
                    ' Only the exact text 'Resident' gives status 0; anything else, including
                    ' blank, gives 1. This is the reverse of the OrgStatus text produced by
                    ' GetOrgDetails.
                    If Convert.ToString(dsorg.Tables(0).Rows(i).Item("OrgStatus")) = "Resident" Then
                        ostatus = 0
                    Else
                        ostatus = 1
                    End If
                    ministryname = Convert.ToString(dsorg.Tables(0).Rows(i).Item("Ministryname"))
                    ' Keeps the first two characters, trimmed, so '07 Finance' becomes '07' and '7
                    ' Finance' becomes '7'. A one-character value makes Substring throw, and the
                    ' import returns False.
                    If Len(ministryname) > 0 Then
                        ministryname = ministryname.Substring(0, 2).Trim
                    End If
                    ' Keeps only the first character as the type code, so 'K - Company' gives 'K',
                    ' one of the codes OrgTyprIndexNum recognises. An empty OrgType makes
                    ' Substring throw.
                    OrgType = Convert.ToString(dsorg.Tables(0).Rows(i).Item("OrgType")).Substring(0, 1).Trim
                    ' The state name is mapped to its system code in pickcode group 4, and that
                    ' code is inserted without quotes as a number.
                    State = ClsDLDataManager.GetScalarValue("select syscode from pickcode where pickcode = 4 and text = '" & SqlLiteral(Convert.ToString(dsorg.Tables(0).Rows(i).Item("State"))) & "'")
                    ' PAORegistrationNo is numeric and spliced in without quotes, so the column is
                    ' included only when the source has a value; otherwise the second form of the
                    ' insert omits it.
                    If Len(getText(Convert.ToString(dsorg.Tables(0).Rows(i).Item("PAOregistrationno")))) > 0 Then
                        ' Item(4) is read by position for Premises. Replace strips apostrophes
                        ' before getText runs, so getText has no quotes left to double and mostly
                        ' trims.
                        insert(index) = "Insert into OrganizationMaster (OrgId, OrgName, OrgType, FlatNo, Premises, PostOffice, Area, City, State, PinCode, EmailId,CreatedBy,LastUpdatedBy,PAOCode,DDOCode,MinistryName,MinistryNameOther,PAORegistrationNo,DDORegistrationNo) values ('" & orgid & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("OrgName"), "'", "")) & "','" & OrgType & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("FlatNo"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item(4), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("PostOffice"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("Area"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("City"), "'", "")) & "'," & State & "," & Convert.ToString(dsorg.Tables(0).Rows(i).Item("PinCode")) & ",'" & getText(Replace(dsorg.Tables(0).Rows(i).Item("EmailId"), "'", "")) & "','" & currentuser & "','" & currentuser & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("PAOcode"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("DDOcode"), "'", "")) & "','" & Replace(ministryname, "'", "") & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("MinistryNameothers"), "'", "")) & "'," & getText(Replace(dsorg.Tables(0).Rows(i).Item("PAOregistrationno"), "'", "")) & ",'" & getText(Replace(dsorg.Tables(0).Rows(i).Item("DDOregistrationno"), "'", "")) & "')"
                    Else
                        insert(index) = "Insert into OrganizationMaster (OrgId, OrgName, OrgType, FlatNo, Premises, PostOffice, Area, City, State, PinCode, EmailId,CreatedBy,LastUpdatedBy,PAOCode,DDOCode,MinistryName,MinistryNameOther,DDORegistrationNo) values ('" & orgid & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("OrgName"), "'", "")) & "','" & Replace(OrgType, "'", "") & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("FlatNo"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item(4), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("PostOffice"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("Area"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("City"), "'", "")) & "'," & State & "," & Convert.ToString(dsorg.Tables(0).Rows(i).Item("PinCode")) & ",'" & getText(Replace(dsorg.Tables(0).Rows(i).Item("EmailId"), "'", "")) & "','" & currentuser & "','" & currentuser & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("PAOcode"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("DDOcode"), "'", "")) & "','" & Replace(ministryname, "'", "") & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("MinistryNameothers"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("DDOregistrationno"), "'", "")) & "')"
                    End If
                    index += 1
                    ' Status holds the 0 or 1 residency value computed above. PAN and TAN go
                    ' through SqlLiteral, which doubles quotes rather than stripping them.
                    insert(index) = "Insert into OrgTDSDetail (OrgId, PAN,Status , TAN, TDSCircle, stdcode, Phno) values ('" & orgid & "','" & SqlLiteral(Convert.ToString(dsorg.Tables(0).Rows(i).Item("PAN"))) & "','" & ostatus & "','" & SqlLiteral(Convert.ToString(dsorg.Tables(0).Rows(i).Item("TAN"))) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("TDSCircle"), "'", "")) & "','" & Convert.ToString(Replace(dsorg.Tables(0).Rows(i).Item("stdcode"), "'", "")) & "','" & Convert.ToString(Replace(dsorg.Tables(0).Rows(i).Item("Phno"), "'", "")) & "')"
                    index += 1
                    ' The authorised person's address reuses the organization's address, state and
                    ' pin columns.
                    insert(index) = "Insert into OrgAuthorisedPersons (OrgId, PRId, NameSignatory, ResponPerson, PRDesignation, PRFlatNo, PRPremises, PRRoad, PRArea, PRCity, PRState, PRPin) values ('" & orgid & "','" & authid & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("NameSignatory"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("ResponPerson"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("PRDesignation"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("FlatNo"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item(4), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("PostOffice"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("Area"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("City"), "'", "")) & "'," & State & "," & Convert.ToString(dsorg.Tables(0).Rows(i).Item("PinCode")) & ")"
                    index += 1
                    ' The account number and BSR code have apostrophes stripped but are not
                    ' trimmed, unlike the bank name.
                    insert(index) = "Insert into OrgBankDetails (OrgId, Rowid, AccountNo, BSRCode, BankName) values ('" & orgid & "','" & rowid1 & "','" & Convert.ToString(Replace(dsorg.Tables(0).Rows(i).Item("AccountNo"), "'", "")) & "','" & Convert.ToString(Replace(dsorg.Tables(0).Rows(i).Item("BSRCode"), "'", "")) & "','" & getText(Replace(dsorg.Tables(0).Rows(i).Item("BankName"), "'", "")) & "')"
                    index += 1
                End If
            Next

            If ClsDLDataManager.executeTransaction(insert) Then
                SaveOrgDataToDB = True
            Else
                SaveOrgDataToDB = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            SaveOrgDataToDB = False
        End Try
    End Function

    ''' <summary>
    ''' Doubles single quotes and trims surrounding whitespace. str must not be Nothing, because
    ''' Replace is called on it directly.
    ''' </summary>
    Shared Function getText(ByVal str As String) As String
        Return str.Replace("'", "''").Trim
    End Function

    ''' <summary>
    ''' Doubles single quotes so text can sit inside a quoted SQL literal, e.g. A'B becomes A''B.
    ''' Nothing becomes "". Unlike getText, it does not trim.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds DSOrg from the legacy org24 row for orgid under a new GUID, fills the filing fields
    ''' from filingdata, and saves the result as a new organization through saveOrganization. Errors
    ''' are logged rather than thrown.
    ''' </summary>
    Public Sub UpdateDatasetOfOrg(ByVal orgid As String, ByVal currentuser As String, Optional ByVal filingdata As String() = Nothing)
        Try
            ' The old DataSet is disposed and replaced, so any data loaded by a constructor is
            ' discarded before the rebuild.
            DSOrg.Dispose()
            DSOrg = New DataSet
            Dim orgid1 As String = System.Guid.NewGuid.ToString
            Dim DtOrg1 As New DataTable
            Dim DtOrgTDS As New DataTable
            Dim DtPR As New DataTable
            Dim E = False
            Dim index As Integer = 0
            ' Builds the master row from org24 with ReturnOldDT. Fields are cast to the types of
            ' OrganizationMaster and absent ones get defaults. orgid1 replaces the legacy id, and
            ' today's date fills the created and updated dates.
            DtOrg1 = ClsDLDataManager.ReturnOldDT("select '" & orgid1 & "' as orgid, orgname,0 as OrgStatus,'" & IIf(Len(filingdata(6)) < 1, "", filingdata(6)) & "' as orgtype,CByte(0) as OrgHeld,cint(0) as Finyear,flatno,buildingname as Premises,roadstreet as PostOffice,Area,town as City,CByte(State) as State,CLng(Pincode) as PinCode,email as EmailId,'' as OrgPassword,CByte(0) as ArchiveOrg,'" & currentuser & "' as CreatedBy,CDate('" & DateTime.Today & "') as Createdon,'" & currentuser & "' as LastUpdatedBy,CDate('" & DateTime.Today & "') as LastUpdatedOn,CByte(0) as RecState,CByte(0) as ResidentialStatus,'' as PAOCode,'' as DDOCode,'' as MinistryName,'' as MinistryNameOther," & 0 & " as PAORegistrationNo,'' as DDORegistrationNo from org24 where orgid = '" & orgid & "'", "", "", "", "")
            ' Maps the legacy PanNo, TanNo and telephone fields into the TDS row. addresschanged
            ' feeds both change-of-address flags.
            DtOrgTDS = ClsDLDataManager.ReturnOldDT("select '" & orgid1 & "' as orgid,PanNo as PAN,TanNo as TAN,TDSCircle,'' as PFType,'' as AssessingOfficer,'' as AODesignation,0 as status,addresschanged as chanAddResPerson,addresschanged as ChangedAddLastRet,'' as Mob,'' as Fax,telephone as phno,stdcode from org24 where orgid = '" & orgid & "'", "", "", "", "")
            ' A PAN of ten spaces becomes the PANNOTAVBL placeholder, one of the values
            ' CheckOrganizationsPANTAN exempts from duplicate checks. Rows(0) requires that org24
            ' contains orgid.
            If DtOrgTDS.Rows(0).Item("PAN").ToString = "          " Then DtOrgTDS.Rows(0).Item(1) = "PANNOTAVBL"
            ' One authorised person is built from the legacy R-prefixed fields with a fresh PRId
            ' GUID. Father's name and fax start empty.
            DtPR = ClsDLDataManager.ReturnOldDT("select '" & orgid1 & "' as orgid,'" & System.Guid.NewGuid.ToString & "' as PRId,signaturename as Namesignatory, Responsiblename as ResponPerson,Designation as PRDesignation,RFlatno as PRFlatno,RBuildingName as PRPremises,RRoadStreet as PRRoad,RArea as PRArea,RTown as PRCity,CByte(RState) as PRState,CLng(RPincode) as PRPin,'' as PRFatherName,Rtelephone as PRPhone,'' as PRFax,REmail as PREmail,Remarks as PRRemarks,RStdCode as PRSTDCode from org24 where orgid = '" & orgid & "'", "", "", "", "")
            DSOrg.Tables.Add(DtOrg1)
            DSOrg.Tables(0).TableName = "OrganizationMaster"
            If DSOrg.Tables(0).Rows.Count > 0 Then
                ' The legacy state value is converted to a system code through stt.GetSysCode
                ' before saving.
                DSOrg.Tables(0).Rows(0).Item("State") = stt.GetSysCode(Convert.ToString(DSOrg.Tables(0).Rows(0).Item("State")))
            End If
            DSOrg.Tables.Add(DtOrgTDS)
            ' filingdata positions: 0 PAO code, 1 DDO code, 2 ministry name, 3 other ministry, 4
            ' PAO registration, 5 DDO registration, 6 organization type. Position 4 is converted
            ' with Val, so '12abc' gives 12 and non-numeric text gives 0. The array must have at
            ' least seven elements.
            Me.OPAOCode = filingdata(0)
            Me.ODDOCode = filingdata(1)
            Me.MinistryName = filingdata(2)
            Me.OMinistryNameOther = filingdata(3)
            Me.OPAORegistration = CInt(Val(filingdata(4)))
            Me.ODDORegistration = filingdata(5)
            ' Overrides the full type text written by the select with its first letter.
            If Len(filingdata(6)) > 0 Then Me.OType = filingdata(6).Substring(0, 1)
            DSOrg.Tables(1).TableName = "OrgTDSDetail"
            ' The bank and series tables are created from their layout and given one row carrying
            ' orgid1 and a new GUID key, so saveOrganization writes one row for each.
            DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgBankDetails where OrgID=''", True, False))
            DSOrg.Tables(2).TableName = "OrgBankDetails"
            DSOrg.Tables(2).Rows.Add()
            DSOrg.Tables(2).Rows(0).Item("Orgid") = Convert.ToString(orgid1)
            DSOrg.Tables(2).Rows(0).Item("rowid") = Convert.ToString(System.Guid.NewGuid)
            DSOrg.Tables.Add(DtPR)
            DSOrg.Tables(3).TableName = "OrgAuthorisedPersons"
            For i As Integer = 0 To DSOrg.Tables(3).Rows.Count - 1
                DSOrg.Tables(3).Rows(0).Item("PRState") = stt.GetSysCode(Convert.ToString(DSOrg.Tables(3).Rows(0).Item("PRState")))
            Next
            DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgSeriesDetail where OrgID=''", True, False))
            DSOrg.Tables(4).TableName = "OrgSeriesDetail"
            DSOrg.Tables(4).Rows.Add()
            DSOrg.Tables(4).Rows(0).Item("Orgid") = Convert.ToString(orgid1)
            DSOrg.Tables(4).Rows(0).Item("seriesID") = Convert.ToString(System.Guid.NewGuid)
            ' Saves the rebuilt tables with an empty user name. Failures are reported to both the
            ' error logger and LogInfo.
            saveOrganization("")
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            clsloggerDAL.Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the five tables through getTable in the standard order and names them. It then adds a
    ''' blank row to any table that came back empty, so the setters can fill in a new organization.
    ''' </summary>
    Private Sub CreateBlankStructureForOrg()
        DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrganizationMaster where OrgID=''", True, False))
        DSOrg.Tables(0).TableName = "OrganizationMaster"
        DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgTDSDetail where OrgID=''", True, False))
        DSOrg.Tables(1).TableName = "OrgTDSDetail"
        DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgBankDetails where OrgID=''", True, False))
        DSOrg.Tables(2).TableName = "OrgBankDetails"
        DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgAuthorisedPersons where OrgID=''", True, False))
        DSOrg.Tables(3).TableName = "OrgAuthorisedPersons"
        DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgSeriesDetail where OrgID=''", True, False))
        DSOrg.Tables(4).TableName = "OrgSeriesDetail"
        If DSOrg.Tables(0).Rows.Count = 0 Then
            DSOrg.Tables(0).Rows.Add()
        End If
        If DSOrg.Tables(1).Rows.Count = 0 Then
            DSOrg.Tables(1).Rows.Add()
        End If
        If DSOrg.Tables(2).Rows.Count = 0 Then
            DSOrg.Tables(2).Rows.Add()
        End If
        If DSOrg.Tables(3).Rows.Count = 0 Then
            DSOrg.Tables(3).Rows.Add()
        End If
        If DSOrg.Tables(4).Rows.Count = 0 Then
            DSOrg.Tables(4).Rows.Add()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the count of non-archived organizations is 0, and False when at least one
    ''' exists or when the query throws.
    ''' </summary>
    Shared Function IsActiveOrganizationExists() As Boolean
        Try
            If ClsDLDataManager.GetScalarValue("select count(Orgname) from Organizationmaster where archiveorg=0") = 0 Then
                IsActiveOrganizationExists = True
            Else
                IsActiveOrganizationExists = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            IsActiveOrganizationExists = False
        End Try
    End Function

    ''' <summary>
    ''' Lists non-archived organizations with one PAN/TAN pair each, the creating user's login, and
    ''' the forms filed for FinYear. WhereClause, when given, is added as extra SQL conditions.
    ''' </summary>
    Shared Function ReturnOrganization(ByVal FinYear As String, Optional ByVal WhereClause As String = "") As DataTable
        Dim dtOrg As DataTable = Nothing
        Dim SQL As String = ""
        ' ROW_NUMBER per Orgid with RN = 1 picks one TDS row per organization, so the listing has
        ' one line per organization even when it has several TDS rows.
        SQL = ";WITH D AS (SELECT Orgid, PAN, TAN, ROW_NUMBER() OVER (PARTITION BY Orgid ORDER BY Orgid) AS RN FROM OrgTDSDetail) "
        SQL &= "SELECT DISTINCT M.OrgName AS [Organization Name], D.PAN AS [PAN Number], D.TAN AS [TAN Number], UM.Loginid AS [Created By], "
        SQL &= "M.Createdon AS [Created On], M.OrgId AS [Org ID], '' AS [Last Updated By], "
        ' For financial years from 2026, the form codes 24Q, 26Q, 27Q and 27EQ are shown as 138,
        ' 140, 144 and 143; other years keep the stored code. FOR XML PATH joins the distinct
        ' codes with ', ', and STUFF removes the first two characters, so ', 24Q, 26Q' becomes
        ' '24Q, 26Q'. ISNULL gives '' when nothing was filed.
        SQL &= "ISNULL((SELECT STUFF((SELECT DISTINCT ', ' + CASE WHEN DT.Finyear >= 2026 AND DT.FormCode = '24Q'  THEN '138' WHEN DT.Finyear >= 2026 AND DT.FormCode = '26Q'  THEN '140' WHEN DT.Finyear >= 2026 "
        SQL &= $"AND DT.FormCode = '27Q'  THEN '144' WHEN DT.Finyear >= 2026 AND DT.FormCode = '27EQ' THEN '143' ELSE DT.FormCode END FROM DeducteeTransactions2013 DT WHERE DT.Orgid = M.OrgId AND DT.Finyear = '{FinYear}' "
        SQL &= "AND DT.FormCode IS NOT NULL FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 2, '')), '') AS [Form Data] "
        SQL &= "FROM OrganizationMaster M INNER JOIN D ON M.Orgid = D.Orgid AND D.RN = 1 LEFT JOIN usermaster UM ON M.Createdby = UM.Userid "
        SQL &= "WHERE M.ArchiveOrg = 0 "
        ' A non-empty WhereClause is appended after AND as raw SQL that can refer to the aliases
        ' M, D and UM. A whitespace-only clause adds nothing, not even the ORDER BY.
        If WhereClause = "" Then
            SQL &= " ORDER by M.OrgName "
            dtOrg = ClsDLDataManager.getTable(SQL, True, False)
        ElseIf WhereClause <> "" Then
            SQL += IIf(Len(Trim(WhereClause)) > 0, " AND " & Trim(WhereClause) & " ORDER BY M.OrgName", "") & ""
            dtOrg = ClsDLDataManager.getTable(SQL, True, False)
        End If
        Return dtOrg
    End Function

    ''' <summary>
    ''' By default returns the name and id of archived organizations (ArchiveOrg = 1); with
    ''' ForControlFill set, it returns the active ones (ArchiveOrg = 0).
    ''' </summary>
    Shared Function ArchieveOrganization(Optional ByVal ForControlFill As Boolean = False) As DataTable
        Dim dtOrg As DataTable = Nothing
        If Not ForControlFill Then
            dtOrg = ClsDLDataManager.ReturnDT("select OrgName,orgid from organizationmaster where ArchiveOrg = 1")
        ElseIf ForControlFill Then
            dtOrg = ClsDLDataManager.ReturnDT("select OrgName,orgid from organizationmaster where ArchiveOrg = 0")
        End If
        Return dtOrg
    End Function

    ''' <summary>
    ''' Clears tables by the names the default constructor assigns, then disposes the DataSet. The
    ''' per-organization tables are empty after this.
    ''' </summary>
    Public Sub DisposeDsOrg()
        DSOrg.Tables("OrgBankDetails").Clear()
        DSOrg.Tables("OrgAuthorisedPersons").Clear()
        DSOrg.Tables("OrgSeriesDetail").Clear()
        DSOrg.Tables("OrgTDSDetails").Clear()
        DSOrg.Tables("OrganizationMaster").Clear()
        DSOrg.Dispose()
    End Sub

    ''' <summary>
    ''' Changes a deductee's type only when the id appears in neither DeducteeTransactions nor
    ''' DeducteeTransactions2013. The lookup passes id as two ? parameters, and a result of "" means
    ''' no transactions were found. When transactions exist, it logs a message, naming the deductee
    ''' in upper case if name is given, and changes nothing. The result is True in both cases, so
    ''' the message is the only sign that the change was refused.
    ''' </summary>
    Shared Function UpdateDeducteeType(ByVal deducteeType As Integer, ByVal id As String, Optional ByVal name As String = "") As Boolean
        UpdateDeducteeType = False
        If ClsDLDataManager.GetScalarValue("select DeducteeId from DeducteeTransactions where deducteeid = ? union Select DeducteeId from DeducteeTransactions2013 where deducteeid = ?", id, id) = "" Then
            ClsDLDataManager.executequery("Update [DeducteeMaster] set [DeducteeType] =  " & deducteeType & " where [Deducteeid] = '" & SqlLiteral(id) & "'", True)
        Else
            If name = "" Then
                clsloggerDAL.getErrorMsg("Deductee data has been found in the Transaction" & vbCrLf & "First delete the data from transaction to change the deductee Type")
            Else
                clsloggerDAL.getErrorMsg(UCase(name) & " data has been found in the Transaction" & vbCrLf & "First delete the data from transaction to change the deductee Type")
            End If
        End If
        UpdateDeducteeType = True
    End Function
End Class
