''' <summary>
''' Loads the monthly club facility info rows for one summary ID and perquisite name into a Shared
''' DataTable and exposes the amount columns through properties indexed by row position. The
''' constructor fills that table, and when nothing is saved it seeds twelve rows with PeriodTypeID 1
''' to 12 and the given name. Because the table is shared, every instance's properties read
''' whichever table was loaded last. GetParentParentRefIDBySalaryID is a separate lookup that needs
''' no instance. Edits stay in memory in the table held by DSClubFacilityInfoPerquisite.
''' </summary>
Public Class ClsClientClubFacilityInfoPerquisiteDetails2021
    Public Shared dtClubFacilityInfoPerquisiteMView As DataTable
    Public DSClubFacilityInfoPerquisite As New DataSet
    Public Shared Function GetParentParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            ' Returns the ID of the first PerquisiteClubFacility row, not of the summary, among
            ' those whose summary has the given ParentRefId. Quotes are doubled for the SQL
            ' literal. With no match, Rows(0) throws and, like any other exception here, yields a
            ' new GUID.
            Return ClsDLDataManager.ReturnDT("SELECT ID FROM PerquisiteClubFacility WHERE PerquisiteClubFacilitySummaryId IN(Select ID from PerquisiteClubFacilitySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "')").Rows(0).Item("ID").ToString
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString
        End Try
    End Function

    Private ParentRefID As String
    Private strUsr As String
    Private PerquisiteName As String
    Private v As Boolean

    Public Sub New(ByVal parentRefID As String, ByVal gCurrentUserID As String, ByVal PerquisiteName As String, ByVal v As Boolean)

        ' A blank parent ID or name ends construction before anything loads, leaving the shared
        ' table as an earlier instance left it and DSClubFacilityInfoPerquisite empty. A Nothing
        ' argument throws on Trim.
        If parentRefID.Trim = "" Then Exit Sub
        If PerquisiteName.Trim = "" Then Exit Sub
        ' VB names are case-insensitive, so the parameter parentRefID hides the field ParentRefID
        ' and Me is needed to assign the field.
        Me.ParentRefID = parentRefID
        ' Must come before the seeding loop, which reads this strUsr field for CreatedBy and
        ' UpdatedBy.
        Me.strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v
        ' Only rows with a positive PeriodTypeID that matches a PeriodType row are loaded, ordered
        ' so that row position follows the period.
        dtClubFacilityInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteClubFacilityInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteClubFacilitySummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtClubFacilityInfoPerquisiteMView.TableName = "PerquisiteClubFacilityInfo"

        ' Seeds indexes 0 to 11 with PeriodTypeID 1 to 12, each carrying the perquisite name; no
        ' IsPerquisiteComputed value is set here.
        If dtClubFacilityInfoPerquisiteMView.Rows.Count = 0 Then

            dtClubFacilityInfoPerquisiteMView.Clear()

            For i As Integer = 1 To 12

                dtClubFacilityInfoPerquisiteMView.Rows.Add()
                dtClubFacilityInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteName") = PerquisiteName.ToString
                dtClubFacilityInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteClubFacilitySummaryId") = parentRefID
                dtClubFacilityInfoPerquisiteMView.Rows(i - 1).Item("PeriodTypeID") = i
                dtClubFacilityInfoPerquisiteMView.Rows(i - 1).Item("ID") = System.Guid.NewGuid.ToString
                dtClubFacilityInfoPerquisiteMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtClubFacilityInfoPerquisiteMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL((Date.Now.ToShortDateString))
                dtClubFacilityInfoPerquisiteMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtClubFacilityInfoPerquisiteMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL((Date.Now.ToShortDateString))

            Next
        End If

        DSClubFacilityInfoPerquisite.Tables.Add(dtClubFacilityInfoPerquisiteMView)
    End Sub

    ''' <summary>
    ''' Reads the shared table, so it reflects the latest constructor call across all instances and
    ''' throws if no constructor has ever loaded it. Null or out-of-range rows read as 0, and the
    ''' setter needs an existing row.
    ''' </summary>
    Public Property MonthlyAmountSpentByEmployer(ByVal PeriodTypeID As Integer) As Double

        Get
            If dtClubFacilityInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer")), 0, dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer") = value
        End Set
    End Property
    Public Property MonthlyAmountSpentForOfficialUse(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClubFacilityInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentForOfficialUse")), 0, dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentForOfficialUse"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentForOfficialUse") = value
        End Set
    End Property
    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClubFacilityInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = value
        End Set
    End Property
    ''' <summary>
    ''' Stored and returned as given; after the twelve-row seed, index 11 is the last row and index
    ''' 12 reads 0.
    ''' </summary>
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClubFacilityInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClubFacilityInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property
End Class
