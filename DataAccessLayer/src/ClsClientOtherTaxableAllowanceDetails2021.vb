' Loads the per-row figures of other taxable allowances for one summary record into a Shared
' DataTable and pads it to 24 rows, each with its own ID and audit fields, so callers can address
' rows by position. GetParentRefIDBySalaryID maps a parent reference to the summary ID the
' constructor expects. The constructor must run before any indexed property, because every
' property reads and writes the Shared table it fills. A later construction replaces that table
' for every instance. DataPresent, also Shared, tells callers whether padding rows were added.
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager

Public Class ClsClientOtherTaxableAllowanceDetails2021
    Public Shared dtOtherTaxableAllowanceAnnually As DataTable
    Public Shared dtOtherTaxableAllowanceMView As DataTable
    Public DSOtherTaxableAllow As New DataSet

    ''' <summary>
    ''' Every exception is caught, so both a missing row and a failed query yield a fresh GUID, and
    ''' a caller cannot tell a new summary from a lookup error.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Dim dt As DataTable
            dt = ClsDLDataManager.ReturnDT("Select ID from AllowanceOtherTaxableSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            Return dt.Rows(0).Item("ID").ToString
        Catch ex As Exception
            Return System.Guid.NewGuid().ToString()
        End Try
    End Function

    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)

        ' Single quotes in the ID are doubled so it can sit inside the SQL string literal.
        dtOtherTaxableAllowanceMView = ClsDLDataManager.ReturnDT("Select * from AllowanceOtherTaxable where AllowanceOtherTaxableSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtOtherTaxableAllowanceMView.TableName = "AllowanceOtherTaxable"
        ' Starts True and is cleared only when rows are added below, so it stays True only when at
        ' least 24 rows were already stored.
        DataPresent = True

        If dtOtherTaxableAllowanceMView.Rows.Count = 0 Then
            dtOtherTaxableAllowanceMView.Clear()
            ' With no stored rows, 24 blank rows are created, each with a new GUID, the summary
            ' ID, the current user and the current date run through ConvertDateForSQL.
            For i As Integer = 1 To 24 Step 1
                dtOtherTaxableAllowanceMView.Rows.Add()
                dtOtherTaxableAllowanceMView.Rows(i - 1)("AllowanceOtherTaxableSummaryId") = ParentRefId
                dtOtherTaxableAllowanceMView.Rows(i - 1)("ID") = System.Guid.NewGuid().ToString()
                dtOtherTaxableAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtOtherTaxableAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
                dtOtherTaxableAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtOtherTaxableAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
                DataPresent = False
            Next
        Else
            ' Partial data is topped up to 24 rows. With 5 stored rows, i runs from 5 to 23 and
            ' adds 19 rows, so positions 0 to 23 are usable. With 24 or more rows the loop does
            ' not run.
            Dim iRowCount As Integer = dtOtherTaxableAllowanceMView.Rows.Count
            For i As Integer = iRowCount To 23 Step 1
                dtOtherTaxableAllowanceMView.Rows.Add()
                dtOtherTaxableAllowanceMView.Rows(i)("AllowanceOtherTaxableSummaryId") = ParentRefId
                dtOtherTaxableAllowanceMView.Rows(i)("ID") = System.Guid.NewGuid().ToString()
                dtOtherTaxableAllowanceMView.Rows(i)("CreatedBy") = strUsr
                dtOtherTaxableAllowanceMView.Rows(i)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
                dtOtherTaxableAllowanceMView.Rows(i)("UpdatedBy") = strUsr
                dtOtherTaxableAllowanceMView.Rows(i)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
                DataPresent = False
            Next
        End If


        ' The DataSet holds the same table object as the Shared field, so edits made through the
        ' properties show up in DSOtherTaxableAllow.
        DSOtherTaxableAllow.Tables.Add(dtOtherTaxableAllowanceMView)

    End Sub

    ''' <summary>
    ''' Shared across all instances and rewritten by every constructor, so it reflects only the most
    ''' recent construction.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return ClsClientOtherTaxableAllowanceDetails2021.DataPresent
        End Get
    End Property
    ''' <summary>
    ''' PeriodTypeID is used as a zero-based row position and is not matched against any column. The
    ''' getter returns False past the end or on DBNull. The setter has no such check and needs a
    ''' position below Rows.Count. True is stored as CDbl(True), which is -1, and CBool reads it
    ''' back as True.
    ''' </summary>
    Default Public Property MonthlyIsAllowanceComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtOtherTaxableAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CBool(IIf(IsDBNull(dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("IsAllowanceComputed")) = True, 0, dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("IsAllowanceComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("IsAllowanceComputed") = CDbl(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same access rules as the flag above: out-of-range or DBNull reads give 0, and writes require
    ''' an existing row position.
    ''' </summary>
    Public Property MonthlyOtherTaxableReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtOtherTaxableAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")) = True, 0, dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = Value
        End Set
    End Property
    Public Property MonthlyAllowanceName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtOtherTaxableAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CStr(IIf(IsDBNull(dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("AllowanceName")) = True, "", dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("AllowanceName")))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("AllowanceName") = Value
        End Set
    End Property

    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtOtherTaxableAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")) = True, 0, dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = Value
        End Set
    End Property
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtOtherTaxableAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")) = True, 0, dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the ID that every padded row receives in the constructor, or an empty string past
    ''' the end. It is read-only, so those IDs cannot be replaced through this class.
    ''' </summary>
    Public ReadOnly Property AllowanceOtherTaxableUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtOtherTaxableAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CStr(dtOtherTaxableAllowanceMView.Rows(PeriodTypeID)("ID"))
            Else
                Return ""
            End If
        End Get
    End Property
End Class
