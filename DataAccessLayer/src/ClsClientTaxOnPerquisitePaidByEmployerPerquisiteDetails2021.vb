' Loads and edits the single annual row (PeriodTypeID 0) of tax paid by the employer on a
' perquisite, keyed by a summary ID. GetParentRefIDBySalaryID turns a parent reference into that
' summary ID, or into a fresh GUID when no summary exists. The constructor then loads the annual
' row, or builds a blank one in memory, and the Yearly properties read and write columns of that
' row. The table and the DataPresent flag are Shared, so each construction replaces them for every
' instance, and IsDataPresent should be read right after the construction it describes.
Imports System.Data.SqlClient

Public Class ClsClientTaxOnPerquisitePaidByEmployerPerquisiteDetails2021

    Public DSTaxOnPerquisitePaidByEmployerPerqui As DataSet
    Public Shared dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually As DataTable
    Public Shared dtPerquisiteTaxOnPerquisitePaidByEmployerMView As DataTable
    ''' <summary>
    ''' Doubling each single quote keeps a quote inside the value from closing the SQL string
    ''' literal. A GUID returned for a missing summary matches no stored row.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            ' Rows(0) throws when no summary matches, so the Catch below runs. Other failures
            ' pass to the caller.
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteTaxOnPerquisitePaidByEmployerSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As IndexOutOfRangeException
            Return System.Guid.NewGuid.ToString()
        End Try
    End Function

    ''' <summary>
    ''' Each constructor sets this: True when a stored annual row was found, False when a blank one
    ''' was built. Because it is Shared, it holds the outcome of the most recent construction across
    ''' all instances.
    ''' </summary>
    Public Shared DataPresent As Boolean = True    'run time value
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Runs the same annual-row query as the constructor and reports whether it returns anything.
    ''' Because of the inner join, a row whose PeriodTypeId has no PeriodType entry is not counted.
    ''' It changes no shared state.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim DTAnnually As New DataTable
        DTAnnually = ClsDLDataManager.ReturnDT("Select aco.* from PerquisiteTaxOnPerquisitePaidByEmployer aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where PerquisiteTaxOnPerquisitePaidByEmployerSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If DTAnnually.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Assigns the Shared annual table. Instances created earlier therefore read and write the new
    ''' table through their Yearly properties, while their own DataSet still holds the table they
    ''' added.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)

        DSTaxOnPerquisitePaidByEmployerPerqui = New DataSet
        dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually = ClsDLDataManager.ReturnDT("Select aco.* from PerquisiteTaxOnPerquisitePaidByEmployer aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where PerquisiteTaxOnPerquisitePaidByEmployerSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.TableName = "PerquisiteTaxOnPerquisitePaidByEmployer"
        DataPresent = True


        ' With no stored row, one in-memory row is built from the summary ID, a new GUID, a zero
        ' computed flag, and the user and date columns. Nothing is written to the database here.
        If dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows.Count = 0 Then
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Clear()
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows.Add()
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("PerquisiteTaxOnPerquisitePaidByEmployerSummaryId") = ParentRefId
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("PeriodTypeID") = 0
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("IsPerquisiteComputed") = 0
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("ID") = System.Guid.NewGuid.ToString
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("CreatedBy") = strUsr
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DataPresent = False
        End If

        DSTaxOnPerquisitePaidByEmployerPerqui.Tables.Add(dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually)

    End Sub

    ' YEARLY PROPERITIES

    Public Property YearlyTaxPaidByEmployer() As Double
        Get
            ' Reads row 0 only. DBNull becomes 0, and the Nothing in the Else branch converts to 0
            ' for a Double, so a missing value and a stored zero read the same. The other Yearly
            ' properties follow this pattern.
            If dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("TaxPaidByEmployer")), 0, dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("TaxPaidByEmployer"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            ' The setter does not check the row count, so it throws if the table has no rows.
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("TaxPaidByEmployer") = value
        End Set
    End Property

    Public Property YearlyExemptionUS10CC() As Double
        Get
            If dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("ExemptionUS10CC")), 0, dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("ExemptionUS10CC"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("ExemptionUS10CC") = value
        End Set
    End Property

    Public Property YearlyPerquisiteValue() As Double
        Get
            If dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("PerquisiteValue")), 0, dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("PerquisiteValue"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteTaxOnPerquisitePaidByEmployerAnnually.Rows(0).Item("PerquisiteValue") = value
        End Set
    End Property
End Class
