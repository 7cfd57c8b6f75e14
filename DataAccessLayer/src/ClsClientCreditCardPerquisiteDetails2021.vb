' Loads the monthly credit card perquisite rows of one summary record, plus the facility provider
' lookup list, and pads the rows to 24. Each row is exposed through properties indexed by its
' zero-based position. The constructor stores both tables in Shared fields, so each new instance
' replaces them for every instance. It then keeps its own table reference in a private field,
' which the indexed properties read and write. The provider list returned by the read-only
' property is therefore the one most recently loaded by any instance, and row edits stay in
' memory.
Imports System.Data.OleDb
Imports GenricClass
Public Class ClsClientCreditCardPerquisiteDetails2021
    Public Shared dtCreditCardPerquisiteAnnually As DataTable
    ''' <summary>
    ''' This field is Shared, so each construction overwrites it for all instances. Instance
    ''' properties go through dtMView instead.
    ''' </summary>
    Public Shared dtCreditCardPerquisiteMView As DataTable
    ''' <summary>
    ''' This field is Shared and is replaced by every construction. It is read back through
    ''' FacilityProvidertypes.
    ''' </summary>
    Public Shared FacilityProvider As DataTable
    Public DSCreditCardPerquisite As New DataSet
    ''' <summary>
    ''' Holds this instance's own reference, taken at the end of the constructor. The instance keeps
    ''' working on its own rows even after a later construction replaces the shared table.
    ''' </summary>
    Private dtMView As DataTable

    ''' <summary>
    ''' Finds the summary ID for a ParentRefId, with single quotes doubled. If the query fails or
    ''' finds no row, a new GUID is returned instead.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return (ClsDLDataManager.ReturnDT("Select ID from PerquisiteCreditCardSummary where ParentRefId='" + Replace(ParentRefId, "'", "''") + "'").Rows(0)("ID")).ToString
        Catch ex As Exception
            Return System.Guid.NewGuid().ToString
        End Try
    End Function

    Public Sub New(ParentRefId As String, strUsr As String, Optional ByVal Revised As Boolean = False)
        ' Reloaded on every construction, even when the list has not changed.
        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM FacilityProvided")
        FacilityProvider.TableName = "FacilityProvider"
        dtCreditCardPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteCreditCard where PerquisiteCreditCardSummaryId='" + Replace(ParentRefId, "'", "''") + "'")
        dtCreditCardPerquisiteMView.TableName = "PerquisiteCreditCard"
        ' Missing rows are created as in the leave salary class. Here each new row also starts
        ' with IsPerquisiteComputed set to 0, so the default property reads False until it is set.
        If dtCreditCardPerquisiteMView.Rows.Count = 0 Then
            dtCreditCardPerquisiteMView.Clear()
            For i = 1 To 24
                dtCreditCardPerquisiteMView.Rows.Add()
                dtCreditCardPerquisiteMView.Rows(i - 1)("PerquisiteCreditCardSummaryId") = ParentRefId
                dtCreditCardPerquisiteMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString()
                dtCreditCardPerquisiteMView.Rows(i - 1)("IsPerquisiteComputed") = 0
                dtCreditCardPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtCreditCardPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)

                dtCreditCardPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtCreditCardPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)

            Next
        Else
            Dim iRow As Integer = dtCreditCardPerquisiteMView.Rows.Count
            ' Pads from the loaded count up to index 23. For example, 5 stored rows get 19 new
            ' ones at positions 5 through 23, while 24 or more rows get none.
            For i = iRow To 23
                dtCreditCardPerquisiteMView.Rows.Add()
                dtCreditCardPerquisiteMView.Rows(i)("PerquisiteCreditCardSummaryId") = ParentRefId
                dtCreditCardPerquisiteMView.Rows(i)("ID") = System.Guid.NewGuid.ToString()
                dtCreditCardPerquisiteMView.Rows(i)("IsPerquisiteComputed") = 0
                dtCreditCardPerquisiteMView.Rows(i)("CreatedBy") = strUsr
                dtCreditCardPerquisiteMView.Rows(i)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)

                dtCreditCardPerquisiteMView.Rows(i)("UpdatedBy") = strUsr
                dtCreditCardPerquisiteMView.Rows(i)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)

            Next

        End If

        DSCreditCardPerquisite.Tables.Add(dtCreditCardPerquisiteMView)
        ' This must run after the padding so that the private reference sees all 24 rows. Later
        ' constructions will not reach it.
        dtMView = dtCreditCardPerquisiteMView

    End Sub
    Public ReadOnly Property FacilityProvidertypes() As DataTable
        Get
            Return FacilityProvider
        End Get
    End Property

    ''' <summary>
    ''' The default property, so obj(i) reads the flag of row i. A DBNull cell gives 0, which is
    ''' False, and any nonzero stored value converts to True.
    ''' </summary>
    Default Public Property MonthlyIsPerquisiteComputed(PeriodTypeID As Integer) As Boolean
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("IsPerquisiteComputed")), 0, dtMView.Rows(PeriodTypeID)("IsPerquisiteComputed"))
            Else
                Return False
            End If

        End Get
        Set(value As Boolean)
            ' The Boolean is stored as a number: CDbl(True) is -1 and CDbl(False) is 0. The getter
            ' turns these back into True and False. There is no bounds check, so a position at or
            ' past Rows.Count throws.
            dtMView.Rows(PeriodTypeID)("IsPerquisiteComputed") = CDbl(value)
        End Set
    End Property

    Public Property MonthlyAmountSpentByEmployer(PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                ' A DBNull amount reads as 0, so unfilled padded rows add nothing when summed.
                Return IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("AmountSpentByEmployer")), 0, dtMView.Rows(PeriodTypeID)("AmountSpentByEmployer"))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMView.Rows(PeriodTypeID)("AmountSpentByEmployer") = value
        End Set
    End Property
    Public Property MonthlyPerquisiteName(PeriodTypeID As Integer) As String
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                ' A DBNull name reads as "", so callers never receive DBNull.
                Return CStr(IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("PerquisiteName")), "", dtMView.Rows(PeriodTypeID)("PerquisiteName")))
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            dtMView.Rows(PeriodTypeID)("PerquisiteName") = value
        End Set
    End Property
    Public Property MonthlyAmountSpentForOfficialUse(PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("AmountSpentForOfficialUse")), 0, dtMView.Rows(PeriodTypeID)("AmountSpentForOfficialUse"))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMView.Rows(PeriodTypeID)("AmountSpentForOfficialUse") = value
        End Set
    End Property
    Public Property MonthlyAmountRecoveredFromEmployee(PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")), 0, dtMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee"))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee") = value
        End Set
    End Property
    Public Property MonthlyPerquisiteValue(PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("PerquisiteValue")), 0, dtMView.Rows(PeriodTypeID)("PerquisiteValue"))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMView.Rows(PeriodTypeID)("PerquisiteValue") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the GUID key of the row at that position, either stored or made by the constructor.
    ''' Past the end it returns "".
    ''' </summary>
    Public ReadOnly Property PerquisiteCreditCardUniqID(PeriodTypeID As Integer) As String
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return dtMView.Rows(PeriodTypeID)("ID")
            Else
                Return ""
            End If
        End Get

    End Property

End Class
