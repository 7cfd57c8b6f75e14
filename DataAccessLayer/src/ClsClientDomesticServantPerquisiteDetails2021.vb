''' <summary>
''' Loads the domestic-servant perquisite rows for one summary into a DataTable, pads them to 24
''' rows with new IDs and audit values, and exposes each row's columns through properties indexed by
''' zero-based row position. The constructor stores the table in a Shared field and adds it to the
''' instance's DataSet, so it must run before any property is read. The properties read that Shared
''' field, so every instance sees the table of the most recently constructed one. Getters return 0,
''' False or an empty string for a missing row or a DBNull value, and setters write straight into
''' the row.
''' </summary>
Public Class ClsClientDomesticServantPerquisiteDetails2021
    Public Shared dtDomesticServantPerquisiteAnnually As DataTable
    Public Shared dtDomesticServantPerquisiteMView As DataTable
    Public DSDomesticSevantPerquisite As New DataSet
    ''' <summary>
    ''' Returns the ID of the first PerquisiteDomesticServantSummary row whose ParentRefId matches,
    ''' after doubling quotes and treating Nothing as empty. Any exception, including an empty
    ''' result, yields a new GUID, which differs on every call and is not stored anywhere.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteDomesticServantSummary where ParentRefId='" & If(ParentRefId, "").Replace("'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString 'ID
        End Try
    End Function
    ''' <summary>
    ''' ParentRefId is matched against PerquisiteDomesticServantSummaryId and copied into every
    ''' added row, and strUsr fills both CreatedBy and UpdatedBy of added rows.
    ''' </summary>
    Sub New(ParentRefId As String, strUsr As String, Optional Revised As Boolean = False)
        dtDomesticServantPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteDomesticServant where PerquisiteDomesticServantSummaryId='" & If(ParentRefId, "").Replace("'", "''") & "'")
        dtDomesticServantPerquisiteMView.TableName = "PerquisiteDomesticServant"
        ' When no rows are stored, 24 blank rows are created, each with a new GUID,
        ' IsPerquisiteComputed 0 and today's date passed through ConvertDateForSQL.
        If dtDomesticServantPerquisiteMView.Rows.Count = 0 Then
            dtDomesticServantPerquisiteMView.Clear()
            For i As Int32 = 1 To 24
                dtDomesticServantPerquisiteMView.Rows.Add()
                dtDomesticServantPerquisiteMView.Rows(i - 1)("PerquisiteDomesticServantSummaryId") = ParentRefId
                dtDomesticServantPerquisiteMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString     'ID
                dtDomesticServantPerquisiteMView.Rows(i - 1)("IsPerquisiteComputed") = 0
                dtDomesticServantPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtDomesticServantPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtDomesticServantPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtDomesticServantPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            Next
        Else
            ' Tops up a partial set to 24 rows. With 10 loaded rows, i runs from 10 to 23 and adds
            ' 14 rows at those indexes. With 24 or more rows the loop does not run and nothing is
            ' removed, so the count can exceed 24.
            For i As Int32 = dtDomesticServantPerquisiteMView.Rows.Count To 23
                dtDomesticServantPerquisiteMView.Rows.Add()
                dtDomesticServantPerquisiteMView.Rows(i)("PerquisiteDomesticServantSummaryId") = ParentRefId
                dtDomesticServantPerquisiteMView.Rows(i)("ID") = System.Guid.NewGuid.ToString     'ID
                dtDomesticServantPerquisiteMView.Rows(i)("IsPerquisiteComputed") = 0
                dtDomesticServantPerquisiteMView.Rows(i)("CreatedBy") = strUsr
                dtDomesticServantPerquisiteMView.Rows(i)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtDomesticServantPerquisiteMView.Rows(i)("UpdatedBy") = strUsr
                dtDomesticServantPerquisiteMView.Rows(i)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            Next
        End If
        ' The DataSet holds the same table object as the Shared field, so edits made through the
        ' properties show up in DSDomesticSevantPerquisite.
        DSDomesticSevantPerquisite.Tables.Add(dtDomesticServantPerquisiteMView)
    End Sub
    Default Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            ' Rows are addressed by position, not by a column value. An index at or past the row
            ' count returns False instead of throwing, but the setter has no such check and throws
            ' for it. A negative index passes this check and fails on the row lookup.
            If dtDomesticServantPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed")) = True, 0, dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' CDbl(True) is -1 in Visual Basic, so True is stored as -1 and False as 0. The getter
            ' reads any nonzero value back as True.
            dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed") = CDbl(Value)
        End Set
    End Property
    Public Property MonthlySalaryToServant(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtDomesticServantPerquisiteMView.Rows.Count > PeriodTypeID Then
                ' IIf evaluates both branches, which does no harm here because reading a DBNull
                ' cell does not throw. The Object result is converted to Double on return.
                Return (IIf(IsDBNull(dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("SalaryToServent")) = True, 0, dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("SalaryToServent")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("SalaryToServent") = Value
        End Set
    End Property
    Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtDomesticServantPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")) = True, "", dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")))
            Else
                Return ("")
            End If
        End Get
        Set(ByVal Value As String)
            dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName") = Value
        End Set
    End Property
    Public Property MonthlyAmountRecovered(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtDomesticServantPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered")) = True, 0, dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered") = Value
        End Set
    End Property
    Public Property MonthlyTaxablePerquisite(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtDomesticServantPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite")) = True, 0, dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite") = Value
        End Set
    End Property
    Public ReadOnly Property PerquisiteDomesticServantUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtDomesticServantPerquisiteMView.Rows.Count > PeriodTypeID Then
                ' Returns the row's ID. For padded rows this is the GUID generated in the
                ' constructor.
                Return dtDomesticServantPerquisiteMView.Rows(PeriodTypeID)("ID")
            Else
                Return ("")
            End If
        End Get
    End Property
End Class
