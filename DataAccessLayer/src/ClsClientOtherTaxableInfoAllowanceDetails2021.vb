' Loads the monthly rows (PeriodTypeID above 0) of other taxable allowance info for one summary
' record into a Shared DataTable, and seeds twelve rows with new IDs when none are stored. The
' indexed properties read and write that Shared table by row position, so a successful
' construction must come first. A later construction replaces the table for every instance.
' GetParentRefIDBySalaryID supplies the summary ID, and DataPresent reports whether seeding took
' place.
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager

Public Class ClsClientOtherTaxableInfoAllowanceDetails2021
    Public Shared dtOtherTaxableAllowanceMView As DataTable
    Public DSOtherTaxableAllow As New DataSet
    Private mParentRefID As String
    Private strUsr As String
    Private mAllowanceName As String
    Private v As Boolean

    ''' <summary>
    ''' Only IndexOutOfRangeException, which Rows(0) raises on an empty result, is turned into a new
    ''' GUID. Any other failure from the query propagates to the caller.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Dim dt As DataTable
            dt = ClsDLDataManager.ReturnDT("Select ID from AllowanceOtherTaxableSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            Return dt.Rows(0).Item("ID").ToString
        Catch ex As IndexOutOfRangeException
            Return System.Guid.NewGuid().ToString()
        End Try
    End Function

    Public Sub New(ByVal parentRefID As String, ByVal gCurrentUserID As String, ByVal allowanceName As String, ByVal v As Boolean)
        ' A blank parent ID or allowance name leaves the constructor early. The Shared table is
        ' then not reloaded, so the properties act on whatever an earlier instance loaded, if
        ' anything, and DSOtherTaxableAllow stays empty.
        If parentRefID.Trim = "" Then
            Exit Sub
        End If

        If allowanceName.Trim = "" Then
            Exit Sub
        End If

        mParentRefID = parentRefID
        strUsr = gCurrentUserID
        mAllowanceName = allowanceName
        Me.v = v
        ' Rows are selected by summary ID alone. The inner join drops rows without a matching
        ' PeriodType and the filter excludes period 0. allowanceName only labels the rows seeded
        ' below.
        dtOtherTaxableAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceOtherTaxableInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceOtherTaxableSummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtOtherTaxableAllowanceMView.TableName = "AllowanceOtherTaxableInfo"
        DataPresent = True

        ' Seeding happens only when nothing is stored, and it yields exactly 12 rows whose
        ' PeriodTypeID is the position plus 1. A partial load is kept as it is.
        If dtOtherTaxableAllowanceMView.Rows.Count = 0 Then
            dtOtherTaxableAllowanceMView.Clear()

            For i As Integer = 1 To 12 Step 1
                dtOtherTaxableAllowanceMView.Rows.Add()
                dtOtherTaxableAllowanceMView.Rows(i - 1)("AllowanceName") = allowanceName.ToString
                dtOtherTaxableAllowanceMView.Rows(i - 1)("AllowanceOtherTaxableSummaryId") = parentRefID
                dtOtherTaxableAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtOtherTaxableAllowanceMView.Rows(i - 1)("ID") = System.Guid.NewGuid().ToString()
                dtOtherTaxableAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtOtherTaxableAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
                dtOtherTaxableAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtOtherTaxableAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString())
                DataPresent = False
            Next
        End If

        DSOtherTaxableAllow.Tables.Add(dtOtherTaxableAllowanceMView)

    End Sub

    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return ClsClientOtherTaxableInfoAllowanceDetails2021.DataPresent
        End Get
    End Property


    ''' <summary>
    ''' The index is a zero-based row position. After seeding, index 0 reads the row with
    ''' PeriodTypeID 1 and index 11 reads the row with PeriodTypeID 12. Reads past the end or of
    ''' DBNull give 0, while writes need an existing position.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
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

End Class
