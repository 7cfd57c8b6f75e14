''' <summary>
''' Loads or creates monthly domestic-servant perquisite rows for one summary and exposes their
''' amounts by zero-based row position. When the summary ID and perquisite name are not blank, the
''' constructor loads stored rows into the Shared table, creates 12 rows only if none exist, and
''' adds that table to the instance's DataSet. Every property reads and writes the Shared table
''' rather than a per-instance reference, so all instances act on the rows from the latest
''' constructor that got past its checks, while each DataSet keeps the table added when it was
''' built. Before any such call the Shared field is Nothing and the properties throw.
''' </summary>
Public Class ClsClientDomesticServantInfoPerquisiteDetails2021

    Public Shared dtDomesticServantInfoPerquisiteMView As DataTable
    Public DSDomesticServantInfoPerquisite As New DataSet
    Dim mParentRefID As String
    Dim strUsr As String
    Dim PerquisiteName As String
    Dim v As Boolean

    ''' <summary>
    ''' Returns the first PerquisiteDomesticServant ID under a summary with this ParentRefId, with
    ''' single quotes doubled for the literal. Any exception, including no match, gives a fresh
    ''' GUID.
    ''' </summary>
    Public Shared Function GetParentParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            GetParentParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("SELECT ID FROM PerquisiteDomesticServant WHERE PerquisiteDomesticServantSummaryId IN(Select ID from PerquisiteDomesticServantSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "')").Rows(0)("ID").ToString
        Catch ex As Exception
            GetParentParentRefIDBySalaryID = Guid.NewGuid.ToString()
        End Try
    End Function

    ''' <summary>
    ''' A blank parentRefID or PerquisiteName exits before loading. This leaves the Shared table as
    ''' an earlier call left it and this instance's DataSet empty.
    ''' </summary>
    Public Sub New(parentRefID As String, gCurrentUserID As String, PerquisiteName As String, v As Boolean)
        If parentRefID.Trim = "" Then Exit Sub
        If PerquisiteName.Trim = "" Then Exit Sub
        mParentRefID = parentRefID
        strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v
        ' Rows come back in PeriodTypeID order, and only where the period exists in PeriodType. A
        ' partial set is kept as loaded and is not padded.
        dtDomesticServantInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteDomesticServantInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteDomesticServantSummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtDomesticServantInfoPerquisiteMView.TableName = "PerquisiteDomesticServantInfo"
        If dtDomesticServantInfoPerquisiteMView.Rows.Count = 0 Then
            dtDomesticServantInfoPerquisiteMView.Clear()
            For i As Integer = 1 To 12
                dtDomesticServantInfoPerquisiteMView.Rows.Add()
                dtDomesticServantInfoPerquisiteMView.Rows(i - 1)("PerquisiteName") = PerquisiteName.ToString
                dtDomesticServantInfoPerquisiteMView.Rows(i - 1)("PerquisiteDomesticServantSummaryId") = parentRefID
                ' Row i - 1 gets PeriodTypeID i, so property index 0 addresses PeriodTypeID 1.
                dtDomesticServantInfoPerquisiteMView.Rows(i - 1)("PeriodTypeID") = i
                dtDomesticServantInfoPerquisiteMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
                dtDomesticServantInfoPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtDomesticServantInfoPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtDomesticServantInfoPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtDomesticServantInfoPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        End If
        Me.DSDomesticServantInfoPerquisite.Tables.Add(dtDomesticServantInfoPerquisiteMView)
    End Sub

    ''' <summary>
    ''' As the Default property, this reads by row position on the Shared table. DBNull or an index
    ''' at or past Rows.Count reads 0, and the setter has no range check.
    ''' </summary>
    Default Public Property MonthlySalaryToServant(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtDomesticServantInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("SalaryToServent")), 0, dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("SalaryToServent"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("SalaryToServent") = value
        End Set
    End Property

    Public Property MonthlyAmountRecovered(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtDomesticServantInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered")), 0, dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered") = value
        End Set
    End Property

    Public Property MonthlyTaxablePerquisite(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtDomesticServantInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite")), 0, dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtDomesticServantInfoPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite") = value
        End Set
    End Property
End Class
