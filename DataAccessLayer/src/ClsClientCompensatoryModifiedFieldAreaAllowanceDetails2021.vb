''' <summary>
''' Loads one summary ID's rows from AllowanceCompensatoryModifiedFieldArea and exposes their
''' amounts as typed properties. The constructor splits the rows into an annual table (PeriodTypeID
''' 0) and a monthly table (PeriodTypeID above 0). When the database has no rows, it creates one
''' blank annual row and twelve blank monthly rows, then puts both tables into one DataSet. Both
''' tables and the DataPresent flag are Shared, so each new instance replaces the data that earlier
''' instances read and write through their properties.
''' </summary>
Public Class ClsClientCompensatoryModifiedFieldAreaAllowanceDetails2021
    ''' <summary>
    ''' Shared by all instances and reassigned by every constructor call, so an older instance's
    ''' properties act on the most recently loaded summary.
    ''' </summary>
    Public Shared dtCompensatoryModifiedFieldAreaAllowanceAnnually As DataTable
    Public Shared dtCompensatoryModifiedFieldAreaAllowanceMView As DataTable
    Public DSCompensatoryModifiedFieldAreaAllow As DataSet
    ''' <summary>
    ''' After construction this is False only when the monthly query found no rows, because the
    ''' constructor sets it back to True before it checks the monthly table.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Returns the ID of the summary row whose ParentRefId matches. Single quotes in the argument
    ''' are doubled so it stays one SQL string literal.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from AllowanceCompensatoryModifiedFieldAreaSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            ' Any failure, including the index error when no summary row matches, yields a fresh
            ' GUID, so two failed calls with the same input return different IDs.
            Return System.Guid.NewGuid().ToString()
        End Try
    End Function
    ''' <summary>
    ''' True when at least one annual row (PeriodTypeID 0) exists for the given summary ID. Rows
    ''' whose PeriodTypeID has no PeriodType match are dropped by the inner join.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dt As New DataTable
        dt = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceCompensatoryModifiedFieldArea aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceCompensatoryModifiedFieldAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        DSCompensatoryModifiedFieldAreaAllow = New DataSet
        dtCompensatoryModifiedFieldAreaAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceCompensatoryModifiedFieldArea aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceCompensatoryModifiedFieldAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        ' Both tables come from the same database table, and a DataSet rejects duplicate table
        ' names, so each gets its own name here.
        dtCompensatoryModifiedFieldAreaAllowanceAnnually.TableName = "AllowanceCompensatoryModifiedFieldAreaAnnually"
        DataPresent = True
        ' With no stored annual row, one blank row is added, keyed to the summary ID with a new
        ' GUID and audit fields, so the yearly setters always find row 0.
        If dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows.Count = 0 Then
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Clear()
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows.Add()
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("AllowanceCompensatoryModifiedFieldAreaSummaryId") = ParentRefId
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("ID") = System.Guid.NewGuid.ToString
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            ' Only the date part of the current time is kept, formatted through
            ' ModCommon.ConvertDateForSQL.
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        ' Monthly rows come back ordered by PeriodTypeID, so row index 0 holds the lowest period
        ' found.
        dtCompensatoryModifiedFieldAreaAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceCompensatoryModifiedFieldArea aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceCompensatoryModifiedFieldAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtCompensatoryModifiedFieldAreaAllowanceMView.TableName = "AllowanceCompensatoryModifiedFieldArea"
        DataPresent = True
        If dtCompensatoryModifiedFieldAreaAllowanceMView.Rows.Count = 0 Then
            dtCompensatoryModifiedFieldAreaAllowanceMView.Clear()
            ' Builds rows with PeriodTypeID 1 to 12 at row indexes 0 to 11, which leaves
            ' DataPresent False.
            For i = 1 To 12
                dtCompensatoryModifiedFieldAreaAllowanceMView.Rows.Add()
                dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(i - 1)("AllowanceCompensatoryModifiedFieldAreaSummaryId") = ParentRefId
                dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString
                dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If

        ' The DataSet exposes both shared tables under the names set above.
        DSCompensatoryModifiedFieldAreaAllow.Tables.Add(dtCompensatoryModifiedFieldAreaAllowanceAnnually)
        DSCompensatoryModifiedFieldAreaAllow.Tables.Add(dtCompensatoryModifiedFieldAreaAllowanceMView)
    End Sub

    ''' <summary>
    ''' Reads AllowanceReceived from annual row 0 and returns 0 when the column is DBNull.
    ''' </summary>
    Public Property YearlyHRAReceived As Double
        Get
            If dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("AllowanceReceived"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            ' Writes into the shared annual table, so every instance sees the change until the
            ' next constructor call replaces the table.
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
   
    Public Property YearlyExemptedAllowance As Double
        Get
            If dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("ExemptedAllowance"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property YearlyTaxableAllowance As Double
        Get
            If dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("TaxableAllowance"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtCompensatoryModifiedFieldAreaAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property
    '--- Monthlywise Details
  
    Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            ' The argument is a row index, not a match on the PeriodTypeID column. With the twelve
            ' generated rows, index 0 reads PeriodTypeID 1, and index 12 returns 0 because a Count
            ' of 12 is not greater than 12.
            If dtCompensatoryModifiedFieldAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            ' There is no range check here: an index of 12 or more, or below 0, makes Rows throw.
            dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property
   
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtCompensatoryModifiedFieldAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same row-index rule as the other monthly properties, applied to the
    ''' TaxableAllowance column.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtCompensatoryModifiedFieldAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance"))
            End If
            Return 0
        End Get
        Set(ByVal value As Double)
            dtCompensatoryModifiedFieldAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property
End Class
