''' <summary>
''' One employee's retrenchment compensation record, held as a single row in its own table and
''' keyed by ParentRefId.
''' </summary>
Public Class ClsRetrenchmentCompensation

    ''' <summary>
    ''' Held per instance, so constructing another instance leaves this instance's table in
    ''' place.
    ''' </summary>
    Public dtRetrenchmentCompensation As DataTable
    ''' <summary>
    ''' Once the constructor finishes, it holds dtRetrenchmentCompensation as its only table. A
    ''' DataTable can belong to one DataSet only, so that table can't be added to another set while
    ''' it sits here.
    ''' </summary>
    Public DSRetrenchmentCompensation As DataSet 
    ''' <summary>
    ''' False when construction found no stored row and built a default one, and True when the row
    ''' came from the database. It is per instance, so it describes only this instance's load.
    ''' </summary>
    Public DataPresent As Boolean = True
    Public ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Returns the summary ID for ParentRefId; when no summary row exists, Rows(0) throws and a new
    ''' GUID is returned instead; a failed query, which ReturnDT logs and answers with an empty
    ''' table, does the same. Any other exception is passed to the caller.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Each single quote in ParentRefId is doubled before it is embedded, so ab'c reaches
            ' the query as 'ab''c'.
            Dim ID As String = ClsDLDataManager.ReturnDT("Select ID from RetirementBenefitRetrenchmentCompensionSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
            Return ID
        Catch ex As IndexOutOfRangeException
            Dim ID As String = System.Guid.NewGuid().ToString()
            Return ID
        End Try
    End Function
    ''' <summary>
    ''' Loads the row for ParentRefId or, when none is stored, builds one unsaved default row, so
    ''' every setter below can write Rows(0) without a count check.
    ''' </summary>
    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)

        DSRetrenchmentCompensation = New DataSet
        dtRetrenchmentCompensation = ClsDLDataManager.ReturnDT("Select * from RetirementBenefitRetrenchmentCompension WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")

        dtRetrenchmentCompensation.TableName = "RetirementBenefitRetrenchmentCompension"
        DataPresent = True
        ' An empty result takes this branch, including the empty table ReturnDT returns for a
        ' failed query, so a failed read is handled like a new record.
        If dtRetrenchmentCompensation.Rows.Count = 0 Then
            dtRetrenchmentCompensation.Clear()
            dtRetrenchmentCompensation.Rows.Add()
            dtRetrenchmentCompensation.Rows(0)("ParentRefId") = ParentRefId
            ' The default row gets its own GUID, IsComputed set to 0, and audit columns stamped
            ' with strUsr and today's date through ModCommon.ConvertDateForSQL.
            dtRetrenchmentCompensation.Rows(0)("ID") = Guid.NewGuid.ToString()
            dtRetrenchmentCompensation.Rows(0)("IsComputed") = 0
            dtRetrenchmentCompensation.Rows(0)("CreatedBy") = strUsr
            dtRetrenchmentCompensation.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            dtRetrenchmentCompensation.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            dtRetrenchmentCompensation.Rows(0)("UpdatedBy") = strUsr
            dtRetrenchmentCompensation.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DataPresent = False
        Else
        End If

        DSRetrenchmentCompensation.Tables.Add(dtRetrenchmentCompensation)

    End Sub

    Public Property AmountReceived As Double
        Get
            ' DBNull reads as 0, so a column left unset on a default row returns 0 until it is
            ' assigned; for example, AmountReceived on a new record reads 0.
            If dtRetrenchmentCompensation.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtRetrenchmentCompensation.Rows(0)("AmountReceived")), 0, dtRetrenchmentCompensation.Rows(0)("AmountReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' When several rows match ParentRefId, only the first is read or written.
            dtRetrenchmentCompensation.Rows(0)("AmountReceived") = value
        End Set
    End Property
    Public Property AmountCalculatedAsPerAida As Double
        Get
            If dtRetrenchmentCompensation.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtRetrenchmentCompensation.Rows(0)("AmountCalculatedAsPerAida")), 0, dtRetrenchmentCompensation.Rows(0)("AmountCalculatedAsPerAida"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtRetrenchmentCompensation.Rows(0)("AmountCalculatedAsPerAida") = value
        End Set
    End Property
    Public Property BenefitExempted As Double
        Get
            If dtRetrenchmentCompensation.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtRetrenchmentCompensation.Rows(0)("BenefitExempted")), 0, dtRetrenchmentCompensation.Rows(0)("BenefitExempted"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtRetrenchmentCompensation.Rows(0)("BenefitExempted") = value
        End Set
    End Property
    Public Property BenefitTaxable As Double
        Get
            If dtRetrenchmentCompensation.Rows.Count > 0 Then
                ' BenefitTaxable is stored in the TaxableRetirementBenefit column.
                Return IIf(IsDBNull(dtRetrenchmentCompensation.Rows(0)("TaxableRetirementBenefit")), 0, dtRetrenchmentCompensation.Rows(0)("TaxableRetirementBenefit"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtRetrenchmentCompensation.Rows(0)("TaxableRetirementBenefit") = value
        End Set
    End Property

End Class
