''' <summary>
''' Loads the automotive conveyance perquisite rows for one summary ID into a DataTable and exposes
''' each column through properties indexed by row position. The constructor must run before any
''' property. It reads rows ordered by PeriodTypeID, and when none exist it seeds twelve rows with
''' PeriodTypeID 1 to 12 and records in the shared DataPresent flag that nothing came from the
''' database. GetParentRefIDBySalaryID resolves the summary ID that the constructor expects, and
''' IsYearly checks for saved rows without building an instance. Edits stay in the DataTable held by
''' DSAutomotiveConveyancePerquisite.
''' </summary>
Public Class ClsClientAutomotiveConveyancePerquisiteDetails2021
    Public dtAutomotiveConveyancePerquisiteMView As DataTable
    Public DSAutomotiveConveyancePerquisite As New DataSet
    ''' <summary>
    ''' Shared across all instances, so IsDataPresent reflects only the most recently constructed
    ''' instance.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            ' Quotes in ParentRefId are doubled so the value cannot end the SQL string literal
            ' early.
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteAutomativeConveyanceSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As IndexOutOfRangeException
            Return System.Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' True when at least one detail row for the summary ID has a PeriodTypeId matching a
    ''' PeriodType row. Rows without a matching period are dropped by the inner join and do not
    ''' count.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dt As New DataTable
        dt = ClsDLDataManager.ReturnDT("Select aco.* from PerquisiteAutomativeConveyance aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where PerquisiteAutomativeConveyanceSummaryId='" & Replace(ParentRefId, "'", "''") & "' Order by PeriodTypeID")
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)

        ' Unlike IsYearly, there is no PeriodType join here; rows are ordered by PeriodTypeID so
        ' row positions follow the period.
        dtAutomotiveConveyancePerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteAutomativeConveyance where PerquisiteAutomativeConveyanceSummaryId='" & Replace(ParentRefId, "'", "''") & "' Order by PeriodTypeID")
        dtAutomotiveConveyancePerquisiteMView.TableName = "PerquisiteAutomativeConveyance"
        ' Reset on every construction so that a previous instance's False does not carry over.
        DataPresent = True
        ' With no saved rows, twelve rows are seeded at indexes 0 to 11 with PeriodTypeID i + 1,
        ' so index 0 holds period 1 and index 11 holds period 12.
        If dtAutomotiveConveyancePerquisiteMView.Rows.Count = 0 Then
            dtAutomotiveConveyancePerquisiteMView.Clear()
            For i As Integer = 0 To 11
                dtAutomotiveConveyancePerquisiteMView.Rows.Add()
                dtAutomotiveConveyancePerquisiteMView.Rows(i).Item("PerquisiteAutomativeConveyanceSummaryId") = ParentRefId
                dtAutomotiveConveyancePerquisiteMView.Rows(i).Item("ID") = System.Guid.NewGuid.ToString
                dtAutomotiveConveyancePerquisiteMView.Rows(i).Item("PeriodTypeID") = i + 1
                dtAutomotiveConveyancePerquisiteMView.Rows(i).Item("IsPerquisiteComputed") = 0
                dtAutomotiveConveyancePerquisiteMView.Rows(i).Item("CreatedBy") = strUsr
                dtAutomotiveConveyancePerquisiteMView.Rows(i).Item("CreatedDate") = ConvertDateForSQL((Date.Now.ToShortDateString))
                dtAutomotiveConveyancePerquisiteMView.Rows(i).Item("UpdatedBy") = strUsr
                dtAutomotiveConveyancePerquisiteMView.Rows(i).Item("UpdatedDate") = ConvertDateForSQL((Date.Now.ToShortDateString))
                ' Assigned on each pass, but it runs only while seeding, so DataPresent ends False
                ' exactly when the table was created here.
                DataPresent = False
            Next
        End If
        DSAutomotiveConveyancePerquisite.Tables.Add(dtAutomotiveConveyancePerquisiteMView)
    End Sub

    ''' <summary>
    ''' The argument picks a row by zero-based position, not by the PeriodTypeID column: for seeded
    ''' rows, passing 0 reads the row whose PeriodTypeID is 1. The setter stores CDbl(value), which
    ''' is -1 for True, and it throws for an index with no row.
    ''' </summary>
    Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtAutomotiveConveyancePerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed")), 0, dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Boolean)
            dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed") = CDbl(value)
        End Set
    End Property
    ''' <summary>
    ''' Null amounts and indexes past the last row read as 0. With twelve rows, index 12 returns 0
    ''' from the getter, while setting index 12 throws.
    ''' </summary>
    Public Property MonthlyExpenditureIncurredByEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAutomotiveConveyancePerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureIncurredByEmployer")), 0, dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureIncurredByEmployer"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureIncurredByEmployer") = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other amounts here, a null value or a missing row reads as 900 rather than 0, so
    ''' an unset period reports 900 until a value is stored.
    ''' </summary>
    Public Property MonthlyExpenditureForOfficialPurpose(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAutomotiveConveyancePerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureForOfficialPurpose")), 900, dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureForOfficialPurpose"))
            Else
                Return 900
            End If
        End Get
        Set(ByVal value As Double)
            dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureForOfficialPurpose") = value
        End Set
    End Property
    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAutomotiveConveyancePerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = value
        End Set
    End Property
    ''' <summary>
    ''' Stored and returned as given; nothing in this class derives it from the expenditure or
    ''' recovery amounts.
    ''' </summary>
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAutomotiveConveyancePerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the row's ID without a DBNull check. Seeded rows always carry a new GUID, and an
    ''' index past the end returns an empty string.
    ''' </summary>
    Public ReadOnly Property PerquisiteAutomativeConveyanceUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtAutomotiveConveyancePerquisiteMView.Rows.Count > PeriodTypeID Then
                Return dtAutomotiveConveyancePerquisiteMView.Rows(PeriodTypeID).Item("ID")
            Else
                Return ""
            End If
        End Get
    End Property
End Class
