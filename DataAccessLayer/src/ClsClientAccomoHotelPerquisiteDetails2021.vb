''' <summary>
''' Loads one summary ID's perquisite rows into two shared DataTables, the annual row (PeriodTypeID
''' 0) and the monthly rows ordered by PeriodTypeID, and adds both to the instance's DataSet. An
''' empty query gets blank rows stamped with the parent ID, GUIDs and user, one annual or twelve
''' monthly (PeriodTypeID 1 to 12), and DataPresent is cleared, then reset before the monthly check.
''' The indexed properties address monthly rows by position, so index 0 is the first month row, and
''' getters return 0 for nulls or an index past the last row. Shared tables mean a new instance
''' replaces what every instance reads. GetParentRefIDBySalaryID returns a fresh GUID on any
''' failure.
''' </summary>
Public Class ClsClientAccomoHotelPerquisiteDetails2021

    Public DSAccomodationHotelPerqu As DataSet

    Public Shared dtAccomodationHotelPerquisiteAnnually As DataTable
    Public Shared dtAccomodationHotelPerquisiteMView As DataTable


    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    Public Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)

        Dim safeRefId As String = Replace(ParentRefId, "'", "''")
        DSAccomodationHotelPerqu = New DataSet
        dtAccomodationHotelPerquisiteAnnually = ClsDLDataManager.ReturnDT("Select aco.* from PerquisiteAccomodationHotel aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where PerquisiteAccomodationHotelSummaryId='" & safeRefId & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtAccomodationHotelPerquisiteAnnually.TableName = "PerquisiteAccomodationHotelAnnually"

        DataPresent = True
        If dtAccomodationHotelPerquisiteAnnually.Rows.Count = 0 Then
            dtAccomodationHotelPerquisiteAnnually.Clear()
            dtAccomodationHotelPerquisiteAnnually.Rows.Add()
            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("PerquisiteAccomodationHotelSummaryId") = ParentRefId
            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("PeriodTypeID") = 0
            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("ID") = Guid.NewGuid.ToString
            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("CreatedBy") = strUsr
            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)

            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtAccomodationHotelPerquisiteAnnually.Rows(0).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DataPresent = False
        End If


        dtAccomodationHotelPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteAccomodationHotel aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteAccomodationHotelSummaryId='" & safeRefId & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtAccomodationHotelPerquisiteMView.TableName = "PerquisiteAccomodationHotel"

        DataPresent = True
        If dtAccomodationHotelPerquisiteMView.Rows.Count = 0 Then
            dtAccomodationHotelPerquisiteMView.Clear()
            For I As Integer = 1 To 12

                dtAccomodationHotelPerquisiteMView.Rows.Add()
                dtAccomodationHotelPerquisiteMView.Rows(I - 1).Item("PerquisiteAccomodationHotelSummaryId") = ParentRefId
                dtAccomodationHotelPerquisiteMView.Rows(I - 1).Item("PeriodTypeID") = I
                dtAccomodationHotelPerquisiteMView.Rows(I - 1).Item("ID") = Guid.NewGuid.ToString
                dtAccomodationHotelPerquisiteMView.Rows(I - 1).Item("CreatedBy") = strUsr
                dtAccomodationHotelPerquisiteMView.Rows(I - 1).Item("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtAccomodationHotelPerquisiteMView.Rows(I - 1).Item("UpdatedBy") = strUsr
                dtAccomodationHotelPerquisiteMView.Rows(I - 1).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)

                DataPresent = False
            Next
        End If

        DSAccomodationHotelPerqu.Tables.Add(dtAccomodationHotelPerquisiteAnnually)
        DSAccomodationHotelPerqu.Tables.Add(dtAccomodationHotelPerquisiteMView)

    End Sub
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteAccomodationHotelSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid.ToString
        End Try
    End Function

    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dtAccomodationHotelPerquisiteMView = New DataTable
        dtAccomodationHotelPerquisiteMView = ClsDLDataManager.ReturnDT("Select aco.* from PerquisiteAccomodationHotel aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where PerquisiteAccomodationHotelSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dtAccomodationHotelPerquisiteMView.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''    MothlyRentPaid As Double, MonthlySalaryReceived As Double, MonthlyAmountRecovered As Double, MonthlyTaxablePerquisite As Double
    Default Public Property MonthlyRentPaid(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomodationHotelPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("RentPaid")), 0, dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("RentPaid")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("RentPaid") = value
        End Set
    End Property
    ''
    Public Property MonthlySalaryReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomodationHotelPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("Salary")), 0, dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("Salary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("Salary") = value
        End Set
    End Property
    ''
    Public Property MonthlyAmountRecovered(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomodationHotelPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecovered")), 0, dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecovered")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecovered") = value
        End Set
    End Property
    ''
    Public Property MonthlyTaxablePerquisite(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomodationHotelPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomodationHotelPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property
End Class
