''' <summary>
''' Loads the ESOP perquisite rows for one summary, pads them to 24 rows with new IDs and audit
''' values, and exposes share count, prices, fair market value and perquisite value per zero-based
''' row position. The constructor fills the Shared table, pads it, keeps a reference to it for this
''' instance, and adds it to the instance's DataSet. The constructor must therefore finish before
''' any property is used. Missing rows and DBNull cells read as 0, False or an empty string, while
''' setters write into the row without a bounds check.
''' </summary>
Public Class ClsClientEsopPerquisiteDetails2021
    Public Shared dtEsopPerquisiteAnnually As DataTable
    Public Shared dtEsopPerquisiteMView As DataTable
    Public DSEsopPerquisite As New DataSet
    Private dtMView As DataTable
    ''' <summary>
    ''' Looks up the summary ID for ParentRefId. When no row matches, a new GUID is returned; other
    ''' failures propagate. That GUID differs on every call and is not saved here.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        ' Quotes in ParentRefId are doubled and Nothing is treated as empty before the value is
        ' placed in the query text.
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteEsopSummary where ParentRefId='" & If(ParentRefId, "").Replace("'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As IndexOutOfRangeException
            Return System.Guid.NewGuid.ToString 'ID
        End Try
    End Function
    Sub New(ParentRefId As String, strUsr As String, Optional Revised As Boolean = False)
        ' This Shared field holds the most recently loaded table; each instance keeps its own table
        ' in dtMView, which its properties use.
        dtEsopPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteEsop where PerquisiteEsopSummaryId='" & If(ParentRefId, "").Replace("'", "''") & "'")
        dtEsopPerquisiteMView.TableName = "PerquisiteEsop"
        ' When no rows are stored, 24 rows are created. Each is tied to ParentRefId and gets a new
        ' GUID, IsPerquisiteComputed 0, strUsr as creator and updater, and today's date passed
        ' through ConvertDateForSQL.
        If dtEsopPerquisiteMView.Rows.Count = 0 Then
            dtEsopPerquisiteMView.Clear()
            For i As Int32 = 1 To 24
                dtEsopPerquisiteMView.Rows.Add()
                dtEsopPerquisiteMView.Rows(i - 1)("PerquisiteEsopSummaryId") = ParentRefId
                dtEsopPerquisiteMView.Rows(i - 1)("IsPerquisiteComputed") = 0
                dtEsopPerquisiteMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString     'ID
                dtEsopPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtEsopPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtEsopPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtEsopPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            Next
        Else
            ' Pads a partial result up to index 23. With 20 loaded rows, rows 20 to 23 are added.
            ' A result of 24 or more rows is left unchanged.
            For i As Int32 = dtEsopPerquisiteMView.Rows.Count To 23
                dtEsopPerquisiteMView.Rows.Add()
                dtEsopPerquisiteMView.Rows(i)("PerquisiteEsopSummaryId") = ParentRefId
                dtEsopPerquisiteMView.Rows(i)("ID") = System.Guid.NewGuid.ToString     'ID
                dtEsopPerquisiteMView.Rows(i)("IsPerquisiteComputed") = 0
                dtEsopPerquisiteMView.Rows(i)("CreatedBy") = strUsr
                dtEsopPerquisiteMView.Rows(i)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtEsopPerquisiteMView.Rows(i)("UpdatedBy") = strUsr
                dtEsopPerquisiteMView.Rows(i)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            Next
        End If
        dtMView = dtEsopPerquisiteMView
        ' dtMView and the DataSet share one table object, so values set through the properties are
        ' the values the DataSet carries.
        DSEsopPerquisite.Tables.Add(dtEsopPerquisiteMView)
    End Sub
    ''' <summary>
    ''' This is the default property, so obj(i) reads or writes this flag for row i. Indexes at or
    ''' past the row count read as False, but the setter does not check them and throws.
    ''' </summary>
    Default Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("IsPerquisiteComputed")) = True, 0, dtMView.Rows(PeriodTypeID)("IsPerquisiteComputed")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' CDbl(True) is -1, so the column holds -1 or 0. The getter turns any nonzero value
            ' into True.
            dtMView.Rows(PeriodTypeID)("IsPerquisiteComputed") = CDbl(Value)
        End Set
    End Property
    Public Property MonthlyNumberOfShareIssuedByEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                ' IIf evaluates both branches, which does no harm because reading a DBNull cell
                ' does not throw. The Object result is converted to Double on return.
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("NumberOfShareIssuedByEmployer")) = True, 0, dtMView.Rows(PeriodTypeID)("NumberOfShareIssuedByEmployer")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtMView.Rows(PeriodTypeID)("NumberOfShareIssuedByEmployer") = Value
        End Set
    End Property
    Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("PerquisiteName")) = True, "", dtMView.Rows(PeriodTypeID)("PerquisiteName")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value As String)
            dtMView.Rows(PeriodTypeID)("PerquisiteName") = Value
        End Set
    End Property
    Public Property MonthlyPricePerShareGivenToEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("PricePerShareGivenToEmployee")) = True, 0, dtMView.Rows(PeriodTypeID)("PricePerShareGivenToEmployee")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtMView.Rows(PeriodTypeID)("PricePerShareGivenToEmployee") = Value
        End Set
    End Property
    Public Property MonthlyFairMarketValuePerShare(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("FairMarketValuePerShare")) = True, 0, dtMView.Rows(PeriodTypeID)("FairMarketValuePerShare")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtMView.Rows(PeriodTypeID)("FairMarketValuePerShare") = Value
        End Set
    End Property
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID)("PerquisiteValue")) = True, 0, dtMView.Rows(PeriodTypeID)("PerquisiteValue")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtMView.Rows(PeriodTypeID)("PerquisiteValue") = Value
        End Set
    End Property
    Public ReadOnly Property PerquisiteEsopUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                ' Returns the row's ID. For padded rows this is the GUID created in the
                ' constructor.
                Return dtMView.Rows(PeriodTypeID)("ID")
            Else
                Return ("")
            End If
        End Get
    End Property
End Class
