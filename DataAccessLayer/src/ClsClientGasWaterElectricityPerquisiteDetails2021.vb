' Loads the gas, water and electricity perquisite detail rows for one summary key, pads them to 24
' rows when fewer are stored, and exposes their columns through properties indexed by row
' position. The constructor refreshes the shared FacilityProvider lookup and queries the rows. It
' fills each missing row with a new GUID ID, IsPerquisiteComputed 0 and audit fields, then adds
' the table to DSGasWaterElectricityPerquisite. Every indexed property reads or writes
' dtGasWaterElectricityPerquisiteMView, so the constructor must finish before they are used.
' Padded rows exist only in memory until something else saves them.
Imports System.Data

Public Class ClsClientGasWaterElectricityPerquisiteDetails2021

    Public Shared dtGasWaterElectricityPerquisiteAnnually As DataTable
    ''' <summary>
    ''' Per instance, so the properties of each instance read the table from its own constructor
    ''' call.
    ''' </summary>
    Public dtGasWaterElectricityPerquisiteMView As DataTable
    ''' <summary>
    ''' Shared ID and Name lookup from FacilityProvided. Each constructor call replaces it for all
    ''' instances.
    ''' </summary>
    Public Shared FacilityProvider As DataTable

    Public DSGasWaterElectricityPerquisite As DataSet

    ''' <summary>
    ''' Get ParentRefId of Salary [AnnexureII] Parent Table By its ID
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Returns the first summary ID for the given ParentRefId, with single quotes doubled
            ' to keep the value inside the SQL literal. When no row exists, Rows(0) throws and the
            ' Catch returns a new GUID, so a missing summary yields an unsaved key rather than an
            ' error.
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteGasWaterElectricitySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            Return Guid.NewGuid().ToString()
        End Try
    End Function

    ''' <summary>
    ''' Loads Data According to Parent Class
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub New(ParentRefId As String, strUsr As String, Optional ByVal Revised As Boolean = False)
        DSGasWaterElectricityPerquisite = New DataSet
        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM FacilityProvided")
        FacilityProvider.TableName = "FacilityProvider"
        Dim sbQuery As String

        ' There is no blank check, period filter or ORDER BY. Stored rows keep whatever order the
        ' query returns, and that order decides which row each index position reaches.
        sbQuery = "Select * from PerquisiteGasWaterElectricity where PerquisiteGasWaterElectricitySummaryId='" & Replace(ParentRefId, "'", "''") & "'"


        dtGasWaterElectricityPerquisiteMView = ClsDLDataManager.ReturnDT(sbQuery)
        dtGasWaterElectricityPerquisiteMView.TableName = "PerquisiteGasWaterElectricity"

        ' Both branches fill the same columns. PeriodTypeID and PerquisiteName stay DBNull on
        ' generated rows, so MonthlyPerquisiteName reads them as an empty string.
        If dtGasWaterElectricityPerquisiteMView.Rows.Count = 0 Then

            dtGasWaterElectricityPerquisiteMView.Clear()

            For i = 1 To 24
                dtGasWaterElectricityPerquisiteMView.Rows.Add()

                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("PerquisiteGasWaterElectricitySummaryId") = ParentRefId
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("ID") = Guid.NewGuid().ToString()

                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("IsPerquisiteComputed") = 0
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)

                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        Else
            ' Pads a partial set up to 24 rows. With 10 stored rows, j runs from 10 to 23 and
            ' appends 14 rows after the stored ones. With 24 or more stored rows the loop runs
            ' zero times and nothing is removed.
            Dim cnt As Integer = dtGasWaterElectricityPerquisiteMView.Rows.Count

            For j As Integer = cnt To 23

                dtGasWaterElectricityPerquisiteMView.Rows.Add()
                dtGasWaterElectricityPerquisiteMView.Rows(j).Item("PerquisiteGasWaterElectricitySummaryId") = ParentRefId
                dtGasWaterElectricityPerquisiteMView.Rows(j).Item("ID") = Guid.NewGuid().ToString()

                dtGasWaterElectricityPerquisiteMView.Rows(j).Item("IsPerquisiteComputed") = 0
                dtGasWaterElectricityPerquisiteMView.Rows(j).Item("CreatedBy") = strUsr
                dtGasWaterElectricityPerquisiteMView.Rows(j).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)

                dtGasWaterElectricityPerquisiteMView.Rows(j).Item("UpdatedBy") = strUsr
                dtGasWaterElectricityPerquisiteMView.Rows(j).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)

            Next

        End If
        ' A DataTable can belong to only one DataSet, so this table cannot also be added to
        ' another one.
        DSGasWaterElectricityPerquisite.Tables.Add(dtGasWaterElectricityPerquisiteMView)
    End Sub


    ''' <summary>
    ''' Table For FacilityProvided Combobox (readonly)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property FacilityProvidertypes() As DataTable
        Get
            ' Returns the shared lookup, so every instance sees the table from the latest
            ' constructor call.
            Return FacilityProvider
        End Get
    End Property

    ''' <summary>
    ''' Index For Monthly Is PerquisiteComputed
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property MonthlyIsPerquisiteComputed(PeriodTypeID As Integer) As Boolean
        Get
            ' PeriodTypeID is a zero-based row position. Positions at or beyond Rows.Count and
            ' DBNull cells read as False, and generated rows read as False because they hold 0.
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Boolean)
            ' CDbl(True) is -1 in Visual Basic, so True is passed to the cell as -1 and False as
            ' 0. The getter converts the cell back to Boolean, where any nonzero value is True.
            ' The position must be below Rows.Count, because the setter has no range check.
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed") = CDbl(value)
        End Set
    End Property

    ''' <summary>
    ''' Index For AmountPaidOrManufacturingCost
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MonthlyAmountPaidOrManufacturingCost(PeriodTypeID As Integer) As Double
        Get
            ' DBNull and out-of-range positions read as 0. This setter also writes straight to the
            ' row at that position, as do the other Monthly setters below.
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountPaidOrManufacturingCost")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountPaidOrManufacturingCost"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountPaidOrManufacturingCost") = value
        End Set
    End Property

    ''' <summary>
    ''' Index For PerquisiteName
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MonthlyPerquisiteName(PeriodTypeID As Integer) As String
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                ' DBNull and out-of-range positions read as an empty string rather than 0.
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName")), "", dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName") = value
        End Set
    End Property


    ''' <summary>
    ''' Index For MonthlyFacilityProviderId
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MonthlyFacilityProviderId(PeriodTypeID As Integer) As Double
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("FacilityProviderId")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("FacilityProviderId"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("FacilityProviderId") = value
        End Set
    End Property

    ''' <summary>
    ''' Index For MonthlyAmountRecoveredFromEmployee
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MonthlyAmountRecoveredFromEmployee(PeriodTypeID As Integer) As Double
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = value
        End Set
    End Property

    ''' <summary>
    ''' Index For PerquisiteValue
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MonthlyPerquisiteValue(PeriodTypeID As Integer) As Double
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property

    ''' <summary>
    ''' Index For MonthlyPerquisiteGasWaterElectricityUniqID
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PerquisiteGasWaterElectricityUniqID(PeriodTypeID As Integer) As String
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                ' Generated rows always carry a GUID here, while stored rows return whatever ID
                ' the query gave. A position past the last row returns an empty string.
                Return (dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("ID"))
            Else
                Return ""
            End If
        End Get
    End Property

End Class
