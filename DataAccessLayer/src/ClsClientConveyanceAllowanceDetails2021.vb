''' <summary>
''' Reads a conveyance allowance summary's rows from AllowanceConveyance into two shared tables: an
''' annual table holding PeriodTypeID 0 and a monthly table holding PeriodTypeID 1 and up. The
''' constructor fills both, creating placeholder rows with new GUIDs and audit fields when nothing
''' is stored, and puts them into DSConveyAllow. The properties then read amounts with a zero
''' default and write them back into those rows. Because the tables and DataPresent are Shared,
''' constructing another instance changes what every existing instance sees.
''' </summary>
Public Class ClsClientConveyanceAllowanceDetails2021
    ''' <summary>
    ''' One copy serves every instance, replaced each time the constructor runs.
    ''' </summary>
    Public Shared dtConveyanceAllowanceAnnually As DataTable
    Public Shared dtConveyanceAllowanceMView As DataTable
    Public DSConveyAllow As DataSet
    ''' <summary>
    ''' The constructor sets this True, then False if a table was empty. The monthly check runs
    ''' last, so only that table decides the final value.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Maps a ParentRefId to the ID of its AllowanceConveyanceSummary row, doubling single quotes
    ''' in the value before building the SQL text.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from AllowanceConveyanceSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            ' When no row matches, Rows(0) throws and a new GUID is returned instead, so each
            ' failed call produces a different ID.
            Return System.Guid.NewGuid().ToString()
        End Try
    End Function
    ''' <summary>
    ''' Checks only for an annual row (PeriodTypeID 0) under the given summary ID. Monthly rows do
    ''' not affect the result.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dt As New DataTable
        dt = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceConveyance aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceConveyanceSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        DSConveyAllow = New DataSet
        dtConveyanceAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceConveyance aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceConveyanceSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        ' Gives the annual table its own name so both tables, taken from the same database table,
        ' can be added to one DataSet.
        dtConveyanceAllowanceAnnually.TableName = "AllowanceConveyanceAnnually"
        DataPresent = True
        ' With no annual row stored, a single placeholder row is created so row 0 exists for the
        ' yearly setters.
        If dtConveyanceAllowanceAnnually.Rows.Count = 0 Then
            dtConveyanceAllowanceAnnually.Clear()
            dtConveyanceAllowanceAnnually.Rows.Add()

            dtConveyanceAllowanceAnnually.Rows(0)("AllowanceConveyanceSummaryId") = ParentRefId
            dtConveyanceAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtConveyanceAllowanceAnnually.Rows(0)("ID") = System.Guid.NewGuid.ToString
            dtConveyanceAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            ' The date is stored without a time part, as returned by ModCommon.ConvertDateForSQL.
            dtConveyanceAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)

            dtConveyanceAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtConveyanceAllowanceAnnually.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        ' Ordered by PeriodTypeID, so row positions follow period order.
        dtConveyanceAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceConveyance aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceConveyanceSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtConveyanceAllowanceMView.TableName = "AllowanceConveyance"
        ' Resetting here discards the False set for a missing annual row.
        DataPresent = True
        If dtConveyanceAllowanceMView.Rows.Count = 0 Then
            dtConveyanceAllowanceMView.Clear()
            ' Creates twelve rows: position i - 1 gets PeriodTypeID i, so position 0 is period 1
            ' and position 11 is period 12.
            For i = 1 To 12
                dtConveyanceAllowanceMView.Rows.Add()
                dtConveyanceAllowanceMView.Rows(i - 1)("AllowanceConveyanceSummaryId") = ParentRefId
                dtConveyanceAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtConveyanceAllowanceMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString
                dtConveyanceAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtConveyanceAllowanceMView.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                dtConveyanceAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtConveyanceAllowanceMView.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If

        ' Both tables are placed into the DataSet only after any placeholder rows have been added.
        DSConveyAllow.Tables.Add(dtConveyanceAllowanceAnnually)
        DSConveyAllow.Tables.Add(dtConveyanceAllowanceMView)
    End Sub

    ''' <summary>
    ''' Reads the AllowanceReceived column of annual row 0, returning 0 for DBNull or an empty
    ''' table.
    ''' </summary>
    Public Property YearlyHRAReceived As Double
        Get
            If dtConveyanceAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtConveyanceAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtConveyanceAllowanceAnnually.Rows(0)("AllowanceReceived"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtConveyanceAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Maps to the AmountSpentForAllowancePurpose column of the single annual row.
    ''' </summary>
    Public Property YearlyAmountSpentAllow As Double
        Get
            If dtConveyanceAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtConveyanceAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose")), 0, dtConveyanceAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            ' The write lands in the shared table, visible to every instance.
            dtConveyanceAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose") = value
        End Set
    End Property
    Public Property YearlyExemptedAllowance As Double
        Get
            If dtConveyanceAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtConveyanceAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtConveyanceAllowanceAnnually.Rows(0)("ExemptedAllowance"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtConveyanceAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property YearlyTaxableAllowance As Double
        Get
            If dtConveyanceAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtConveyanceAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtConveyanceAllowanceAnnually.Rows(0)("TaxableAllowance"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtConveyanceAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property
    '--- Monthlywise Details
  
    Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            ' PeriodTypeID here is a row position. For example, with twelve generated rows, 0
            ' reads period 1 and 11 reads period 12, while 12 returns 0 because Count is not
            ' greater than 12.
            If dtConveyanceAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtConveyanceAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtConveyanceAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            ' The setter skips the Count test, so a position outside 0 to Count - 1 throws instead
            ' of being ignored.
            dtConveyanceAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property
    Public Property MonthlyAmountSpentAllow(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtConveyanceAllowanceMView.Rows.Count > PeriodTypeID Then
                ' Gives the monthly AmountSpentForAllowancePurpose value by row position, with
                ' DBNull read as 0.
                Return IIf(IsDBNull(dtConveyanceAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose")), 0, dtConveyanceAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtConveyanceAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose") = value
        End Set
    End Property
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtConveyanceAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtConveyanceAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtConveyanceAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtConveyanceAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtConveyanceAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtConveyanceAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtConveyanceAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            ' Like the other monthly setters, this writes into the shared monthly table at the
            ' given row position.
            dtConveyanceAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property
End Class
