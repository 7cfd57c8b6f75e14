''' <summary>
''' Loads, seeds and edits the period-0 row of the PerquisiteMedicalOutsideIndia table for one
''' summary record, and exposes its amounts as Double properties. The constructor queries the rows
''' for the given summary ID. When none come back, it adds one row with a fresh GUID, default flags
''' and audit fields, and sets DataPresent to False. The table sits in a Shared field, so each new
''' instance replaces the table that all earlier instances read and write. Getters return 0 for a
''' null column or an index past the row count. Setters index the row directly and throw when it is
''' missing.
''' </summary>
Public Class ClsClientMedicalOutsideIndiaPerquisiteDetails2021

    ''' <summary>
    ''' Reassigned by every constructor call. Its rows come from a query filtered to PeriodTypeID 0,
    ''' so all loaded rows are period-0 rows.
    ''' </summary>
    Public Shared dtPerquisiteMedicalOutsideIndiaPerquisiteMView As DataTable
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    Public DSMedicalOutsidePerquisite As New DataSet
    Private strParentRefID As String
    Private strUsr As String
    Private PerquisiteName As String
    Private v As Boolean
    ''' <summary>
    ''' True by default and reset by each constructor. It ends False only when the constructor had
    ''' to build the row itself instead of loading one.
    ''' </summary>
    Public Shared DataPresent As Boolean = True

    ''' <summary>
    ''' Returns the ID of the first summary row whose ParentRefId matches, with single quotes
    ''' doubled so the value stays inside the SQL literal.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try

            Dim dt As DataTable = ClsDLDataManager.ReturnDT("Select ID from PerquisiteMedicalOutsideIndiaSummary where ParentRefId='" & ParentRefId.Replace("'", "''") & "'")
            Return dt.Rows(0)("ID").ToString
        Catch ex As Exception
            ' Any failure, including no matching row (Rows(0) throws), yields a new random GUID. A
            ' caller therefore cannot tell a missing row from an error, and repeated calls for the
            ' same missing ID return different values.
            Return Guid.NewGuid.ToString
        End Try
    End Function
    Public Sub New(ByVal parentRefID As String, ByVal gCurrentUserID As String, ByVal v As Boolean)
        strParentRefID = parentRefID
        strUsr = gCurrentUserID
        Me.v = v

        ' The inner join drops rows whose PeriodTypeId has no PeriodType match. The table keeps
        ' the query's column schema even when no rows return, which the seeding below relies on.
        dtPerquisiteMedicalOutsideIndiaPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteMedicalOutsideIndia aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteMedicalOutsideIndiaSummaryId='" & parentRefID.Replace("'", "''") & "' And PeriodTypeID = 0 order By PeriodTypeID")
        dtPerquisiteMedicalOutsideIndiaPerquisiteMView.TableName = "PerquisiteMedicalOutsideIndia"
        ' Reset here because the flag is Shared and a previous construction may have left it
        ' False.
        DataPresent = True
        If dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Count = 0 Then
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Clear()
            ' Rows.Add with no arguments appends a row of column defaults, which the next lines
            ' fill in. This leaves exactly one row at position 0.
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Add()

            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("PerquisiteMedicalOutsideIndiaSummaryId") = parentRefID
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("PeriodTypeID") = 0
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("ID") = Guid.NewGuid.ToString()
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("IsGgrossTotalIncomeExceedRsTwoLacs") = 1
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("IsPerquisiteComputed") = 0
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("CreatedBy") = strUsr
            ' The date passes through ToShortDateString before conversion, so the time of day is
            ' dropped from both audit dates.
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString())
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("UpdatedBy") = strUsr
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString())
            DataPresent = False

        End If
        DSMedicalOutsidePerquisite.Tables.Add(dtPerquisiteMedicalOutsideIndiaPerquisiteMView)
    End Sub


    ''' <summary>
    ''' Default property, so obj(0) reads this column. The argument is a row position, not a lookup
    ''' on the PeriodTypeID column. With one row, index 0 returns the stored amount, index 1 returns
    ''' 0 from the getter, and setting index 1 throws.
    ''' </summary>
    Default Public Property MonthlyAmountSpentByEmployerOnMedicalTreatmentAbroad(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployerOnMedicalTreatmentAbroad")), 0, dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployerOnMedicalTreatmentAbroad")))
            End If
            Return 0.0R
        End Get
        Set(ByVal Value As Double)
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployerOnMedicalTreatmentAbroad") = Value
        End Set
    End Property
    Public Property MonthlyAmountApprovedByRbiOnMedicalTreatmentAbroad(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountApprovedByRbiOnMedicalTreatmentAbroad")), 0, dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountApprovedByRbiOnMedicalTreatmentAbroad")))
            End If
            Return 0.0R
        End Get
        Set(ByVal Value As Double)
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountApprovedByRbiOnMedicalTreatmentAbroad") = Value
        End Set
    End Property
    ''' <summary>
    ''' Not indexed, so it always uses row 0. The column is seeded as 1 or 0, but it is exposed and
    ''' assigned as a Double.
    ''' </summary>
    Public Property MonthlyIsGgrossTotalIncomeExceedRsTwoLacs As Double
        Get
            If dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("IsGgrossTotalIncomeExceedRsTwoLacs")), 0, dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("IsGgrossTotalIncomeExceedRsTwoLacs")))
            End If
            Return 0.0R
        End Get
        Set(ByVal Value As Double)
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(0)("IsGgrossTotalIncomeExceedRsTwoLacs") = Value
        End Set
    End Property

    Public Property MonthlyAmountSpentOnStayAbroad(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentOnStayAbroad")), 0, dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentOnStayAbroad")))
            End If
            Return 0.0R
        End Get
        Set(ByVal Value As Double)
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentOnStayAbroad") = Value
        End Set
    End Property
    Public Property MonthlyAmountApprovedByRbiOnStayAbroad(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountApprovedByRbiOnStayAbroad")), 0, dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountApprovedByRbiOnStayAbroad")))
            End If
            Return 0.0R
        End Get
        Set(ByVal Value As Double)
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountApprovedByRbiOnStayAbroad") = Value
        End Set
    End Property
    Public Property MonthlyAmountSpentOnTravel(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentOnTravel")), 0, dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentOnTravel")))
            End If
            Return 0.0R
        End Get
        Set(ByVal Value As Double)
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("AmountSpentOnTravel") = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores whatever value the caller supplies. Nothing in this class computes it or updates
    ''' IsPerquisiteComputed when it is set.
    ''' </summary>
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")), 0, dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")))
            End If
            Return 0.0R
        End Get
        Set(ByVal Value As Double)
            dtPerquisiteMedicalOutsideIndiaPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue") = Value
        End Set
    End Property

End Class
