' Loads one border-area allowance summary's rows into two shared DataTables: one annual row
' (PeriodTypeID 0) and the monthly rows (PeriodTypeID above 0). It exposes their amount columns
' through typed properties. The constructor must run first: it fills the shared tables, creates
' placeholder rows when the database has none, and adds both tables to this instance's DataSet,
' which the caller can edit and later save. Because the tables and the flag are Shared,
' constructing a second instance replaces the data that every instance's properties read and
' write. Getters return 0 for a missing row or null cell, while setters index rows directly.
Option Explicit On
Imports System.Data.SqlClient
Public Class ClsClientBorderAreaAllowanceDetails2021
    ''' <summary>
    ''' Shared across all instances; holds the single annual row and is replaced on every
    ''' construction.
    ''' </summary>
    Public Shared dtBorderAreaAllowanceAnnually As DataTable
    ''' <summary>
    ''' Monthly rows in PeriodTypeID order; the properties address them by row position, not by
    ''' their PeriodTypeID value.
    ''' </summary>
    Public Shared dtBorderAreaAllowanceMView As DataTable
    ''' <summary>
    ''' Lookup list of posting-area types, loaded by the constructor and returned through
    ''' AreaOfPostingtypes.
    ''' </summary>
    Public Shared AreaOfPostingType As DataTable
    ''' <summary>
    ''' Per-instance container that receives both shared tables at the end of the constructor,
    ''' giving callers one object to bind or save.
    ''' </summary>
    Public DSBorderAreaAllow As New DataSet
    ''' <summary>
    ''' Cleared by the constructor when it has to create placeholder monthly rows, so it signals
    ''' whether saved monthly data was found.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return ClsClientBorderAreaAllowanceDetails2021.DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Returns the ID of the summary row whose ParentRefId matches. When no row exists, Rows(0)
    ''' throws and the catch returns a fresh GUID instead, as it does for any other query failure.
    ''' For example, an unsaved parent yields a different random ID on each call, so callers need to
    ''' keep the value they get. Single quotes are doubled so the value stays inside the SQL string
    ''' literal.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Dim sql As String
        sql = "Select ID from AllowanceBorderAreaSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'"
        Try
            Return ClsDLDataManager.ReturnDT(sql).Rows(0)("ID").ToString
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString
        End Try

    End Function

    ''' <summary>
    ''' True when at least one annual row (PeriodTypeID 0) exists. The argument is matched against
    ''' AllowanceBorderAreaSummaryId, so it must be a summary ID such as the one
    ''' GetParentRefIDBySalaryID returns.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dt As New DataTable
        dt = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceBorderArea aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceBorderAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads the rows for one summary, or creates them when absent. ParentRefId is compared with
    ''' AllowanceBorderAreaSummaryId, so it is the summary ID, not the parent's own reference.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)

        ' Keeps the types with AllowanceTypeCode 2 plus the row with ID 0, ordered by ID so that
        ' ID 0 comes first.
        AreaOfPostingType = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM AreaOfPostingType WHERE AllowanceTypeCode=2 OR ID=0 ORDER BY ID")
        AreaOfPostingType.TableName = "AreaOfPostingType"
        DataPresent = True



        ' Annual data is the row with PeriodTypeID 0; the inner join to PeriodType drops any row
        ' whose period type has no match there.
        dtBorderAreaAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceBorderArea aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceBorderAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtBorderAreaAllowanceAnnually.TableName = "AllowanceBorderAreaAnnually"
        ' With no saved annual row, one unsaved placeholder is added so the yearly setters, which
        ' write Rows(0) without a check, always have a row. Its amount columns stay null and read
        ' back as 0.
        If dtBorderAreaAllowanceAnnually.Rows.Count = 0 Then
            dtBorderAreaAllowanceAnnually.Clear()
            dtBorderAreaAllowanceAnnually.Rows.Add()
            dtBorderAreaAllowanceAnnually.Rows(0)("AllowanceBorderAreaSummaryId") = ParentRefId
            dtBorderAreaAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            ' A new GUID becomes the row key, and the created and updated fields get the user and
            ' today's date passed through ConvertDateForSQL.
            dtBorderAreaAllowanceAnnually.Rows(0)("ID") = System.Guid.NewGuid.ToString
            dtBorderAreaAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtBorderAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString())
            dtBorderAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString())

            dtBorderAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString())

            dtBorderAreaAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtBorderAreaAllowanceAnnually.Rows(0)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString())
            DataPresent = False
        End If

        ' Monthly rows are every period type above 0, ordered so that row position follows
        ' PeriodTypeID.
        dtBorderAreaAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceBorderArea aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceBorderAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtBorderAreaAllowanceMView.TableName = "AllowanceBorderArea"
        ' The flag is reset here, so its final value depends on the monthly check below.
        DataPresent = True
        ' With no saved monthly rows, 12 placeholders are created in which row i-1 carries
        ' PeriodTypeID i. For example, index 0 holds period 1 and index 11 holds period 12.
        If dtBorderAreaAllowanceMView.Rows.Count = 0 Then
            dtBorderAreaAllowanceMView.Clear()
            For i As Integer = 1 To 12
                dtBorderAreaAllowanceMView.Rows.Add()
                dtBorderAreaAllowanceMView.Rows(i - 1)("AllowanceBorderAreaSummaryId") = ParentRefId
                dtBorderAreaAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtBorderAreaAllowanceMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString
                dtBorderAreaAllowanceMView.Rows(i - 1)("IsYearly") = False
                dtBorderAreaAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtBorderAreaAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString())
                dtBorderAreaAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtBorderAreaAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString())
                DataPresent = False
            Next
        End If

        ' Each construction creates new tables, so each table added here belongs only to this
        ' instance's DataSet.
        DSBorderAreaAllow.Tables.Add(dtBorderAreaAllowanceAnnually)
        DSBorderAreaAllow.Tables.Add(dtBorderAreaAllowanceMView)
    End Sub

    ''' <summary>
    ''' Returns the shared lookup table, so it reflects the most recent construction.
    ''' </summary>
    Public ReadOnly Property AreaOfPostingtypes() As DataTable
        Get
            Return AreaOfPostingType
        End Get
    End Property

    '=============================================== Annually HRA Received ================================================
    Public Property YearlyHRAReceived() As Double
        Get
            ' The count check lets the getter return 0 when no annual row is present. IIf turns a
            ' null cell into 0, and the Object result is converted to Double on return.
            If dtBorderAreaAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtBorderAreaAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtBorderAreaAllowanceAnnually.Rows(0)("AllowanceReceived"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            ' Writes Rows(0) without a count check, relying on the constructor to have guaranteed
            ' that row.
            dtBorderAreaAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property

    '=============================================== Annually Area of posting ================================================
    Public Property YearlyAreaOfPosting() As Double
        Get
            ' Returns the selected AreaOfPostingTypeId, an ID from the lookup table, as a Double;
            ' it returns 0 when unset.
            If dtBorderAreaAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtBorderAreaAllowanceAnnually.Rows(0)("AreaOfPostingTypeId")), 0, dtBorderAreaAllowanceAnnually.Rows(0)("AreaOfPostingTypeId"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtBorderAreaAllowanceAnnually.Rows(0)("AreaOfPostingTypeId") = value
        End Set
    End Property

    '=============================================== Annually Exempted Allowance ================================================
    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtBorderAreaAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtBorderAreaAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtBorderAreaAllowanceAnnually.Rows(0)("ExemptedAllowance"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtBorderAreaAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property


    '=============================================== Annually Taxable Allowance ================================================
    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtBorderAreaAllowanceAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtBorderAreaAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtBorderAreaAllowanceAnnually.Rows(0)("TaxableAllowance"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtBorderAreaAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    '--------------------------------------------------End--------------------------------------------------------------------

    '==================================================MonthlyHRAReceived=========================================================================
    Default Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            ' PeriodTypeID is used as a zero-based row position, not matched against the column.
            ' With 12 rows, 0 reads period 1 and 11 reads period 12, while 12 fails Count > 12 and
            ' returns 0. As the default property, the instance can be indexed directly.
            If dtBorderAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            ' Unlike the getter, the setter has no range check, so a position at or beyond the row
            ' count throws.
            dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property

    '==================================================MonthlyAreaOfPosting=========================================================================
    Public Property MonthlyAreaOfPosting(ByVal PeriodTypeID As Integer) As Double
        Get
            ' Follows the same position rule as MonthlyHRAReceived and returns the posting-type ID
            ' as a Double, or 0 when the cell is null or the position is out of range.
            If dtBorderAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("AreaOfPostingTypeId")), 0, dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("AreaOfPostingTypeId"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("AreaOfPostingTypeId") = value
        End Set
    End Property

    '==================================================MonthlyExemptedAllowance=========================================================================
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtBorderAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    '==================================================MonthlyTaxableAllowance=========================================================================
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtBorderAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtBorderAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property

End Class
