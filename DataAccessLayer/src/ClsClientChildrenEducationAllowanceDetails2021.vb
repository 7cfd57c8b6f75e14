' Loads one children-education allowance summary's rows into a shared DataTable, creating 24
' placeholder rows when none are saved. It exposes each row's fields through position-indexed
' properties. The constructor has to run before any property: it loads the lookup list, fills the
' shared table and adds it to this instance's DataSet for the caller to save. Because the tables
' are Shared, a later construction replaces the data every instance reads and writes. Getters
' return 0, False or an empty string when the position is out of range or the cell is null, while
' setters do not check the range.
Imports System.Data.SqlClient
Public Class ClsClientChildrenEducationAllowanceDetails2021
    Public Shared dtChildrenEducationAllowanceAnnually As DataTable
    Public Shared dtChildrenEducationAllowanceMView As DataTable
    Public Shared NoOfChildernType As DataTable
    Public DSChildrenEducationAllowance As New DataSet

    ''' <summary>
    ''' Returns the summary ID for ParentRefId. An empty result makes Rows(0) throw, and the catch
    ''' then returns a new GUID that differs on every call.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Dim sql As String
        sql = "Select ID from AllowanceChildrenEducationSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'"
        Try
            Return ClsDLDataManager.ReturnDT(sql).Rows(0)("ID").ToString
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString
        End Try

    End Function

    ''' <summary>
    ''' ParentRefId is matched against AllowanceChildrenEducationSummaryId, so it is the summary ID
    ''' rather than the parent's reference.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        ' Lookup of child-count types with AllowanceTypeCode 1 plus ID 0, ordered by ID; its IDs
        ' are the values MonthlyNumberOfChildren stores.
        NoOfChildernType = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM ChildernAllowanceType WHERE AllowanceTypeCode=1 OR ID=0 ORDER BY ID")
        NoOfChildernType.TableName = "ChildernAllowanceType"

        '=============================================== Monthly Detail View ================================================
        dtChildrenEducationAllowanceMView = ClsDLDataManager.ReturnDT("Select * from AllowanceChildrenEducation where AllowanceChildrenEducationSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        ' The query has no ordering, so the positions used by the indexers follow the order in
        ' which the rows come back.
        dtChildrenEducationAllowanceMView.TableName = "AllowanceChildrenEducation"
        ' With nothing saved, 24 placeholder rows are created, each with a new GUID,
        ' IsAllowanceComputed False and audit fields. No period column is set, so each row is
        ' identified only by its position, 0 to 23.
        If dtChildrenEducationAllowanceMView.Rows.Count = 0 Then
            dtChildrenEducationAllowanceMView.Clear()
            For i As Integer = 1 To 24
                dtChildrenEducationAllowanceMView.Rows.Add()
                dtChildrenEducationAllowanceMView.Rows(i - 1)("AllowanceChildrenEducationSummaryId") = ParentRefId
                dtChildrenEducationAllowanceMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString
                dtChildrenEducationAllowanceMView.Rows(i - 1)("IsAllowanceComputed") = False
                dtChildrenEducationAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtChildrenEducationAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString())
                dtChildrenEducationAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtChildrenEducationAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString())
            Next
        End If

        ' Only the monthly table joins this instance's DataSet; the lookup table stays outside it.
        DSChildrenEducationAllowance.Tables.Add(dtChildrenEducationAllowanceMView)
    End Sub

    Public ReadOnly Property NoOfChildernTypes() As DataTable
        Get
            Return NoOfChildernType
        End Get
    End Property

    '==================================================MonthlyIsAllowanceComputed=========================================================================
    Default Public Property MonthlyIsAllowanceComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            ' The position counts rows from 0. For a null cell IIf yields 0, which converts to
            ' False on return.
            If dtChildrenEducationAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("IsAllowanceComputed")), 0, dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("IsAllowanceComputed"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Boolean)
            ' CDbl turns True into -1 and False into 0 before the value is stored in the cell.
            dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("IsAllowanceComputed") = CDbl(value)
        End Set
    End Property

    '==================================================MonthlyAllowanceReceived=========================================================================
    Public Property MonthlyAllowanceReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenEducationAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            ' There is no range check, so with 24 placeholder rows, position 24 throws.
            dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property

    '==================================================MonthlyNumberOfChildren=========================================================================
    Public Property MonthlyNumberOfChildren(ByVal PeriodTypeID As Integer) As Double
        Get
            ' Returns the stored NumberOfChildrenTypeId, an ID from NoOfChildernTypes, as a
            ' Double, or 0 when the cell is null or the position is out of range.
            If dtChildrenEducationAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("NumberOfChildrenTypeId")), 0, dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("NumberOfChildrenTypeId"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("NumberOfChildrenTypeId") = value
        End Set
    End Property

    '==================================================MonthlyExemptedAllowance=========================================================================
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenEducationAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    '==================================================MonthlyTaxableAllowance=========================================================================
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenEducationAllowanceMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance"))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property

    '==================================================== Id For Other Benefits ============================================================================
    Public ReadOnly Property AllowanceOtherUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            ' Returns the row's ID key at that position, or an empty string when the position is
            ' beyond the last row.
            If dtChildrenEducationAllowanceMView.Rows.Count > PeriodTypeID Then
                Return dtChildrenEducationAllowanceMView.Rows(PeriodTypeID)("ID")
            Else
                Return ""
            End If
        End Get
    End Property

End Class
