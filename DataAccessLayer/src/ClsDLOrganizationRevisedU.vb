' Loads one organisation's records into a five-table DataSet and exposes them as properties that
' read and write cells in place. The tables are master, tax detail, bank rows, authorised persons
' and series rows. The constructors choose where the rows come from: the plain tables, the revised
' tables for a financial year, quarter and record flag, or the branch copies. They pad empty
' tables with a blank row so that the row-0 setters have a target. Accessors and save methods
' address the tables by position (0 master, 1 tax detail, 2 bank, 3 authorised persons, 4 series),
' so that order must not change. Instance methods write the tables back through ClsDLDataManager,
' and the shared helpers query, import or list organisations directly.
Imports System.Data.OleDb
Public Class ClsDLOrganizationRevisedU



    Dim DtOrg As DataTable
    ''' <summary>
    ''' Holds the five tables every property and save method works on; positions 0 to 4 are fixed by
    ''' the constructors and by UpdateDatasetOfOrg, which rebuilds it.
    ''' </summary>
    Dim DSOrg As DataSet
    ''' <summary>
    ''' Used by UpdateDatasetOfOrg to turn the state values read from org24 into the codes stored in
    ''' the master and authorised-person tables.
    ''' </summary>
    Dim stt As GenricClass.StateRevised
    ''' <summary>
    ''' Shared across all instances: save1 stores here the GUID it gave the new organisation, so a
    ''' caller reads it after save1 returns, and a later save1 on any instance overwrites it.
    ''' </summary>
    Public Shared NeworgID As String

    ''' <summary>
    ''' With Revised False the current tables are read and the year, quarter and flag arguments are
    ''' ignored. With Revised True the revised tables are filtered by them, while bank details still
    ''' come from the unrevised OrgBankDetails. Every string value spliced into the SQL has its
    ''' single quotes doubled first, so a name such as O'Neil becomes O''Neil inside the literal.
    ''' </summary>
    Public Sub New(ByVal Orgid As String, Optional ByVal Revised As Boolean = False, Optional ByVal RFlag As String = "O", Optional ByVal sQtr As Integer = 1, Optional ByVal sFinyear As Integer = 2013)
        DtOrg = New DataTable
        DSOrg = New DataSet
        stt = New GenricClass.StateRevised
        If Revised = False Then
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrganizationMaster where OrgID='" + Replace(Orgid, "'", "''") + "'"))
            DSOrg.Tables(0).TableName = "OrganizationMaster"

            ' The select list pulls tax columns explicitly and turns a null status into 0 inside
            ' the query, so Ostatus sees 0 rather than DBNull for stored rows.
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select Orgid,PAN,TAN,TDSCircle,PFType,AssessingOfficer,AODesignation, iif (isnull(status),0,status) as status,ChanAddResPerson,ChangedAddLastRet,Mob,Fax,Phno,stdcode,RecordFlag ,TANReg, Altstdcode, AltPhno, AltEmailId from OrgTDSDetail where OrgID='" + Replace(Orgid, "'", "''") + "'"))
            DSOrg.Tables(1).TableName = "OrgTDSDetails"

            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgBankDetails where OrgID='" + Replace(Orgid, "'", "''") + "'"))
            DSOrg.Tables(2).TableName = "OrgBankDetails"

            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgAuthorisedPersons where OrgID='" + Replace(Orgid, "'", "''") + "'"))
            DSOrg.Tables(3).TableName = "OrgAuthorisedPersons"
        Else

            ' The master filter uses Quarter>= while the tax and authorised-person filters below
            ' use Quarter=. With sQtr 2, master rows for quarters 2, 3 and 4 match, but only
            ' quarter-2 rows are loaded for the other two tables, and the accessors read the first
            ' master row returned.
            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrganizationMasterRevised where OrgID='" + Replace(Orgid, "'", "''") + "' and Finyear=" & sFinyear & " and Quarter>=" & sQtr & " and RecordFlag='" & Replace(RFlag, "'", "''") & "'"))
            DSOrg.Tables(0).TableName = "OrganizationMasterRevised"

            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select Orgid,PAN,TAN,TDSCircle,PFType,AssessingOfficer,AODesignation, isnull(status,0) as status, ChanAddResPerson, ChangedAddLastRet, Mob, Fax, Phno, stdcode, RecordFlag, Finyear, Quarter, TANReg, Altstdcode, AltPhno, AltEmailId from OrgTDSDetailRevised where OrgID='" + Replace(Orgid, "'", "''") + "' and Finyear=" & sFinyear & " and Quarter=" & sQtr & " and RecordFlag='" & Replace(RFlag, "'", "''") & "'"))
            DSOrg.Tables(1).TableName = "OrgTDSDetailsRevised"

            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgBankDetails where OrgID='" + Replace(Orgid, "'", "''") + "'"))
            DSOrg.Tables(2).TableName = "OrgBankDetails"

            DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgAuthorisedPersonsRevised where OrgID='" + Replace(Orgid, "'", "''") + "' and Finyear=" & sFinyear & " and Quarter=" & sQtr & " and RecordFlag='" & Replace(RFlag, "'", "''") & "'"))
            DSOrg.Tables(3).TableName = "OrgAuthorisedPersonsRevised"
        End If

        ' Series rows are read by OrgID alone in both branches, so the year, quarter and flag
        ' never narrow them.
        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgSeriesDetail where OrgID='" + Replace(Orgid, "'", "''") + "'"))
        DSOrg.Tables(4).TableName = "OrgSeriesDetail"
        ' Each empty table gets one blank row, so setters that write Rows(0) never hit an empty
        ' collection. A new organisation with no stored rows therefore starts with five rows of
        ' DBNull cells, and save1 or Update1 later decide which of them reach the database.
        If DSOrg.Tables(0).Rows.Count = 0 Then DSOrg.Tables(0).Rows.Add()
        If DSOrg.Tables(1).Rows.Count = 0 Then DSOrg.Tables(1).Rows.Add()
        If DSOrg.Tables(2).Rows.Count = 0 Then DSOrg.Tables(2).Rows.Add()
        If DSOrg.Tables(3).Rows.Count = 0 Then DSOrg.Tables(3).Rows.Add()
        If DSOrg.Tables(4).Rows.Count = 0 Then DSOrg.Tables(4).Rows.Add()
    End Sub

#Region "Constructor Branch"
    ''' <summary>
    ''' Reads the suffix-1 copies of the master, tax and authorised-person tables by Orgid. Bank
    ''' rows are selected by Branchid instead, and series rows come from the ordinary
    ''' OrgSeriesDetail. The tables keep the same names as the main constructor so that name-based
    ''' code such as DisposeDsOrg finds them.
    ''' </summary>
    Public Sub New(ByVal Orgid As String, ByVal Branchid As String)
        DtOrg = New DataTable
        DSOrg = New DataSet
        stt = New GenricClass.StateRevised
        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrganizationMaster1 where OrgID='" + Replace(Orgid, "'", "''") + "'"))
        DSOrg.Tables(0).TableName = "OrganizationMaster"

        ' The tax table is fetched through getTable rather than ReturnDT, unlike the other four,
        ' with the two flags passed as shown.
        DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgTDSDetail1 where OrgID='" + Replace(Orgid, "'", "''") + "'", True, False))
        DSOrg.Tables(1).TableName = "OrgTDSDetails"


        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgBankDetails1 where Orgid='" + Replace(Branchid, "'", "''") + "'"))
        DSOrg.Tables(2).TableName = "OrgBankDetails"

        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgAuthorisedPersons1 where OrgID='" + Replace(Orgid, "'", "''") + "'"))
        DSOrg.Tables(3).TableName = "OrgAuthorisedPersons"

        DSOrg.Tables.Add(ClsDLDataManager.ReturnDT("Select * from OrgSeriesDetail where OrgID='" + Replace(Orgid, "'", "''") + "'"))
        DSOrg.Tables(4).TableName = "OrgSeriesDetail"
        ' Only tables 0 to 2 are padded here, so when the branch has no authorised persons or
        ' series rows those tables stay empty. Their indexed getters then return "" through the
        ' row-count guard, while their setters on an index would raise.
        If DSOrg.Tables(0).Rows.Count = 0 Then DSOrg.Tables(0).Rows.Add()
        If DSOrg.Tables(1).Rows.Count = 0 Then DSOrg.Tables(1).Rows.Add()
        If DSOrg.Tables(2).Rows.Count = 0 Then DSOrg.Tables(2).Rows.Add()



    End Sub
#End Region

