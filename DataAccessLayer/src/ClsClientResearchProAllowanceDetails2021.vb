' Holds the research allowance figures for one summary record in two Shared DataTables: one annual
' row (PeriodTypeID 0) and the monthly rows (PeriodTypeID above 0). The constructor loads both,
' seeds one annual row or twelve monthly rows with new IDs and audit fields when none are stored,
' and adds both tables to DSResearchAllow. The Yearly properties work on the annual row and the
' indexed Monthly properties work on monthly rows by position, so the constructor must run first.
' Constructing again replaces both tables for every instance. IsYearly checks for a stored annual
' row without building an instance.
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager

Public Class ClsClientResearchProAllowanceDetails2021
    Public Shared dtResearchAllowanceAnnually As DataTable
    Public Shared dtResearchAllowanceMView As DataTable
    Public DSResearchAllow As New DataSet

    ''' <summary>
    ''' Single quotes are doubled before the ID goes into the SQL literal. The first matching
    ''' row is used. When there is no match, a fresh GUID is returned.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Dim dt As DataTable
            dt = ClsDLDataManager.ReturnDT("Select ID from AllowanceResearchSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            Return dt.Rows(0).Item("ID").ToString
        Catch ex As IndexOutOfRangeException
            Return System.Guid.NewGuid().ToString()
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the summary has at least one stored row with PeriodTypeID 0 that joins to
    ''' a PeriodType, whatever its amounts. Monthly rows play no part.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dtOtherAnnualyTaxableAllowanceMView As DataTable = New DataTable
        dtOtherAnnualyTaxableAllowanceMView = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceResearch aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceResearchSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")

        If dtOtherAnnualyTaxableAllowanceMView.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)

        ' Annual figures live in the row with PeriodTypeID 0, and the Yearly properties read only
        ' the first row of this result.
        dtResearchAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceResearch aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceResearchSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        ' Distinct table names are needed because both tables go into the same DataSet, which
        ' rejects duplicate names.
        dtResearchAllowanceAnnually.TableName = "AllowanceResearchAnnually"
        DataPresent = True

        ' With no stored annual row, a single row is seeded, so Rows(0) exists for the Yearly
        ' setters after construction.
        If dtResearchAllowanceAnnually.Rows.Count = 0 Then
            dtResearchAllowanceAnnually.Clear()
            dtResearchAllowanceAnnually.Rows.Add()
            dtResearchAllowanceAnnually.Rows(0)("AllowanceResearchSummaryId") = ParentRefId
            dtResearchAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtResearchAllowanceAnnually.Rows(0)("ID") = System.Guid.NewGuid().ToString()
            dtResearchAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtResearchAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
            dtResearchAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
            dtResearchAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
            dtResearchAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtResearchAllowanceAnnually.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
            DataPresent = False
        End If

        dtResearchAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceResearch aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceResearchSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtResearchAllowanceMView.TableName = "AllowanceResearch"
        ' Resetting to True here means DataPresent describes only the monthly rows. For example, a
        ' missing annual row with twelve stored monthly rows still leaves it True.
        DataPresent = True

        ' Twelve monthly rows are seeded only when none are stored. A partial set is used as
        ' loaded, so Monthly reads past its end return 0.
        If dtResearchAllowanceMView.Rows.Count = 0 Then
            dtResearchAllowanceMView.Clear()

            For i As Integer = 1 To 12 Step 1
                dtResearchAllowanceMView.Rows.Add()
                dtResearchAllowanceMView.Rows(i - 1)("AllowanceResearchSummaryId") = ParentRefId
                dtResearchAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtResearchAllowanceMView.Rows(i - 1)("ID") = System.Guid.NewGuid().ToString()
                dtResearchAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtResearchAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
                dtResearchAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtResearchAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
                DataPresent = False
            Next
        End If

        ' The annual table is added first, so it becomes Tables(0) and the monthly table becomes
        ' Tables(1) in DSResearchAllow.
        DSResearchAllow.Tables.Add(dtResearchAllowanceAnnually)
        DSResearchAllow.Tables.Add(dtResearchAllowanceMView)

    End Sub

    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return ClsClientResearchProAllowanceDetails2021.DataPresent
        End Get
    End Property

    ''' <summary>
    ''' A DBNull annual cell reads as 0. The setter writes Rows(0) without a check and relies on the
    ''' constructor having ensured that the row exists.
    ''' </summary>
    Public Property YearlyHRAReceived() As Double
        Get
            If dtResearchAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtResearchAllowanceAnnually.Rows(0)("AllowanceReceived")) = True, 0, dtResearchAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtResearchAllowanceAnnually.Rows(0)("AllowanceReceived") = Value
        End Set
    End Property
    Public Property YearlyAmountSpentAllow() As Double
        Get
            If dtResearchAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtResearchAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose")) = True, 0, dtResearchAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtResearchAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose") = Value
        End Set
    End Property
    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtResearchAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtResearchAllowanceAnnually.Rows(0)("ExemptedAllowance")) = True, 0, dtResearchAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtResearchAllowanceAnnually.Rows(0)("ExemptedAllowance") = Value
        End Set
    End Property
    ''' <summary>
    ''' Like the other Yearly and Monthly setters, this changes only the in-memory DataTable;
    ''' nothing in this class writes it back to the database.
    ''' </summary>
    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtResearchAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtResearchAllowanceAnnually.Rows(0)("TaxableAllowance")) = True, 0, dtResearchAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtResearchAllowanceAnnually.Rows(0)("TaxableAllowance") = Value
        End Set
    End Property

    ''' <summary>
    ''' The index is a zero-based position in the monthly table, so with seeded rows index 0 is
    ''' PeriodTypeID 1 and index 11 is PeriodTypeID 12. Reads past the end or of DBNull give 0,
    ''' while writes need an existing position.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtResearchAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtResearchAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")) = True, 0, dtResearchAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtResearchAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = Value
        End Set
    End Property
    ''' <summary>
    ''' Same access rules as MonthlyHRAReceived, applied to the AmountSpentForAllowancePurpose
    ''' column of the same row position.
    ''' </summary>
    Public Property MonthlyAmountSpentAllow(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtResearchAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtResearchAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose")) = True, 0, dtResearchAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtResearchAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose") = Value
        End Set
    End Property
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtResearchAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtResearchAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")) = True, 0, dtResearchAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtResearchAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = Value
        End Set
    End Property
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtResearchAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtResearchAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")) = True, 0, dtResearchAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtResearchAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = Value
        End Set
    End Property

End Class
