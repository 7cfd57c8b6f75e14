''' <summary>
''' Loads and exposes the children hostel allowance rows stored under one summary id in
''' AllowanceChildrenHostel. When none exist it seeds 24 placeholder rows with fresh GUIDs,
''' IsAllowanceComputed set to False and audit fields. The constructor stores the rows and the
''' allowance-type lookup in Shared fields, and puts the row table into this instance's DataSet.
''' Each indexed property picks a row by its zero-based position in that shared table, reads DBNull
''' as 0 or False, and writes without a range check. Because the table is Shared, building another
''' instance points the properties of all instances at the new rows, while each DataSet keeps the
''' table it was given.
''' </summary>
Public Class ClsClientChildrenHostelAllowanceDetails2021
    Public Shared dtChildrenHostelAllowanceAnnually As DataTable
    Public Shared dtChildrenHostelAllowanceMView As DataTable

    Public Shared NoOfChildernType As DataTable
    Public DSChildrenHostelAllowance As New DataSet()

    ''' <summary>
    ''' Looks up AllowanceChildrenHostelSummary by ParentRefId and returns its ID. With no match,
    ''' it returns a new GUID that is not stored yet. Errors are passed to the caller.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Dim dtSummary As DataTable = ClsDLDataManager.ReturnDT("Select ID from AllowanceChildrenHostelSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            If dtSummary.Rows.Count = 0 Then Return Guid.NewGuid.ToString
            Return dtSummary.Rows(0)("ID").ToString
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Function


    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        ' Same lookup query as the education class, stored in this class's own Shared field.
        NoOfChildernType = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM ChildernAllowanceType WHERE AllowanceTypeCode=1 OR ID=0 ORDER BY ID")
        NoOfChildernType.TableName = "ChildernAllowanceType"
        ' The query has no ORDER BY, so the row each property index reaches follows whatever order
        ' the database returns.
        dtChildrenHostelAllowanceMView = ClsDLDataManager.ReturnDT("Select * from AllowanceChildrenHostel where AllowanceChildrenHostelSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtChildrenHostelAllowanceMView.TableName = "AllowanceChildrenHostel"
        If dtChildrenHostelAllowanceMView.Rows.Count = 0 Then
            dtChildrenHostelAllowanceMView.Clear()
            ' Seeds 24 rows. No period column is set, so the rows differ only by position and by
            ' ID.
            For r As Integer = 1 To 24
                dtChildrenHostelAllowanceMView.Rows.Add()
                dtChildrenHostelAllowanceMView.Rows(r - 1).Item("AllowanceChildrenHostelSummaryId") = ParentRefId
                dtChildrenHostelAllowanceMView.Rows(r - 1).Item("ID") = Guid.NewGuid.ToString
                dtChildrenHostelAllowanceMView.Rows(r - 1).Item("IsAllowanceComputed") = False
                dtChildrenHostelAllowanceMView.Rows(r - 1).Item("CreatedBy") = strUsr
                dtChildrenHostelAllowanceMView.Rows(r - 1).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtChildrenHostelAllowanceMView.Rows(r - 1).Item("UpdatedBy") = strUsr
                dtChildrenHostelAllowanceMView.Rows(r - 1).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        End If
        ' Only the hostel row table goes into the DataSet, and the lookup table stays outside it.
        DSChildrenHostelAllowance.Tables.Add(dtChildrenHostelAllowanceMView)
    End Sub
    Public ReadOnly Property NoOfChildernTypes() As DataTable
        Get
            Return NoOfChildernType
        End Get
    End Property

    ''' <summary>
    ''' Default property, so instance(i) reads IsAllowanceComputed of row i. DBNull and 0 read as
    ''' False, and any other number reads as True. The setter stores CDbl(value), which in Visual
    ''' Basic is -1 for True and 0 for False.
    ''' </summary>
    Default Public Property MonthlyIsAllowanceComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtChildrenHostelAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("IsAllowanceComputed")), 0, dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("IsAllowanceComputed")))
            Else
                Return Convert.ToBoolean(0)
            End If
        End Get
        Set(ByVal value As Boolean)
            dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("IsAllowanceComputed") = CDbl(value)
        End Set
    End Property
    ''' <summary>
    ''' Returns the AllowanceReceived value of the row at that position. Past the last row the
    ''' getter returns 0 and the setter throws.
    ''' </summary>
    Public Property MonthlyAllowanceReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenHostelAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")), 0, dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived") = value
        End Set
    End Property


    ''' <summary>
    ''' Same positional pattern for NumberOfChildrenTypeId, with DBNull read as 0.
    ''' </summary>
    Public Property MonthlyNumberOfChildren(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenHostelAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("NumberOfChildrenTypeId")), 0, dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("NumberOfChildrenTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("NumberOfChildrenTypeId") = value
        End Set
    End Property

    ''' <summary>
    ''' Same positional pattern for ExemptedAllowance.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenHostelAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")), 0, dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Same positional pattern for TaxableAllowance.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenHostelAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")), 0, dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the ID GUID of the row at that position, or an empty string past the last row, so
    ''' callers can match a position to its stored record.
    ''' </summary>
    Public ReadOnly Property AllowanceOtherUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtChildrenHostelAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToString(dtChildrenHostelAllowanceMView.Rows(PeriodTypeID).Item("ID"))
            Else
                Return ""
            End If
        End Get
    End Property
End Class