#Region "Organization Details"
    ''' <summary>
    ''' Returns a one-row summary for display, joining master, tax, authorised-person and bank rows
    ''' with left outer joins. Only the first joined row is kept, so with two bank accounts just one
    ''' account appears. OrgStatus 0 is shown as Resident and any other value as Non-Resident.
    ''' </summary>
    Public Shared Function GetOrgDetails(ByVal Orgid As String) As Data.DataTable
        Dim dt As DataTable

        dt = ClsDLDataManager.ReturnDT("Select top 1 om.orgname, IIF(OM.OrgStatus=0,'Resident','Non-Resident') as OrgStatus, OM.OrgType, OM.FlatNo, OM.Premises, OM.Postoffice, OM.Area, OM.City, OM.State, OM.PinCode, OM.EmailId, OT.PAN, OT.TAN, OT.TDSCircle, OT.stdcode, OT.PhNo, OA.NameSignatory, OA.ResponPerson, OA.PRDesignation, OB.AccountNo, OB.BSRCode, OB.BankName, OM.MinistryName, OM.MinistryNameOther, OM.PAOCode, OM.DDOCode, OM.PAORegistrationNo, OM.DDORegistrationNo,OM.ThroughBookEntry   from (((OrganizationMaster OM left outer join OrgTDSDetail OT on OT.orgid = OM.OrgId )left outer join  OrgAuthorisedPersons OA on OA.OrgId = OM.OrgID) left outer join OrgBankDetails OB on OB.OrgID = OM.OrgId) where OM.OrgID = '" & Replace(Orgid, "'", "''") & "'")
        ' Column 2 is OrgType in the select list and is replaced in place by its description, so
        ' "K" becomes "Company". This needs at least one matching row and a non-null OrgType,
        ' because Rows(0) on an empty result and CStr on DBNull both raise.
        dt.Rows(0).Item(2) = OrgTyprIndexNum(CStr(dt.Rows(0).Item(2)))
        Return dt

    End Function

    ''' <summary>
    ''' Maps a one-letter type code to its description by exact, case-sensitive comparison. Any
    ''' other input, including "" and lower case such as "k", returns an empty string rather than
    ''' raising.
    ''' </summary>
    Public Shared Function OrgTyprIndexNum(ByVal Item As String) As String
        Dim Inde As String = ""
        If Item = "A" Then
            Inde = "Central Government"
        ElseIf Item = "S" Then
            Inde = "State Government"
        ElseIf Item = "D" Then
            Inde = "Statutory body (Central Govt.)"
        ElseIf Item = "E" Then
            Inde = "Statutory body (State Govt.)"
        ElseIf Item = "G" Then
            Inde = "Autonomous body (Central Govt.)"
        ElseIf Item = "H" Then
            Inde = "Autonomous body (State Govt.)"
        ElseIf Item = "L" Then
            Inde = "Local Authority (Central Govt.)"
        ElseIf Item = "N" Then
            Inde = "Local Authority (State Govt.)"

        ElseIf Item = "K" Then
            Inde = "Company"
        ElseIf Item = "M" Then
            Inde = "Branch / Division of Company"


        ElseIf Item = "P" Then
            Inde = "Association of Person (AOP)"
        ElseIf Item = "T" Then
            Inde = "Association of Person (Trust)"


        ElseIf Item = "J" Then
            Inde = "Artificial Juridical Person"
        ElseIf Item = "B" Then
            Inde = "Body of Individuals"

        ElseIf Item = "Q" Then
            Inde = "Individual/HUF"

        ElseIf Item = "F" Then
            Inde = "Firm"
        End If
        Return Inde
    End Function
