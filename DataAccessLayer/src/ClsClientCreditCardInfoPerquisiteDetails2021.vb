''' <summary>
''' Holds one credit-card summary's monthly rows. The Shared table holds the rows loaded by the
''' latest constructor that gets past its checks; each instance reads and writes its own rows.
''' </summary>
Public Class ClsClientCreditCardInfoPerquisiteDetails2021

    ''' <summary>
    ''' Set only when the constructor gets past both blank checks, and replaced on each such call.
    ''' The properties read mCreditCardInfoView instead.
    ''' </summary>
    Public Shared dtCreditCardInfoPerquisiteMView As DataTable
    Public DSCreditCardInfoPerquisite As New DataSet
    ''' <summary>
    ''' Starts as an empty table. If the constructor exits early, the getters return 0 for any
    ''' non-negative index and every setter throws.
    ''' </summary>
    Dim mCreditCardInfoView As New DataTable
    Dim mParentRefID As String
    Dim strUsr As String
    Dim PerquisiteName As String
    Dim v As Boolean

    ''' <summary>
    ''' Returns the ID of the first PerquisiteCreditCard row under any PerquisiteCreditCardSummary
    ''' whose ParentRefId matches, with single quotes doubled for the SQL literal. Any exception,
    ''' including no matching row, yields a new GUID.
    ''' </summary>
    Public Shared Function GetParentParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            GetParentParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("SELECT ID FROM PerquisiteCreditCard WHERE PerquisiteCreditCardSummaryId IN(Select ID from PerquisiteCreditCardSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "')").Rows(0)("ID").ToString
        Catch ex As Exception
            GetParentParentRefIDBySalaryID = Guid.NewGuid.ToString()
        End Try
    End Function

    ''' <summary>
    ''' parentRefID is used as the PerquisiteCreditCardSummaryId. A blank parentRefID or
    ''' PerquisiteName leaves the instance with no rows and an empty DataSet, and Nothing for either
    ''' throws on Trim.
    ''' </summary>
    Public Sub New(parentRefID As String, gCurrentUserID As String, PerquisiteName As String, v As Boolean)
        If parentRefID.Trim = "" Then Exit Sub
        If PerquisiteName.Trim = "" Then Exit Sub
        mParentRefID = parentRefID
        strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v
        ' The inner join keeps only rows whose PeriodTypeId exists in PeriodType. Rows come back
        ' in PeriodTypeID order, so row position follows the period.
        dtCreditCardInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteCreditCardInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteCreditCardSummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtCreditCardInfoPerquisiteMView.TableName = "PerquisiteCreditCardInfo"
        ' Only an empty result gets 12 new rows. A partial set is kept as loaded, so with 5 rows,
        ' index 7 reads 0 and setting it throws.
        If dtCreditCardInfoPerquisiteMView.Rows.Count = 0 Then
            dtCreditCardInfoPerquisiteMView.Clear()
            For i As Integer = 1 To 12
                dtCreditCardInfoPerquisiteMView.Rows.Add()
                dtCreditCardInfoPerquisiteMView.Rows(i - 1)("PerquisiteName") = PerquisiteName.ToString
                dtCreditCardInfoPerquisiteMView.Rows(i - 1)("PerquisiteCreditCardSummaryId") = parentRefID
                ' Row i - 1 gets PeriodTypeID i, so property index 0 is PeriodTypeID 1 and index
                ' 11 is PeriodTypeID 12.
                dtCreditCardInfoPerquisiteMView.Rows(i - 1)("PeriodTypeID") = i
                dtCreditCardInfoPerquisiteMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
                dtCreditCardInfoPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtCreditCardInfoPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtCreditCardInfoPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtCreditCardInfoPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        End If
        Me.DSCreditCardInfoPerquisite.Tables.Add(dtCreditCardInfoPerquisiteMView)
        ' Captures this instance's table so later constructors replacing the Shared field do not
        ' change what these properties use.
        mCreditCardInfoView = dtCreditCardInfoPerquisiteMView
    End Sub

    ''' <summary>
    ''' As the Default property, this is indexed by zero-based row position rather than by
    ''' PeriodTypeID value. DBNull or an index at or past Rows.Count reads 0, while the setter has
    ''' no range check.
    ''' </summary>
    Default Public Property MonthlyAmountSpentByEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If mCreditCardInfoView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(mCreditCardInfoView.Rows(PeriodTypeID)("AmountSpentByEmployer")), 0, mCreditCardInfoView.Rows(PeriodTypeID)("AmountSpentByEmployer"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            mCreditCardInfoView.Rows(PeriodTypeID)("AmountSpentByEmployer") = value
        End Set
    End Property
    Public Property MonthlyAmountSpentForOfficialUse(ByVal PeriodTypeID As Integer) As Double
        Get
            If mCreditCardInfoView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(mCreditCardInfoView.Rows(PeriodTypeID)("AmountSpentForOfficialUse")), 0, mCreditCardInfoView.Rows(PeriodTypeID)("AmountSpentForOfficialUse"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            mCreditCardInfoView.Rows(PeriodTypeID)("AmountSpentForOfficialUse") = value
        End Set
    End Property

    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If mCreditCardInfoView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(mCreditCardInfoView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")), 0, mCreditCardInfoView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            mCreditCardInfoView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee") = value
        End Set
    End Property

    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If mCreditCardInfoView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(mCreditCardInfoView.Rows(PeriodTypeID)("PerquisiteValue")), 0, mCreditCardInfoView.Rows(PeriodTypeID)("PerquisiteValue"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            mCreditCardInfoView.Rows(PeriodTypeID)("PerquisiteValue") = value
        End Set
    End Property
End Class
