''' <summary>
''' Holds the entertainment-allowance figures of one summary. The allowance is computed once a year,
''' so only the annual row (PeriodTypeID 0) is kept. The DataTable is Shared like its siblings'.
''' </summary>
Public Class ClsClientAllowanceEntertainmentDetails2021
    ''' <summary>
    ''' Shared, so every instance reads and writes the table loaded by the most recent constructor
    ''' call, and an older instance's properties act on the newer summary's row.
    ''' </summary>
    Public Shared dtAllowanceEntertainmentAnnually As DataTable
    ''' <summary>
    ''' Belongs to one instance and receives the annual table at the end of the constructor.
    ''' </summary>
    Public DSAllowanceEntertainment As New DataSet
    ''' <summary>
    ''' Shared with every instance and set only by the constructor, so it describes the latest
    ''' construction: False means the annual row was built in memory, not loaded.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        ' Because the fallback GUID is new each time, repeated calls for an unsaved summary return
        ' different IDs.
        Try
            ' No summary row (or a failed query) gives a new GUID.
            Return ClsDLDataManager.ReturnDT("SELECT ID FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid.ToString
        End Try
    End Function

    Public Shared Function IsAutoCalculation(ByVal ParentRefId As String) As Boolean
        ' A missing row, a DBNull in either column or a failed query throws, and the catch also
        ' returns True.
        Try
            ' True unless the summary is stored as computed and not auto.
            If Not CBool(ClsDLDataManager.ReturnDT("SELECT IsAllowanceComputed FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("IsAllowanceComputed")) Then
                Return True
            Else
                ' Reached only when IsAllowanceComputed is True, and it needs a second query for
                ' IsAuto.
                Return CBool(ClsDLDataManager.ReturnDT("SELECT IsAuto FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("IsAuto"))
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Loads the annual row of the summary; with none stored, one is built in memory so the
    ''' properties always have row 0. PeriodTypeID, Yearly and Revised are not read here.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal PeriodTypeID As Integer, ByVal Yearly As Boolean, ByVal strUser As String, Optional Revised As Boolean = False)
        ' Reset first so that a False left by an earlier construction does not carry over.
        DataPresent = True
        ' Single quotes are doubled to keep ParentRefId inside the SQL literal. The inner join
        ' drops any row whose PeriodTypeID has no PeriodType entry.
        dtAllowanceEntertainmentAnnually = ClsDLDataManager.ReturnDT("SELECT ae.* FROM AllowanceEntertainment ae INNER JOIN PeriodType pt on ae.PeriodTypeId=pt.ID WHERE AllowanceEntertainmentSummaryId='" & Replace(ParentRefId, "'", "''") & "' AND PeriodTypeID=0 ORDER BY PeriodTypeID")
        ' The name is set before the table joins the DataSet, which then finds it as
        ' "AllowanceEntertainment".
        dtAllowanceEntertainmentAnnually.TableName = "AllowanceEntertainment"
        If dtAllowanceEntertainmentAnnually.Rows.Count = 0 Then
            dtAllowanceEntertainmentAnnually.Clear()
            dtAllowanceEntertainmentAnnually.Rows.Add()
            dtAllowanceEntertainmentAnnually.Rows(0)("AllowanceEntertainmentSummaryId") = ParentRefId
            dtAllowanceEntertainmentAnnually.Rows(0)("PeriodTypeID") = 0
            dtAllowanceEntertainmentAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtAllowanceEntertainmentAnnually.Rows(0)("CreatedBy") = strUser
            ' ToShortDateString keeps only the date, so the time of day is not stored.
            dtAllowanceEntertainmentAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtAllowanceEntertainmentAnnually.Rows(0)("UpdatedBy") = strUser
            dtAllowanceEntertainmentAnnually.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            ' The table now holds one unsaved row, so every setter has a row 0 to write.
            DataPresent = False
        End If
        DSAllowanceEntertainment.Tables.Add(dtAllowanceEntertainmentAnnually)
    End Sub

    ''' <summary>
    ''' Every public property goes through here. The getter turns DBNull into 0, so a stored row
    ''' with TaxableAllowance NULL reads as 0.0. The setter writes row 0 without a check.
    ''' </summary>
    Private Property AnnualValue(ByVal Column As String) As Double
        Get
            If dtAllowanceEntertainmentAnnually.Rows.Count > 0 Then
                ' IIf evaluates both branches before choosing one, and CDbl converts the Object
                ' result to Double.
                Return CDbl(IIf(IsDBNull(dtAllowanceEntertainmentAnnually.Rows(0)(Column)), 0, dtAllowanceEntertainmentAnnually.Rows(0)(Column)))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAllowanceEntertainmentAnnually.Rows(0)(Column) = value
        End Set
    End Property

    Public Property AllowanceReceived() As Double
        Get
            Return AnnualValue("AllowanceReceived")
        End Get
        Set(ByVal value As Double)
            AnnualValue("AllowanceReceived") = value
        End Set
    End Property

    Public Property BasicSalary() As Double
        Get
            Return AnnualValue("BasicSalary")
        End Get
        Set(ByVal value As Double)
            AnnualValue("BasicSalary") = value
        End Set
    End Property

    Public Property ExemptedAllowance() As Double
        Get
            Return AnnualValue("ExemptedAllowance")
        End Get
        Set(ByVal value As Double)
            AnnualValue("ExemptedAllowance") = value
        End Set
    End Property

    Public Property TaxableAllowance() As Double
        Get
            Return AnnualValue("TaxableAllowance")
        End Get
        Set(ByVal value As Double)
            AnnualValue("TaxableAllowance") = value
        End Set
    End Property
End Class