#End Region
    ''' <summary>
    ''' Reads the first master row. The row-count guard returns "" before the dataset is populated,
    ''' and the setter assumes the constructor's padding row exists.
    ''' </summary>
    Public Property OrgID() As String
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(0).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("OrgID"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            DSOrg.Tables(0).Rows(0).Item("OrgID") = Value
        End Set
    End Property

    ''' <summary>
    ''' Like most of the properties below, this has no declared type and so passes Object both ways.
    ''' Convert.ToString turns a DBNull cell from a padding row into "", so a fresh record reads as
    ''' blank rather than failing.
    ''' </summary>
    Public Property Oname()
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(0).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("OrgName"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("OrgName") = Value
        End Set
    End Property

    ''' <summary>
    ''' IIf evaluates both branches before choosing, which is harmless here because reading the cell
    ''' has no side effects. It maps DBNull to "" and otherwise returns the stored code unchanged.
    ''' </summary>
    Public Property OType()
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(0).Rows.Count > 0 Then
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
    ''' Reads Status from the tax table (index 1), not from the master table. A null cell or a
    ''' missing row both yield 0, matching the 0 the constructor's query already substitutes for
    ''' null.
    ''' </summary>
    Public Property Ostatus()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return IIf(IsDBNull(DSOrg.Tables(1).Rows(0).Item("Status")), 0, DSOrg.Tables(1).Rows(0).Item("Status"))
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Status") = Value
        End Set
    End Property

    ''' <summary>
    ''' Numeric master columns such as OrgHeld and Fyear map DBNull to 0, whereas the text columns
    ''' that follow map it to "" through Convert.ToString.
    ''' </summary>
    Public Property Oheld()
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

    Public Property OFyear()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return IIf(IsDBNull(DSOrg.Tables(0).Rows(0).Item("Fyear")), 0, DSOrg.Tables(0).Rows(0).Item("Fyear"))
                Else
                    Return 0
                End If
            Else
                Return 0
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Fyear") = Value
        End Set
    End Property

    Public Property OFlatNo()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("FlatNo"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("FlatNo") = Value
        End Set
    End Property

    Public Property OPremises()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("Premises"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Premises") = Value
        End Set
    End Property

    Public Property OPostOffice()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("PostOffice"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("PostOffice") = Value
        End Set
    End Property

    Public Property OArea()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("Area"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Area") = Value
        End Set
    End Property

    Public Property OCity()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("City"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("City") = Value
        End Set
    End Property

    Public Property OStateID()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("State"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("State") = Value
        End Set
    End Property

    Public Property OPinCode()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("Pincode"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Pincode") = Value
        End Set
    End Property

    Public Property OEmailId()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("EmailId"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("EmailId") = Value
        End Set
    End Property

    Public Property OPassword()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("OrgPassword"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("OrgPassword") = Value
        End Set
    End Property

    ''' <summary>
    ''' DBNull maps to 0 while a missing row maps to "", so the result type depends on the case;
    ''' callers comparing with 0 or 1 should convert first.
    ''' </summary>
    Public Property OArchive()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return IIf(IsDBNull(DSOrg.Tables(0).Rows(0).Item("ArchiveOrg")), 0, DSOrg.Tables(0).Rows(0).Item("ArchiveOrg"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("ArchiveOrg") = Value
        End Set
    End Property

    Public Property OCreatedBy()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CreatedBy"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CreatedBy") = Value
        End Set
    End Property

    ''' <summary>
    ''' Convert.ToDateTime raises on the DBNull of a padding row, so this getter only works for
    ''' records that already hold a creation date; OLastUpdatedOn below behaves the same way.
    ''' </summary>
    Public Property OCreatedon()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToDateTime(DSOrg.Tables(0).Rows(0).Item("Createdon"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Createdon") = Value
        End Set
    End Property

    ''' <summary>
    ''' ToString is called on the cell before Convert.ToString, so DBNull still becomes "" through
    ''' DBNull's own ToString.
    ''' </summary>
    Public Property OLastUpdatedBy()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("LastUpdatedBy").ToString)
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("LastUpdatedBy") = Value
        End Set
    End Property

    Public Property OLastUpdatedOn()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToDateTime(DSOrg.Tables(0).Rows(0).Item("LastUpdatedOn"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("LastUpdatedOn") = Value
        End Set
    End Property

    Public Property ORecState()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return IIf(IsDBNull(DSOrg.Tables(0).Rows(0).Item("RecState")), 0, DSOrg.Tables(0).Rows(0).Item("RecState"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("RecState") = Value
        End Set
    End Property

    Public Property OCITAddress()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CitAddrress"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CitAddrress") = Value
        End Set
    End Property

    Public Property OCITCity()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CitCity"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CitCity") = Value
        End Set
    End Property

    Public Property OCITPinCode()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("CitPinCode"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CitPinCode") = Value
        End Set
    End Property

    Public Property OBranch()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("Branch"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("Branch") = Value
        End Set
    End Property

    ''' <summary>
    ''' This and the code, ministry, registration, country, round-off and AIN getters below return
    ''' the raw cell. On a padding row the caller receives DBNull.Value rather than "" or 0.
    ''' </summary>
    Public Property OResidentialStatus()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("ResidentialStatus")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("ResidentialStatus") = Value
        End Set
    End Property

    Public Property OPAOCode()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("PAOCode")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("PAOCode") = Value
        End Set
    End Property

    Public Property ODDOCode()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("DDOCode")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("DDOCode") = Value
        End Set
    End Property

    Public Property MinistryName()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("MinistryName")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("MinistryName") = Value
        End Set
    End Property

    Public Property OMinistryNameOther()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("MinistryNameOther")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("MinistryNameOther") = Value
        End Set
    End Property

    Public Property OPAORegistration()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("PAORegistrationNo")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("PAORegistrationNo") = Value
        End Set
    End Property

    Public Property ODDORegistration()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("DDORegistrationNo")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("DDORegistrationNo") = Value
        End Set
    End Property

    Public Property CountryName()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("CountryName")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("CountryName") = Value
        End Set
    End Property

    Public Property ORoundOffSal()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("RoundOffSal")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("RoundOffSal") = Value
        End Set
    End Property

    Public Property ORoundOffAnx()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("RoundOffAnx")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("RoundOffAnx") = Value
        End Set
    End Property

    Public Property OAINCode()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return DSOrg.Tables(0).Rows(0).Item("AINCode")
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("AINCode") = Value
        End Set
    End Property

    ''' <summary>
    ''' GSTIN uses Convert.ToString like the address fields, so a blank row reads as "".
    ''' </summary>
    Public Property OGstinNo()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(0).Rows(0).Item("GstinNo"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(0).Rows(0).Item("GstinNo") = Value
        End Set
    End Property

    ''' <summary>
    ''' From here the contact and tax-identity properties read the tax-detail table (index 1), whose
    ''' first row the constructors pad when it is empty.
    ''' </summary>
    Public Property OPhno()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Phno"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Phno") = Value
        End Set
    End Property

    Public Property Ostdcode()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("stdcode"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("stdcode") = Value
        End Set
    End Property

    Public Property OFax()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Fax"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Fax") = Value
        End Set
    End Property

    Public Property OMob()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Mob"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Mob") = Value
        End Set
    End Property

    ''' <summary>
    ''' The guard tests the master table's row count, but the value is read from the tax table's
    ''' first row. It relies on both tables having been padded, which the constructors do when they
    ''' are empty.
    ''' </summary>
    Public Property OPan()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("PAN"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("PAN") = Value
        End Set
    End Property

    Public Property OTan()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("TAN"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("TAN") = Value
        End Set
    End Property

    Public Property OTdsCircle()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("TDSCircle"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("TDSCircle") = Value
        End Set
    End Property

    Public Property OPFType()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("PFType"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("PFType") = Value
        End Set
    End Property

    Public Property OAssOfficer()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("AssessingOfficer"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("AssessingOfficer") = Value
        End Set
    End Property

    Public Property OrgStatus()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    If DSOrg.Tables(1).Rows(0).Item("Status") = "" Then
                        Return 0
                    Else
                        Return DSOrg.Tables(1).Rows(0).Item("Status")
                    End If

                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Status") = Value
        End Set
    End Property


    Public Property OChangedPerson()
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(0).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("ChanAddResPerson"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("ChanAddResPerson") = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same Phno column as OPhno, so either name may be used; a write through
    ''' one is seen through the other.
    ''' </summary>
    Public Property OPhone()
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(0).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Phno"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Phno") = Value
        End Set
    End Property

    Public Property OChangedAddLastReturn()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("ChangedAddLastRet"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("ChangedAddLastRet") = Value
        End Set
    End Property

    Public Property O_AODesignation()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("AODesignation"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("AODesignation") = Value
        End Set
    End Property

    Public Property OTanReg()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("TANReg"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("TANReg") = Value
        End Set
    End Property

    ''' <summary>
    ''' The alternate phone, STD code and e-mail columns are only present in table 1 when the tax
    ''' query selects them, as both constructor branches do.
    ''' </summary>
    Public Property OAltPhno()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("AltPhno"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("AltPhno") = Value
        End Set
    End Property

    Public Property OAltstdcode()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(1).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("Altstdcode"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("Altstdcode") = Value
        End Set
    End Property

    Public Property OAltEmailId()
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(0).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(1).Rows(0).Item("AltEmailId"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value)
            DSOrg.Tables(1).Rows(0).Item("AltEmailId") = Value
        End Set
    End Property


    'Bank Details

    Public Function AddBAnkDetails()
        ' Appends one blank bank row to table 2. Column 1 gets a fresh GUID and every other column
        ' gets "". If a column cannot accept "" the assignment raises, the row is not added, and
        ' False comes back. Update1 later keeps only rows whose column 1 is non-blank, so this
        ' GUID is what lets a new row be saved.
        Dim flag As Object = False
        Try
            Dim i As Integer
            Dim randomstring As String = System.Guid.NewGuid.ToString()
            Dim dr As DataRow = DSOrg.Tables(2).NewRow
            For i = 0 To DSOrg.Tables(2).Columns.Count - 1
                If i = 1 Then
                    dr(i) = randomstring
                Else
                    dr(i) = ""
                End If
            Next i
            DSOrg.Tables(2).Rows.Add(dr)
            flag = True
        Catch ex As Exception
            flag = False
        End Try
        Return flag
    End Function

    Public ReadOnly Property BankRows() As Integer
        Get
            ' Returns the bank row count, or 0 when the table is empty, because c starts at 0 in
            ' both branches.
            Dim nrows, c As Integer
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(2).Rows.Count > 0 Then
                    c = DSOrg.Tables(2).Rows.Count
                    nrows = c
                Else
                    nrows = c
                End If
            Else

            End If
            Return nrows
        End Get
    End Property

    ''' <summary>
    ''' As the Default property, obj(i) returns the Rowid of bank row i. Indexes outside 0 to
    ''' count-1 raise from Rows(index) even though the count is checked first.
    ''' </summary>
    Default Public Property Rowid(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(2).Rows.Count > 0 Then
                    Return Convert.ToString(DSOrg.Tables(2).Rows(index).Item("Rowid"))
                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(2).Rows(index).Item("Rowid") = value
        End Set
    End Property

    ''' <summary>
    ''' The guard only checks that some bank row exists, so a caller should loop from 0 to
    ''' BankRows-1; the same holds for BSRCode, BankName, BankBranch and BankAddress.
    ''' </summary>
    Public Property AccountNo(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(2).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(2).Rows(index).Item("AccountNo"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(2).Rows(index).Item("AccountNo") = value
        End Set
    End Property

    Public Property BSRCode(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(2).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(2).Rows(index).Item("BSRCode"))
            Else
                Return ""
            End If
        End Get
        Set(value)
            DSOrg.Tables(2).Rows(index).Item("BSRCode") = value
        End Set
    End Property

    Public Property BankName(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(2).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(2).Rows(index).Item("BankName"))
            Else
                Return ""
            End If
        End Get
        Set(value)
            DSOrg.Tables(2).Rows(index).Item("BankName") = value
        End Set
    End Property

    Public Property BankBranch(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(2).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(2).Rows(index).Item("BankBranch"))
            Else
                Return ""
            End If
        End Get
        Set(value)
            DSOrg.Tables(2).Rows(index).Item("BankBranch") = value
        End Set
    End Property

    Public Property BankAddress(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(2).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(2).Rows(index).Item("BankAddress"))
            Else
                Return ""
            End If
        End Get
        Set(value)
            DSOrg.Tables(2).Rows(index).Item("BankAddress") = value
        End Set
    End Property

    'Authorised Person


    Public Function AddAuthorisedPersons() As Boolean
        ' Appends a blank authorised-person row with a GUID in column 1. Any other column whose
        ' type is not System.String gets 0, and string columns get "", so numeric columns such as
        ' state or pin accept the value. Any failure is swallowed and reported only by the False
        ' return.
        Dim returnvalue As Boolean = False
        Try
            Dim i As Integer
            Dim randomstring As String = System.Guid.NewGuid.ToString()
            Dim dr As DataRow = DSOrg.Tables(3).NewRow
            For i = 0 To DSOrg.Tables(3).Columns.Count - 1
                If i = 1 Then
                    dr(i) = randomstring
                Else
                    If DSOrg.Tables(3).Columns(i).DataType.ToString <> "System.String" Then
                        dr(i) = 0
                    Else
                        dr(i) = ""
                    End If
                End If
            Next i
            DSOrg.Tables(3).Rows.Add(dr)
            returnvalue = True
        Catch ex As Exception
        End Try
        Return returnvalue
    End Function

    Public ReadOnly Property AuthRows() As Integer
        Get
            ' Same counting pattern as BankRows: the number of authorised-person rows, or 0 when
            ' there are none.
            Dim nrows, c As Integer
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(3).Rows.Count > 0 Then
                    c = DSOrg.Tables(3).Rows.Count
                    nrows = c
                Else
                    nrows = c
                End If
            Else

            End If
            Return nrows

        End Get
    End Property


    ''' <summary>
    ''' PRId holds the per-person key; getPrIndex searches this column to turn a key back into the
    ''' index these properties take.
    ''' </summary>
    Public Property PRId(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRId"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRId") = value
        End Set
    End Property

    Public Property NameSignatory(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("NameSignatory"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("NameSignatory") = value
        End Set
    End Property

    Public Property ResponPerson(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("ResponPerson"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("ResponPerson") = value
        End Set
    End Property

    Public Property PRDesignation(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRDesignation"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRDesignation") = value
        End Set
    End Property

    Public Property PRFlatNo(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRFlatNo"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRFlatNo") = value
        End Set
    End Property

    Public Property PRPremises(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRPremises"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRPremises") = value
        End Set
    End Property

    Public Property PRRoad(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRRoad"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRRoad") = value
        End Set
    End Property

    Public Property PRArea(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRArea"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRArea") = value
        End Set
    End Property

    Public Property PRCity(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRCity"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRCity") = value
        End Set
    End Property

    Public Property PRState(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                ' State DBNull reads as 0 (numeric) while PRPin DBNull reads as "", following each
                ' column's kind.
                Return IIf(IsDBNull(DSOrg.Tables(3).Rows(index).Item("PRState")), 0, DSOrg.Tables(3).Rows(index).Item("PRState"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRState") = value
        End Set
    End Property

    Public Property PRPin(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return IIf(IsDBNull(DSOrg.Tables(3).Rows(index).Item("PRPin")), "", DSOrg.Tables(3).Rows(index).Item("PRPin"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRPin") = value
        End Set
    End Property

    Public Property PRFatherName(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRFatherName"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRFatherName") = value
        End Set
    End Property

    Public Property PRPhone(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRPhone"))
            Else
                Return ""
            End If

        End Get
        Set(value)

            ' A value whose string form is "0", for example the numeric 0 that
            ' AddAuthorisedPersons puts in non-string columns, is stored as "" instead.
            If Convert.ToString(value) = "0" Then
                value = ""
            End If
            DSOrg.Tables(3).Rows(index).Item("PRPhone") = value
        End Set
    End Property

    Public Property PRFax(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRFax"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRFax") = value
        End Set
    End Property

    Public Property prmobileno(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("prmobileno"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("prmobileno") = value
        End Set
    End Property

    Public Property PREmail(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PREmail"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PREmail") = value
        End Set
    End Property

    Public Property PrPan(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRPan"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRPan") = value
        End Set
    End Property

    Public Property PRRemarks(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRRemarks"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRRemarks") = value
        End Set
    End Property

    Public Property PRStdCOde(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRStdCode"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRStdCode") = value
        End Set
    End Property

    Public Property PRAltStdCOde(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRAltStdCode"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRAltStdCode") = value
        End Set
    End Property

    Public Property PRAltPhone(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRAltPhone"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRAltPhone") = value
        End Set
    End Property

    Public Property PRAltEmail(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(3).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(3).Rows(index).Item("PRAltEmail"))
            Else
                Return ""
            End If

        End Get
        Set(value)
            DSOrg.Tables(3).Rows(index).Item("PRAltEmail") = value
        End Set
    End Property


    'Series Details
    Public Function addSeiesDetails() As Boolean
        ' Appends a completely empty series row with no GUID, unlike the bank and
        ' authorised-person adders. Update1 only saves series rows when the first row's column 1
        ' is non-blank, so the caller must fill SeriesID. Failures are logged and reported as
        ' False.
        Dim returnvalue As Boolean = False
        Try
            DSOrg.Tables(4).Rows.Add()
            returnvalue = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return returnvalue
    End Function

    Public ReadOnly Property SeriesRows() As Integer
        Get
            ' Number of series rows, 0 when empty, counted the same way as BankRows.
            Dim nrows, c As Integer
            If DSOrg.Tables.Count > 0 Then
                If DSOrg.Tables(4).Rows.Count > 0 Then
                    c = DSOrg.Tables(4).Rows.Count
                    nrows = c
                Else
                    nrows = c
                End If
            Else

            End If
            Return nrows
        End Get
    End Property

    Public Property SeriesID(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(4).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(4).Rows(index).Item("SeriesID"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("SeriesID") = Value
        End Set
    End Property

    Public Property Series16(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(4).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(4).Rows(index).Item("Series16"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("Series16") = Value
        End Set
    End Property

    Public Property Printed16(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(4).Rows.Count > 0 Then
                ' Printed flags map DBNull to "" while the series text values go through
                ' Convert.ToString; both come out blank for an empty row.
                Return IIf(IsDBNull(DSOrg.Tables(4).Rows(index).Item("Printed16")), "", DSOrg.Tables(4).Rows(index).Item("Printed16"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("Printed16") = Value
        End Set
    End Property

    Public Property Series16A(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(4).Rows.Count > 0 Then
                Return Convert.ToString(DSOrg.Tables(4).Rows(index).Item("Series16A"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("Series16A") = Value
        End Set
    End Property

    Public Property Printed16A(ByVal index As Integer)
        Get
            If DSOrg.Tables.Count > 0 And DSOrg.Tables(4).Rows.Count > 0 Then
                Return IIf(IsDBNull(DSOrg.Tables(4).Rows(index).Item("Printed16A")), "", DSOrg.Tables(4).Rows(index).Item("Printed16A"))
            Else
                Return ""
            End If

        End Get
        Set(ByVal Value)
            DSOrg.Tables(4).Rows(index).Item("Printed16A") = Value
        End Set
    End Property


    Public Function GetEmployeeType() As String
        ' Returns the organisation type code from the master row, the same value as OType.
        Return Me.OType
    End Function

    Public Function getPrIndex(ByVal MatchPRID As String) As Integer
        ' Scans authorised persons in order and returns the index of the first row whose PrID
        ' string equals MatchPRID. When nothing matches or the table is empty, prindex keeps its
        ' default of 0, which looks the same as a match on the first row.
        Dim prindex As Integer
        Dim ti As Integer
        For ti = 0 To DSOrg.Tables(3).Rows.Count - 1
            If Convert.ToString(DSOrg.Tables(3).Rows(ti).Item("PrID")) = MatchPRID Then
                prindex = ti
                Exit For
            End If
        Next ti
        Return prindex
    End Function

    Public Function save1() As Boolean
        ' Saves the loaded tables as a brand-new organisation. One new GUID becomes the OrgID in
        ' column 0 of every row of every table and is published through NeworgID. Bank,
        ' authorised-person and series rows also get a fresh GUID in column 1. There is no Try
        ' block, so an exception from SaveDT propagates to the caller.
        NeworgID = System.Guid.NewGuid.ToString
        Dim dt As New DataTable
        ' dt refers to the dataset's own table rather than a copy, so each dt.Clear after a save
        ' empties that table inside DSOrg. Once save1 returns, the row-0 properties read "" and
        ' the indexed ones have no rows.
        dt = DSOrg.Tables(0)
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            dt.Rows(i).Item(0) = NeworgID
        Next
        ' The select string handed to SaveDT filters on an empty orgid, with the same pattern
        ' repeated for each table.
        ClsDLDataManager.SaveDT(dt, "select * from organizationmaster where orgid = ''", "")
        dt.Clear()
        dt = DSOrg.Tables(1)
        For i = 0 To dt.Rows.Count - 1
            dt.Rows(i).Item(0) = NeworgID
        Next
        ClsDLDataManager.SaveDT(dt, "select * from OrgTDSDetail where orgid = ''", "")
        dt.Clear()
        dt = DSOrg.Tables(2)
        For i = 0 To dt.Rows.Count - 1
            dt.Rows(i).Item(0) = NeworgID
            dt.Rows(i).Item(1) = System.Guid.NewGuid.ToString
        Next
        ClsDLDataManager.SaveDT(dt, "select * from OrgBankDetails where orgid = ''", "")
        ' The result is set True as soon as the bank save call returns and is not changed
        ' afterwards. Only an exception prevents a True return.
        save1 = True
        dt.Clear()
        dt = DSOrg.Tables(3)
        For i = 0 To dt.Rows.Count - 1
            dt.Rows(i).Item(0) = NeworgID
            dt.Rows(i).Item(1) = System.Guid.NewGuid.ToString
        Next
        ClsDLDataManager.SaveDT(dt, "select * from OrgAuthorisedPersons where orgid = ''", "")
        save1 = True
        dt.Clear()
        dt = DSOrg.Tables(4)
        For i = 0 To dt.Rows.Count - 1
            dt.Rows(i).Item(0) = NeworgID
            dt.Rows(i).Item(1) = System.Guid.NewGuid.ToString
        Next
        ClsDLDataManager.SaveDT(dt, "select * from OrgSeriesDetail where orgid = ''", "")
        save1 = True

    End Function

    ''' <summary>
    ''' Updates an existing organisation under id. Master and tax rows are written with OrgID as
    ''' key. Bank, authorised-person and series rows are first filtered so that only rows with a
    ''' non-blank column 1 are written. The three flags switch bank, authorised-person and series
    ''' handling to deletion-style calls, and the first two can end the method early. Errors are
    ''' logged and give False.
    ''' </summary>
    Public Function Update1(ByVal id As String, Optional ByVal DelBank As Boolean = False, Optional ByVal DelAuth As Boolean = False, Optional ByVal DelSeries As Boolean = False) As Boolean

        Try
            Dim dt As New DataTable
            Dim i As Integer
            Update1 = False

            ' One GUID is generated per call and passed to every UpdateDT and DeleteDatafromDT
            ' call below, so all of them receive the same value.
            Dim NewID As String = System.Guid.NewGuid.ToString
            ' The master and tax tables keep only their first row's OrgID rewritten to id, and a
            ' primary key on OrgID is set before the update call.
            dt = DSOrg.Tables(0)
            If dt.Rows.Count > 0 Then
                dt.Rows(0).Item(0) = id
                dt.PrimaryKey = New DataColumn() {dt.Columns("OrgID")}
                ClsDLDataManager.UpdateDT(dt, "select * from organizationmaster where orgid = '" & Replace(id, "'", "''") & "'", NewID, False)
                dt.Clear()
            End If


            dt = DSOrg.Tables(1)
            If dt.Rows.Count > 0 Then
                dt.Rows(0).Item(0) = id
                dt.PrimaryKey = New DataColumn() {dt.Columns("OrgID")}
                ClsDLDataManager.UpdateDT(dt, "select * from OrgTDSDetail where orgid = '" & Replace(id, "'", "''") & "'", NewID, False)
                dt.Clear()
            End If


            dt = DSOrg.Tables(2)
            ' The While is used as a block that can be restarted. Continue While re-runs the
            ' checks after one blank row is removed, and the Exit While at the end makes it run
            ' once otherwise.
            While dt.Rows.Count > 0

                '*****************This is to remove blank bank rows from datatable, if not removed will be inserted in database***********
                If dt.Rows.Count = 1 And Len(Convert.ToString(dt.Rows(0).Item(1))) < 1 Then
                    Exit While
                End If
                '*********************************************************************************************


                For i = 0 To dt.Rows.Count - 1
                    ' The forward pass removes the first row whose column 1 is DBNull or exactly
                    ' "", then restarts the While. With rows A(g1) and B(DBNull), B is removed and
                    ' the next pass sees only A. Values of only spaces are not caught here but by
                    ' the backward pass below.
                    If Not IIf(IsDBNull(dt.Rows(i).Item(1)), "", dt.Rows(i).Item(1)) <> "" Then
                        dt.Rows.RemoveAt(i)
                        Continue While
                    End If
                Next

                If IIf(IsDBNull(dt.Rows(0).Item(1)), "", dt.Rows(0).Item(1)) <> "" Then
                    ' The backward pass removes rows whose column 1 is blank after Trim and stamps
                    ' id into column 0 of the rest. Walking from the end keeps the remaining
                    ' indexes valid while rows are removed.
                    For i = dt.Rows.Count - 1 To 0 Step -1
                        If IsDBNull(dt.Rows(i).Item(1)) OrElse Len(Trim(Convert.ToString(dt.Rows(i).Item(1)))) = 0 Then
                            dt.Rows.RemoveAt(i)
                        Else
                            dt.Rows(i).Item(0) = id
                        End If
                    Next

                    dt.Rows(0).Item(0) = id
                    ' The key is set on Rowid so that rows are matched by their own GUID rather
                    ' than by organisation.
                    dt.PrimaryKey = New DataColumn() {dt.Columns("Rowid")}

                    ' With DelBank, a successful delete returns True at once unless DelAuth is
                    ' also set, so authorised persons and series are then not processed. If the
                    ' delete reports False, processing continues with authorised persons.
                    If DelBank = True Then
                        If ClsDLDataManager.DeleteDatafromDT(dt, "select * from OrgBankDetails where orgid = '" & Replace(id, "'", "''") & "'", NewID) = True Then
                            If DelAuth = False Then
                                Update1 = True
                                Exit Function
                            End If
                        End If
                    Else
                        ' In this branch DelBank is always False, so the flag passed on is False.
                        ClsDLDataManager.UpdateDT(dt, "select * from OrgBankDetails where orgid = '" & Replace(id, "'", "''") & "'", NewID, DelBank)
                        dt.Clear()
                    End If
                End If
                Exit While
            End While


            dt = DSOrg.Tables(3)
            ' Authorised persons get the same blank-row filtering and restart logic as bank rows,
            ' with PRId as the key.
            While dt.Rows.Count > 0

                '*****************This is to remove blank bank rows from datatable, if not removed will be inserted in database***********
                If dt.Rows.Count = 1 And Len(Convert.ToString(dt.Rows(0).Item(1))) < 1 Then
                    Exit While
                End If
                '*********************************************************************************************
                For i = 0 To dt.Rows.Count - 1
                    If Not IIf(IsDBNull(dt.Rows(i).Item(1)), "", dt.Rows(i).Item(1)) <> "" Then
                        dt.Rows.RemoveAt(i)
                        Continue While
                    End If
                Next
                If IIf(IsDBNull(dt.Rows(0).Item(1)), "", dt.Rows(0).Item(1)) <> "" Then
                    For i = dt.Rows.Count - 1 To 0 Step -1
                        If IsDBNull(dt.Rows(i).Item(1)) OrElse Len(Trim(Convert.ToString(dt.Rows(i).Item(1)))) = 0 Then
                            dt.Rows.RemoveAt(i)
                        Else
                            dt.Rows(i).Item(0) = id
                        End If
                    Next
                    dt.PrimaryKey = New DataColumn() {dt.Columns("PRId")}
                    ' With DelAuth the delete call's result is ignored; the method returns True
                    ' and skips the series table.
                    If DelAuth = True Then
                        ClsDLDataManager.DeleteDatafromDT(dt, "select * from OrgAuthorisedPersons where orgid = '" & Replace(id, "'", "''") & "'", NewID)
                        Update1 = True
                        Exit Function
                    End If
                    ClsDLDataManager.UpdateDT(dt, "select * from OrgAuthorisedPersons where orgid = '" & Replace(id, "'", "''") & "'", NewID, DelAuth)
                    dt.Clear()
                End If
                Exit While
            End While


            dt = DSOrg.Tables(4)
            If dt.Rows.Count > 0 Then
                ' Series rows are saved only when the first row's column 1 is non-blank. In that
                ' case the same backward filter runs, but there is no forward pass or restart, and
                ' DelSeries is passed on to UpdateDT.
                If IIf(IsDBNull(dt.Rows(0).Item(1)), "", dt.Rows(0).Item(1)) <> "" Then
                    For i = dt.Rows.Count - 1 To 0 Step -1
                        If IsDBNull(dt.Rows(i).Item(1)) OrElse Len(Trim(Convert.ToString(dt.Rows(i).Item(1)))) = 0 Then
                            dt.Rows.RemoveAt(i)
                        Else
                            dt.Rows(i).Item(0) = id
                        End If
                    Next
                    dt.PrimaryKey = New DataColumn() {dt.Columns("SeriesID")}
                    ClsDLDataManager.UpdateDT(dt, "select * from OrgSeriesDetail where orgid = '" & Replace(id, "'", "''") & "'", NewID, DelSeries)
                    dt.Clear()
                End If
            End If

            ' Reached only when no early exit was taken; any exception before this point leaves
            ' the False set at the start.
            Update1 = True

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try
    End Function

    ''' <summary>
    ''' Writes all five tables in order 0 to 4 through SaveObject, passing currentuser. An exception
    ''' in any call stops the later tables, is logged, and gives False; the SaveObject results are
    ''' not checked.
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

    Public Function UpdateOrganization(ByVal currentuser As String) As Boolean
        Try
            UpdateOrganization = False
            UpdateOrganization = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function

    ''' <summary>
    ''' Saves master and tax tables through SaveObject and the three multi-row tables through
    ''' saveCompleteTable, passing trans after attachTransaction. Each call's False result is turned
    ''' into an exception, so the first mismatch stops the sequence, is logged, and the method
    ''' returns False.
    ''' </summary>
    Public Function saveOrganizationComplete(ByVal currentuser As String) As Boolean
        saveOrganizationComplete = False
        Try
            Dim trans As OleDbTransaction = Nothing
            ClsDLDataManager.attachTransaction(trans)
            If ClsDLDataManager.SaveObject(DSOrg.Tables(0), currentuser, 0, Nothing, "") = False Then Throw New Exception("Fields Doesnot match")
            If ClsDLDataManager.SaveObject(DSOrg.Tables(1), currentuser, 0, Nothing, "") = False Then Throw New Exception("Fields Doesnot match")
            If ClsDLDataManager.saveCompleteTable(DSOrg.Tables(2), currentuser, trans) = False Then Throw New Exception("Fields Doesnot match")
            If ClsDLDataManager.saveCompleteTable(DSOrg.Tables(3), currentuser, trans) = False Then Throw New Exception("Fields Doesnot match")
            If ClsDLDataManager.saveCompleteTable(DSOrg.Tables(4), currentuser, trans) = False Then Throw New Exception("Fields Doesnot match")
            saveOrganizationComplete = True

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try


    End Function

    Public Function UpdateOrganizationComplete(ByVal currentuser As String) As Boolean
    End Function

    Public Sub ArchiveOrgList(ByVal dtArchive As DataTable)
        ' Appends every archived organisation's master row to the caller's table through Merge;
        ' rows whose key already exists in dtArchive are merged rather than duplicated when the
        ' table has a primary key.
        dtArchive.Merge(ClsDLDataManager.ReturnDT("Select * from OrganizationMaster where ArchiveOrg = 1"))
    End Sub

    ''' <summary>
    ''' Returns the TAN when another organisation (different OrgID) already uses it. The result is
    ''' what GetScalarValue gives for no match otherwise, so a caller can test for an empty value
    ''' before accepting a TAN.
    ''' </summary>
    Public Shared Function GetTAN(ByVal Tan As String, ByVal OrgID As String) As String
        Dim TanDetails As String
        TanDetails = ClsDLDataManager.GetScalarValue("select TAN from OrgTDSDetail where TAN = '" + Replace(Tan, "'", "''") + "' and orgid <> '" + Replace(OrgID, "'", "''") + "'")
        Return TanDetails
    End Function

    ''' <summary>
    ''' Translates a state order number into its syscode through getStateOrder. Order 99 is looked
    ''' up as 36, and an order of 0 skips the query and returns the Integer default 0.
    ''' </summary>
    Public Shared Function GetStateID(ByVal OrderNum As Integer) As Integer
        Dim sysCode As Integer
        If OrderNum <> 0 Then
            If OrderNum = 99 Then OrderNum = 36
            sysCode = CInt(ClsDLDataManager.GetScalarValue("select syscode from getStateOrder where order1=" & OrderNum & ""))
            Return sysCode
        Else
        End If
    End Function

    Public Function GetStateOrder() As Integer
        Dim StateOrder As Integer
        ' Reverse of GetStateID for this organisation: the stored state code is concatenated
        ' unquoted into the query, so the master row must hold a numeric state.
        StateOrder = CInt(ClsDLDataManager.GetScalarValue("select order1 from getStateOrder where syscode=" & OStateID & ""))
        Return StateOrder
    End Function

    ''' <summary>
    ''' Checks import rows against stored tax details before an import. The TAN is checked first,
    ''' then the PAN unless it is one of the three placeholder values. The first row whose TAN or
    ''' PAN already exists logs a message with its 1-based row number and returns False. Rows are
    ''' not compared with each other, and with no rows, or only deleted ones, the result stays
    ''' False.
    ''' </summary>
    Public Shared Function CheckOrganizationsPANTAN(ByVal dset As DataSet) As Boolean
        ' If an error is generate it will display the error and return false else return true

        Try
            CheckOrganizationsPANTAN = False
            Dim i As Integer = 0
            Dim TanNo, PanNo, TanResult As String
            Dim PanResult As String = ""
            For i = 0 To dset.Tables(0).Rows.Count - 1
                If Not dset.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                    TanNo = dset.Tables(0).Rows(i).Item("TAN")
                    PanNo = dset.Tables(0).Rows(i).Item("PAN")
                    TanResult = ClsDLDataManager.GetScalarValue("select TAN from orgTDSDetail where TAN = '" + Replace(TanNo, "'", "''") + "'")
                    ' The placeholder PAN values are shared by many organisations, so they are
                    ' excluded from the duplicate lookup by forcing an empty result.
                    If PanNo = "PANNOTAVBL" Or PanNo = "PANAPPLIED" Or PanNo = "PANINVALID" Then
                        PanResult = ""
                    Else
                        PanResult = ClsDLDataManager.GetScalarValue("select PAN from orgTDSDetail where PAN = '" + Replace(PanNo, "'", "''") + "'")
                    End If
                    If TanResult <> "" Then
                        clsloggerDAL.getErrorMsg("TAN " & dset.Tables(0).Rows(i).Item("TAN") & " - Organization already exists and will not be imported." & vbCrLf & "Row no : " & (i + 1))
                        CheckOrganizationsPANTAN = False
                        Exit Function
                    ElseIf PanResult <> "" Then
                        clsloggerDAL.getErrorMsg("PAN " & dset.Tables(0).Rows(i).Item("PAN") & " -Organization already exists and will not be imported." & vbCrLf & "Row no : " & (i + 1))
                        CheckOrganizationsPANTAN = False
                        Exit Function
                    Else
                        ' True is set per row but overwritten by any later duplicate, so True
                        ' survives only when every non-deleted row passes.
                        CheckOrganizationsPANTAN = True
                    End If
                End If
            Next
            Exit Function
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Turns each non-deleted import row into four INSERT statements: master, tax detail, one
    ''' authorised person, and one bank row. Each organisation gets fresh GUIDs for OrgId, PRId and
    ''' Rowid. All statements are then run through one executeTransaction call, and the function
    ''' returns its result. Any exception while building them, for example from a blank PinCode in
    ''' CLng, is logged and gives False.
    ''' </summary>
    Public Shared Function SaveOrgDataToDB(ByVal currentuser As String, ByVal dsorg As DataSet) As Boolean


        SaveOrgDataToDB = False
        Dim i As Integer
        ' The array's upper bound is Rows.Count*4, giving one slot more than the four statements
        ' per row. With 2 rows, indexes 0 to 8 exist, statements fill 0 to 7 and slot 8 stays
        ' Nothing; each deleted row leaves four more trailing Nothing slots.
        Dim strQuery(dsorg.Tables(0).Rows.Count * 4) As String
        Dim qCount As Integer = 0
        Try
            For i = 0 To dsorg.Tables(0).Rows.Count - 1
                If dsorg.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                    Dim orgid As String = Guid.NewGuid.ToString
                    Dim Accid As String = Guid.NewGuid.ToString
                    Dim rowid As String = Guid.NewGuid.ToString
                    Dim Orgstatus As String
                    ' Only the exact text Resident maps to 0 and anything else, including blank,
                    ' maps to 1; this is the inverse of the labels GetOrgDetails produces.
                    If Convert.ToString(dsorg.Tables(0).Rows(i).Item("OrgStatus")) = "Resident" Then
                        Orgstatus = 0
                    Else
                        Orgstatus = 1
                    End If

                    ' The ministry value is cut to its first two characters, trimmed, when it is
                    ' non-empty; a one-character value would make Substring raise and fail the
                    ' whole import.
                    Dim Fileringcode As String = Convert.ToString(dsorg.Tables(0).Rows(i).Item("Ministryname"))
                    If Len(Fileringcode) > 0 Then
                        Fileringcode = Fileringcode.Substring(0, 2).Trim
                    End If
                    ' The organisation type keeps only its first character, so a text such as "K -
                    ' Company" is stored as K, the code OrgTyprIndexNum understands; an empty
                    ' OrgType raises here.
                    Dim orgtype As String = Convert.ToString(dsorg.Tables(0).Rows(i).Item("OrgType")).Substring(0, 1).Trim
                    ' The state name text is looked up among pick-code 4 entries to get its
                    ' syscode, which is then inserted unquoted as a number.
                    Dim sysstate As String = ClsDLDataManager.GetScalarValue("select syscode from pickcode where pickcode = 4 and text = '" + Replace(Convert.ToString(dsorg.Tables(0).Rows(i).Item("State")), "'", "''") + "'")
                    ' When a PAO registration number is present it is inserted unquoted as a
                    ' number; otherwise that column is left out of the insert so the database
                    ' default applies.
                    If Len(getText(Convert.ToString(dsorg.Tables(0).Rows(i).Item("PAOregistrationno")))) > 0 Then
                        ' Each text value has its quotes removed by Replace and is then passed
                        ' through getText, so no quote survives. Column 4 of the import row (the
                        ' fifth) is used as Premises.
                        strQuery(qCount) = "Insert into OrganizationMaster " _
                                         & "(OrgId, OrgName, OrgType, FlatNo, " _
                                         & "Premises, PostOffice, Area, City, " _
                                         & "State, PinCode, EmailId,CreatedBy,LastUpdatedBy,PAOCode,DDOCode,MinistryName,MinistryNameOther,PAORegistrationNo,DDORegistrationNo) " _
                                         & "values ('" & orgid & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("OrgName")), "'", "")) & "','" & orgtype & "','" _
                                         & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("FlatNo")), "'", "")) & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item(4)), "'", "")) & "','" _
                                         & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("PostOffice")), "'", "")) & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("Area")), "'", "")) & "','" _
                                         & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("City")), "'", "")) & "'," & CStr(sysstate) & "," & CStr(CLng(Convert.ToString(dsorg.Tables(0).Rows(i).Item("PinCode")))) & ",'" _
                                         & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("EmailId")), "'", "")) & "','" & currentuser & "','" & currentuser & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("PAOcode")), "'", "")) & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("DDOcode")), "'", "")) & "','" & Replace(Fileringcode, "'", "") & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("MinistryNameothers")), "'", "")) & "'," & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("PAOregistrationno")), "'", "")) & ",'" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("DDOregistrationno")), "'", "")) & "')"
                    Else
                        strQuery(qCount) = "Insert into OrganizationMaster " _
                                         & "(OrgId, OrgName, OrgType, FlatNo, " _
                                         & "Premises, PostOffice, Area, City, " _
                                         & "State, PinCode, EmailId,CreatedBy,LastUpdatedBy,PAOCode,DDOCode,MinistryName,MinistryNameOther,DDORegistrationNo) " _
                                         & "values ('" & orgid & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("OrgName")), "'", "")) & "','" & Replace(orgtype, "'", "") & "','" _
                                         & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("FlatNo")), "'", "")) & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item(4)), "'", "")) & "','" _
                                         & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("PostOffice")), "'", "")) & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("Area")), "'", "")) & "','" _
                                         & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("City")), "'", "")) & "'," & CStr(sysstate) & "," & CStr(CLng(Convert.ToString(dsorg.Tables(0).Rows(i).Item("PinCode")))) & ",'" _
                                         & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("EmailId")), "'", "")) & "','" & currentuser & "','" & currentuser & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("PAOcode")), "'", "")) & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("DDOcode")), "'", "")) & "','" & Replace(Fileringcode, "'", "") & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("MinistryNameothers")), "'", "")) & "','" & getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("DDOregistrationno")), "'", "")) & "')"
                    End If


                    qCount = qCount + 1
                    strQuery(qCount) = "Insert into OrgTDSDetail " _
                                     & "(OrgId, PAN,Status , TAN, TDSCircle, stdcode, Phno) " _
                                     & "values ('" + orgid + "','" + Replace(Convert.ToString(dsorg.Tables(0).Rows(i).Item("PAN")), "'", "''") + "','" & (Orgstatus) & "','" + Replace(Convert.ToString(dsorg.Tables(0).Rows(i).Item("TAN")), "'", "''") + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("TDSCircle")), "'", "")) + "','" + CStr(Replace(CStr(dsorg.Tables(0).Rows(i).Item("stdcode")), "'", "")) + "','" + CStr(Replace(CStr(dsorg.Tables(0).Rows(i).Item("Phno")), "'", "")) + "')"


                    qCount = qCount + 1
                    ' The authorised person's address is taken from the organisation's own address
                    ' columns: FlatNo, column 4, PostOffice as PRRoad, Area, City, state and pin.
                    strQuery(qCount) = "Insert into OrgAuthorisedPersons " _
                                     & "(OrgId, PRId, NameSignatory, ResponPerson, PRDesignation, PRFlatNo, PRPremises, PRRoad, PRArea, PRCity, PRState, PRPin) " _
                                     & "values ('" + orgid + "','" + Accid + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("NameSignatory")), "'", "")) + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("ResponPerson")), "'", "")) + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("PRDesignation")), "'", "")) + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("FlatNo")), "'", "")) + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item(4)), "'", "")) + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("PostOffice")), "'", "")) + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("Area")), "'", "")) + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("City")), "'", "")) + "'," + CStr(sysstate) + "," + CStr(CLng(Convert.ToString(dsorg.Tables(0).Rows(i).Item("PinCode")))) + ")"

                    qCount = qCount + 1
                    strQuery(qCount) = "Insert into OrgBankDetails " _
                                     & "(OrgId, Rowid, AccountNo, BSRCode, BankName) " _
                                     & "values ('" + orgid + "','" + rowid + "','" + Replace(CStr(dsorg.Tables(0).Rows(i).Item("AccountNo")), "'", "") + "','" + Replace(CStr(dsorg.Tables(0).Rows(i).Item("BSRCode")), "'", "") + "','" + getText(Replace(CStr(dsorg.Tables(0).Rows(i).Item("BankName")), "'", "")) + "')"
                    qCount = qCount + 1
                End If
            Next i
            ' All collected statements go to executeTransaction as one batch, and the function
            ' returns True or False according to its result.
            If ClsDLDataManager.executeTransaction(strQuery) Then
                SaveOrgDataToDB = True
            Else
                SaveOrgDataToDB = False
            End If
            Exit Function
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            SaveOrgDataToDB = False
        End Try
    End Function

    ''' <summary>
    ''' Doubles single quotes and trims. Callers here strip quotes before calling it, so in practice
    ''' it only trims; a Nothing argument raises.
    ''' </summary>
    Public Shared Function getText(ByVal str As String) As String
        Return str.Replace("'", "''").Trim
    End Function


    ''' <summary>
    ''' Rebuilds DSOrg from one org24 row and saves it as a new organisation under a fresh GUID.
    ''' filingdata must have at least seven entries (PAO code, DDO code, ministry, other ministry,
    ''' PAO registration, DDO registration, type). With the default Nothing, or an org24 id with no
    ''' row, indexing raises and the Catch only logs, leaving DSOrg partly built.
    ''' </summary>
    Public Sub UpdateDatasetOfOrg(ByVal orgid As String, ByVal currentuser As String, Optional ByVal filingdata() As String = Nothing)
        Dim orgguid As String
        Dim dtOldOrg24, dtOldOrgTds, dtOldauth As DataTable

        Dim exists As Boolean = False
        Dim rownum As Integer = 0
        Try
            DSOrg.Dispose()
            DSOrg = New DataSet
            orgguid = Guid.NewGuid.ToString

            dtOldOrg24 = New DataTable
            dtOldOrgTds = New DataTable
            dtOldauth = New DataTable

            ' The select assembles a master-shaped row with the org24 address columns renamed and
            ' the remaining master columns filled with literal defaults and today's date. The type
            ' comes from filingdata(6) as given, and is cut to its first letter after the table is
            ' added.
            dtOldOrg24 = ClsDLDataManager.ReturnOldDT("select '" & orgguid & "' as orgid, orgname,0 as OrgStatus,'" & Replace(Convert.ToString(IIf(Len(filingdata(6)) < 1, "", filingdata(6))), "'", "''") & "' as orgtype,CByte(0) as OrgHeld,cint(0) as Finyear,flatno,buildingname as Premises,roadstreet as PostOffice,Area,town as City,CByte(State) as State,CLng(Pincode) as PinCode,email as EmailId,'' as OrgPassword,CByte(0) as ArchiveOrg,'" & Replace(currentuser, "'", "''") & "' as CreatedBy,CDate('" & Date.Today & "') as Createdon,'" & Replace(currentuser, "'", "''") & "' as LastUpdatedBy,CDate('" & Date.Today & "') as LastUpdatedOn,CByte(0) as RecState,CByte(0) as ResidentialStatus,'' as PAOCode,'' as DDOCode,'' as MinistryName,'' as MinistryNameOther," & 0 & " as PAORegistrationNo,'' as DDORegistrationNo from org24 where orgid = '" & Replace(orgid, "'", "''") & "'", "", "", "", "")

            dtOldOrgTds = ClsDLDataManager.ReturnOldDT("select '" & orgguid & "' as orgid,PanNo as PAN,TanNo as TAN,TDSCircle,'' as PFType,'' as AssessingOfficer,'' as AODesignation,0 as status,addresschanged as chanAddResPerson,addresschanged as ChangedAddLastRet,'' as Mob,'' as Fax,telephone as phno,stdcode from org24 where orgid = '" & Replace(orgid, "'", "''") & "'", "", "", "", "")
            ' A PAN of exactly ten spaces is replaced with the PANNOTAVBL placeholder, which
            ' CheckOrganizationsPANTAN also treats as not a real PAN.
            If dtOldOrgTds.Rows(0).Item("PAN").ToString = "          " Then
                dtOldOrgTds.Rows(0).Item(1) = "PANNOTAVBL"
            End If
            dtOldauth = ClsDLDataManager.ReturnOldDT("select '" & orgguid & "' as orgid,'" & System.Guid.NewGuid.ToString & "' as PRId,signaturename as Namesignatory, Responsiblename as ResponPerson,Designation as PRDesignation,RFlatno as PRFlatno,RBuildingName as PRPremises,RRoadStreet as PRRoad,RArea as PRArea,RTown as PRCity,CByte(RState) as PRState,CLng(RPincode) as PRPin,'' as PRFatherName,Rtelephone as PRPhone,'' as PRFax,REmail as PREmail,Remarks as PRRemarks,RStdCode as PRSTDCode from org24 where orgid = '" & Replace(orgid, "'", "''") & "'", "", "", "", "")

            DSOrg.Tables.Add(dtOldOrg24)
            DSOrg.Tables(0).TableName = "OrganizationMaster"
            If DSOrg.Tables(0).Rows.Count > 0 Then
                ' The state read from org24 is converted through StateRevised.GetSysCode before
                ' saving, and authorised persons' PRState is converted the same way below.
                DSOrg.Tables(0).Rows(0).Item("State") = stt.GetSysCode(Convert.ToString(DSOrg.Tables(0).Rows(0).Item("State")))
            End If

            DSOrg.Tables.Add(dtOldOrgTds)
            ' These property setters write into Rows(0) of the master table, so they must run
            ' after that table has been added and only work when the org24 lookup returned a row.
            OPAOCode = filingdata(0)
            ODDOCode = filingdata(1)
            MinistryName = filingdata(2)
            OMinistryNameOther = filingdata(3)
            ' Val reads the leading number of the text, so "12AB" stores 12 and a non-numeric
            ' value stores 0; this matches the numeric PAO registration column that
            ' SaveOrgDataToDB inserts unquoted.
            OPAORegistration = CInt(Val(filingdata(4)))
            ODDORegistration = filingdata(5)
            If Len(filingdata(6)) > 0 Then
                OType = filingdata(6).Substring(0, 1)
            End If

            DSOrg.Tables(1).TableName = "OrgTDSDetail"

            ' Bank and series tables start from an empty-schema fetch and get one row each, with
            ' the new organisation GUID and their own fresh GUID, since org24 provides no such
            ' data.
            DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgBankDetails where OrgID=''", True, False))

            DSOrg.Tables(2).TableName = "OrgBankDetails"
            DSOrg.Tables(2).Rows.Add()
            DSOrg.Tables(2).Rows(0).Item("Orgid") = CStr(orgguid)
            DSOrg.Tables(2).Rows(0).Item("rowid") = System.Guid.NewGuid.ToString

            DSOrg.Tables.Add(dtOldauth)

            DSOrg.Tables(3).TableName = "OrgAuthorisedPersons"
            For i As Integer = 0 To DSOrg.Tables(3).Rows.Count - 1
                DSOrg.Tables(3).Rows(i).Item("PRState") = stt.GetSysCode(Convert.ToString(DSOrg.Tables(3).Rows(i).Item("PRState")))

            Next
            DSOrg.Tables.Add(ClsDLDataManager.getTable("Select * from OrgSeriesDetail where OrgID=''", True, False))
            DSOrg.Tables(4).TableName = "OrgSeriesDetail"
            DSOrg.Tables(4).Rows.Add()
            DSOrg.Tables(4).Rows(0).Item("Orgid") = CStr(orgguid)
            DSOrg.Tables(4).Rows(0).Item("seriesID") = System.Guid.NewGuid.ToString

            ' Saved through saveOrganization with an empty user; its False result on failure is
            ' not checked here.
            saveOrganization("")
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            clsloggerDAL.Clslogger.LogInfo(ex)



        End Try

    End Sub

    ''' <summary>
    ''' Builds the five tables from empty-orgid selects so that they carry the database schema but
    ''' no data, then adds one blank row to each so the row-0 properties have something to write to.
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

        If DSOrg.Tables(0).Rows.Count = 0 Then DSOrg.Tables(0).Rows.Add()
        If DSOrg.Tables(1).Rows.Count = 0 Then DSOrg.Tables(1).Rows.Add()
        If DSOrg.Tables(2).Rows.Count = 0 Then DSOrg.Tables(2).Rows.Add()
        If DSOrg.Tables(3).Rows.Count = 0 Then DSOrg.Tables(3).Rows.Add()
        If DSOrg.Tables(4).Rows.Count = 0 Then DSOrg.Tables(4).Rows.Add()
    End Sub


    ''' <summary>
    ''' Counts non-archived organisations and returns True only when that count is 0, so it reports
    ''' that no active organisation exists; a failing query is logged and returns False.
    ''' </summary>
    Public Shared Function IsActiveOrganizationExists() As Boolean
        Try
            If ClsDLDataManager.GetScalarValue("select count(Orgname) from Organizationmaster where archiveorg=0") = 0 Then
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
    ''' Lists non-archived organisations with creator and last-updater login names. A non-blank
    ''' WhereClause is inserted verbatim after "and", followed by the name ordering; a clause of
    ''' only spaces passes the first test but the IIf drops it, and the ordering with it.
    ''' </summary>
    Public Shared Function ReturnOrganization(Optional ByVal WhereClause As String = "") As DataTable
        ReturnOrganization = Nothing
        If WhereClause = "" Then
            ReturnOrganization = ClsDLDataManager.getTable("Select M.OrgName as [Organization Name],D.PAN as [PAN Number],D.TAN as [TAN Number],uM.Loginid as [Created By],M.Createdon as [Created On],M.OrgId as [Org ID],um1.Loginid as [Last Updated By] from ((( OrganizationMaster M inner join OrgTDSDetail D on M.orgid = D.orgid ) left outer join usermaster UM on M.Createdby = UM.Userid )  left outer join usermaster UM1 on M.LastUpdatedby = UM1.Userid)  where M.ArchiveOrg = 0 order by M.OrgName", True, False)
        ElseIf WhereClause <> "" Then
            ReturnOrganization = ClsDLDataManager.getTable("Select M.OrgName as [Organization Name],D.PAN as [PAN Number],D.TAN as [TAN Number],uM.Loginid as [Created By],M.Createdon as [Created On],M.OrgId as [Org ID],um1.Loginid as [Last Updated By] from ((( OrganizationMaster M inner join OrgTDSDetail D on M.orgid = D.orgid ) left outer join usermaster UM on M.Createdby = UM.Userid )  left outer join usermaster UM1 on M.LastUpdatedby = UM1.Userid) where M.ArchiveOrg = 0  " & IIf(Len(Trim(WhereClause)) > 0, " and " & Trim(WhereClause) & " order by M.OrgName", "") & "", True, False)
        End If
    End Function


    ''' <summary>
    ''' With the default False it returns archived organisations (ArchiveOrg = 1); with True it
    ''' returns the active ones for filling controls.
    ''' </summary>
    Public Shared Function ArchieveOrganization(Optional ByVal ForControlFill As Boolean = False) As DataTable
        ArchieveOrganization = Nothing
        If ForControlFill = False Then
            ArchieveOrganization = ClsDLDataManager.ReturnDT("select OrgName,orgid from organizationmaster where ArchiveOrg = 1")
        ElseIf ForControlFill = True Then
            ArchieveOrganization = ClsDLDataManager.ReturnDT("select OrgName,orgid from organizationmaster where ArchiveOrg = 0")
        End If
    End Function


    ''' <summary>
    ''' Clears every table and then disposes the dataset. Tables are found partly by name and partly
    ''' by position, so it needs the names OrgBankDetails and OrgSeriesDetail, which the
    ''' constructors and UpdateDatasetOfOrg give to tables 2 and 4.
    ''' </summary>
    Public Sub DisposeDsOrg()
        DSOrg.Tables("OrgBankDetails").Clear()
        DSOrg.Tables(3).Clear()
        DSOrg.Tables("OrgSeriesDetail").Clear()
        DSOrg.Tables(1).Clear()
        DSOrg.Tables(0).Clear()
        DSOrg.Dispose()
    End Sub
    ''' <summary>
    ''' Changes a deductee's type only when the deductee has no transactions. Otherwise it logs a
    ''' message, naming the deductee in upper case when name is given, and returns False without
    ''' changing anything.
    ''' </summary>
    Public Shared Function UpdateDeducteeType(ByVal deducteeType As Integer, ByVal id As String, Optional ByVal name As String = "") As Boolean
        UpdateDeducteeType = False
        ' The transaction lookup must come back as an empty string for the update to run; any
        ' returned DeducteeId blocks the change.
        If ClsDLDataManager.GetScalarValue("select DeducteeId from DeducteeTransactions where deducteeid = '" & Replace(id, "'", "''") & "'") = "" Then
            ClsDLDataManager.executequery("Update [DeducteeMaster] set [DeducteeType] =  " & deducteeType & " where [Deducteeid] = '" & Replace(id, "'", "''") & "'", True)
        Else
            If name = "" Then
                clsloggerDAL.getErrorMsg("Deductee data has been found in the Transaction" + vbCrLf + "First delete the data from transaction to change the deductee Type")
            Else
                clsloggerDAL.getErrorMsg(UCase(name) & " data has been found in the Transaction" + vbCrLf + "First delete the data from transaction to change the deductee Type")
            End If
            Exit Function
        End If
        UpdateDeducteeType = True
    End Function
End Class
