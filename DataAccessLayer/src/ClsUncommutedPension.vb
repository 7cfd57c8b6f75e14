''' <summary>
''' Loads the uncommuted pension entries for one summary ID as two tables: a single annual row with
''' PeriodTypeID 0, and a monthly view of the rows with PeriodTypeID above 0, ordered by that ID.
''' When either query finds nothing, the constructor builds unsaved default rows, either one annual
''' row or twelve monthly rows numbered 1 to 12, each with its own GUID and audit stamps. Both
''' tables go into one DataSet, and the indexed properties read and write the monthly rows by
''' zero-based position. The table fields and the DataPresent flag are Shared, so each construction
''' replaces what every instance sees through them; only the private monthly reference stays with
''' its own instance.
''' </summary>
Public Class ClsUncommutedPension

    Public Shared dtUncommutedPensionAnnually As DataTable
    Public Shared dtUncommutedPensionMView As DataTable
    Public DSAccomodationHotelPerqu As DataSet
    ''' <summary>
    ''' The constructor sets this back to True before checking the monthly rows. After construction
    ''' it therefore reports only whether monthly rows were found, whatever happened with the annual
    ''' row, and it reflects whichever instance was built last.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    ''' <summary>
    ''' Captures this instance's monthly table at construction, so the indexers keep working on it
    ''' after another instance replaces the Shared dtUncommutedPensionMView.
    ''' </summary>
    Private mUncommutedPensionMView As DataTable

    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Any exception becomes a new GUID, whether it comes from a missing summary row or
            ' from something else.
            Dim ID As String = ClsDLDataManager.ReturnDT("Select ID from RetirementBenefitUncommutedPensionSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
            Return ID
        Catch ex As Exception
            Dim ID As String = System.Guid.NewGuid().ToString()
            Return ID
        End Try
    End Function
    Public Shared Function IsYearly(ParentRefId As String) As Boolean
        Dim dtTmp As New DataTable
        ' True only when an annual row with PeriodTypeID 0 exists for the summary; the inner join
        ' drops rows whose PeriodTypeId has no PeriodType entry.
        dtTmp = ClsDLDataManager.ReturnDT("Select aco.* from RetirementBenefitUncommutedPension aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where RetirementBenefitUncommutedPensionSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dtTmp.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)

        DSAccomodationHotelPerqu = New DataSet
        dtUncommutedPensionAnnually = ClsDLDataManager.ReturnDT("Select aco.* from RetirementBenefitUncommutedPension aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where RetirementBenefitUncommutedPensionSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")

        dtUncommutedPensionAnnually.TableName = "RetirementBenefitUncommutedPensionAnnually"
        DataPresent = True
        If dtUncommutedPensionAnnually.Rows.Count = 0 Then
            dtUncommutedPensionAnnually.Clear()
            dtUncommutedPensionAnnually.Rows.Add()
            dtUncommutedPensionAnnually.Rows(0)("RetirementBenefitUncommutedPensionSummaryId") = ParentRefId
            dtUncommutedPensionAnnually.Rows(0)("PeriodTypeID") = 0
            dtUncommutedPensionAnnually.Rows(0)("ID") = Guid.NewGuid.ToString()
            dtUncommutedPensionAnnually.Rows(0)("CreatedBy") = strUsr
            dtUncommutedPensionAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            dtUncommutedPensionAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            dtUncommutedPensionAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())

            dtUncommutedPensionAnnually.Rows(0)("UpdatedBy") = strUsr
            dtUncommutedPensionAnnually.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DataPresent = False
        Else

        End If

        dtUncommutedPensionMView = ClsDLDataManager.ReturnDT("Select aca.* from RetirementBenefitUncommutedPension aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where RetirementBenefitUncommutedPensionSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")

        dtUncommutedPensionMView.TableName = "RetirementBenefitUncommutedPension"
        DataPresent = True
        If dtUncommutedPensionMView.Rows.Count = 0 Then
            dtUncommutedPensionMView.Clear()

            ' The twelve default rows, PeriodTypeID 1 to 12, land at row positions 0 to 11, so
            ' position i-1 holds period i.
            For i = 1 To 12

                dtUncommutedPensionMView.Rows.Add()
                dtUncommutedPensionMView.Rows(i - 1)("RetirementBenefitUncommutedPensionSummaryId") = ParentRefId
                dtUncommutedPensionMView.Rows(i - 1)("PeriodTypeID") = i
                dtUncommutedPensionMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString()
                dtUncommutedPensionMView.Rows(i - 1)("CreatedBy") = strUsr
                dtUncommutedPensionMView.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
                dtUncommutedPensionMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtUncommutedPensionMView.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
                DataPresent = False
            Next
        Else

        End If
        DSAccomodationHotelPerqu.Tables.Add(dtUncommutedPensionAnnually)
        DSAccomodationHotelPerqu.Tables.Add(dtUncommutedPensionMView)
        mUncommutedPensionMView = dtUncommutedPensionMView
    End Sub

    Default Public Property PensionAmount(PeriodTypeID As Integer) As Double
        Get
            ' PeriodTypeID here is a row position, not a column value: with the twelve default
            ' rows, PensionAmount(0) reads the row whose PeriodTypeID is 1. Positions at or past
            ' the row count return 0, while the setter has no such guard and throws for them.
            If mUncommutedPensionMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(mUncommutedPensionMView.Rows(PeriodTypeID)("PensionAmount")), 0, mUncommutedPensionMView.Rows(PeriodTypeID)("PensionAmount"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            mUncommutedPensionMView.Rows(PeriodTypeID)("PensionAmount") = value
        End Set
    End Property
    Public Property TaxableRetirementBenefit(PeriodTypeID As Integer) As Double
        Get
            If mUncommutedPensionMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(mUncommutedPensionMView.Rows(PeriodTypeID)("TaxableRetirementBenefit")), 0, mUncommutedPensionMView.Rows(PeriodTypeID)("TaxableRetirementBenefit"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            mUncommutedPensionMView.Rows(PeriodTypeID)("TaxableRetirementBenefit") = value
        End Set
    End Property 
End Class
