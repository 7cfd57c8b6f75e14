' Loads the detail rows for one leave salary record and pads them to a fixed block of 24 rows. It
' exposes each row through properties indexed by its zero-based position. The constructor does all
' of the database reading. After it returns, the indexed getters and setters work only on the
' in-memory table held by the instance, and nothing here writes changes back. The shared lookup
' finds the parent ID a caller can pass to the constructor, and hands back a new GUID when no
' match is found.
Imports System.Data.OleDb
Imports GenricClass
Public Class ClsClientBenefitLeaveSalaryEntitledDetail
    ''' <summary>
    ''' Per instance, so each construction fills only its own table, and the indexed properties
    ''' read the parent this instance loaded.
    ''' </summary>
    Public dtClientLeaveSalaryBenefitMView As DataTable
    Public DSClientLeaveSalaryBenefit As New DataSet

    ''' <summary>
    ''' Returns the ID of the first leave salary row joined to the summary whose ParentRefId
    ''' matches. Single quotes in the argument are doubled before it is placed inside the SQL
    ''' literal.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return (ClsDLDataManager.ReturnDT("Select b.ID from RetirementBenefitLeaveSalarySummary a INNER JOIN RetirementBenefitLeaveSalary b on a.ID=b.ParentRefId where a.ParentRefId='" + Replace(ParentRefId, "'", "''") + "'").Rows(0)("ID")).ToString
        Catch ex As Exception
            ' Any failure gives a fresh GUID, including an empty result where Rows(0) throws. The
            ' constructor then finds no rows for that ID and builds a new block.
            Return System.Guid.NewGuid().ToString
        End Try
    End Function

    ''' <summary>
    ''' After construction the table holds at least 24 rows. Stored rows keep their positions, and
    ''' only the missing positions up to index 23 are filled.
    ''' </summary>
    Public Sub New(ParentRefId As String, strUsr As String, Optional ByVal Revised As Boolean = False)

        dtClientLeaveSalaryBenefitMView = ClsDLDataManager.ReturnDT("Select * from RetirementBenefitLeaveSalaryEntitledDetail where RetirementBenefitLeaveSalaryId='" + Replace(ParentRefId, "'", "''") + "'")
        dtClientLeaveSalaryBenefitMView.TableName = "RetirementBenefitLeaveSalaryEntitledDetail"
        ' With no stored rows, 24 blank rows are added. Each gets the parent ID, a new GUID as its
        ' key, and the user and current date in both the created and updated audit fields.
        If dtClientLeaveSalaryBenefitMView.Rows.Count = 0 Then
            dtClientLeaveSalaryBenefitMView.Clear()
            For i = 1 To 24
                dtClientLeaveSalaryBenefitMView.Rows.Add()
                dtClientLeaveSalaryBenefitMView.Rows(i - 1)("RetirementBenefitLeaveSalaryId") = ParentRefId
                dtClientLeaveSalaryBenefitMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString()
                dtClientLeaveSalaryBenefitMView.Rows(i - 1)("CreatedBy") = strUsr
                dtClientLeaveSalaryBenefitMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)

                dtClientLeaveSalaryBenefitMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtClientLeaveSalaryBenefitMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)

            Next
        Else
            ' Pads from the current count up to index 23. With 10 stored rows, positions 10
            ' through 23 are added, giving 24 in all. With 24 or more rows the loop does not run.
            Dim iRow As Integer = dtClientLeaveSalaryBenefitMView.Rows.Count
            For i = iRow To 23
                dtClientLeaveSalaryBenefitMView.Rows.Add()
                dtClientLeaveSalaryBenefitMView.Rows(i)("RetirementBenefitLeaveSalaryId") = ParentRefId
                dtClientLeaveSalaryBenefitMView.Rows(i)("ID") = System.Guid.NewGuid.ToString()
                dtClientLeaveSalaryBenefitMView.Rows(i)("CreatedBy") = strUsr
                dtClientLeaveSalaryBenefitMView.Rows(i)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)

                dtClientLeaveSalaryBenefitMView.Rows(i)("UpdatedBy") = strUsr
                dtClientLeaveSalaryBenefitMView.Rows(i)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)

            Next

        End If


        ' The DataSet lets a caller take every row, loaded and newly added, as one set.
        DSClientLeaveSalaryBenefit.Tables.Add(dtClientLeaveSalaryBenefitMView)

    End Sub

    ''' <summary>
    ''' Reports only whether a row exists at that position and reads no column. After the padding it
    ''' is True for positions 0 through 23.
    ''' </summary>
    Default Public ReadOnly Property MonthlyIsPerquisiteComputed(PeriodTypeID As Integer) As Boolean
        Get
            If dtClientLeaveSalaryBenefitMView.Rows.Count > PeriodTypeID Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property

    Public Property YearsOfService(PeriodTypeID As Integer) As Double
        Get
            If dtClientLeaveSalaryBenefitMView.Rows.Count > PeriodTypeID Then
                ' IIf evaluates both branches and returns Object, which is converted to Double on
                ' return. A DBNull cell reads as 0.
                Return IIf(IsDBNull(dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("YearsOfService")), 0, dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("YearsOfService"))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            ' The setters do no bounds check. A position at or past the row count throws here,
            ' where the getter would return a default.
            dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("YearsOfService") = value
        End Set
    End Property
    Public Property LeaveEntitledPerYear(PeriodTypeID As Integer) As String
        Get
            If dtClientLeaveSalaryBenefitMView.Rows.Count > PeriodTypeID Then
                Return CStr(IIf(IsDBNull(dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("LeaveEntitledPerYear")), "", dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("LeaveEntitledPerYear")))
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("LeaveEntitledPerYear") = value
        End Set
    End Property

    Public Property EntitlementOfLeave(PeriodTypeID As Integer) As Double
        Get
            If dtClientLeaveSalaryBenefitMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("EntitlementOfLeave")), 0, dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("EntitlementOfLeave"))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("EntitlementOfLeave") = value
        End Set
    End Property
    Public Property TotalNoOfLeave(PeriodTypeID As Integer) As Double
        Get
            If dtClientLeaveSalaryBenefitMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("TotalNoOfLeave")), 0, dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("TotalNoOfLeave"))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("TotalNoOfLeave") = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the GUID key of the row at that position, either the stored key or the one made in
    ''' the constructor. Past the end it returns "".
    ''' </summary>
    Public ReadOnly Property LeaveSalaryEntitledDetailUniqID(PeriodTypeID As Integer) As String
        Get
            If dtClientLeaveSalaryBenefitMView.Rows.Count > PeriodTypeID Then
                Return dtClientLeaveSalaryBenefitMView.Rows(PeriodTypeID)("ID")
            Else
                Return ""
            End If
        End Get

    End Property


End Class
