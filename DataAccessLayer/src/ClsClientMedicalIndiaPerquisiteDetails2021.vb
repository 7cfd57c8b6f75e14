' Holds the single yearly medical perquisite row of one summary, the one with PeriodTypeID 0, and
' exposes its amounts through parameterless properties. The constructor loads that row, or adds a
' blank one when none is saved, and records in the shared DataPresent flag whether a saved row was
' found. It keeps the table both in DSMedicalIndiaPerqui and in dtMedicalIndiaAnnually, which each
' Yearly property reads and writes at row 0. IsYearly and GetParentRefIDBySalaryID are shared
' lookups that need no instance.
Imports System.Data.SqlClient

Public Class ClsClientMedicalIndiaPerquisiteDetails2021


    Public Shared dtPerquisiteMedicalIndiaAnnually As DataTable
    Public Shared dtPerquisiteMedicalIndiaMView As DataTable
    Public DSMedicalIndiaPerqui As New DataSet
    Private dtMedicalIndiaAnnually As DataTable
    ''' <summary>
    ''' Shared across all instances, so it reflects the most recently constructed one. It starts
    ''' True, and each constructor sets it again.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property

#Region "Method"

    ''' <summary>
    ''' Looks up the PerquisiteMedicalIndiaSummary ID for the ParentRefId, with apostrophes doubled;
    ''' a new GUID string comes back when no summary matches.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Dim dt As DataTable
        Try
            dt = ClsDLDataManager.ReturnDT("Select ID from PerquisiteMedicalIndiaSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            GetParentRefIDBySalaryID = dt.Rows(0).Item("ID").ToString
        Catch ex As Exception
            GetParentRefIDBySalaryID = Guid.NewGuid.ToString
        End Try
    End Function

    ''' <summary>
    ''' True when at least one PeriodTypeID 0 row exists for the summary. The inner join with
    ''' PeriodType also leaves out a row whose PeriodTypeID has no matching PeriodType entry.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dt As New DataTable
        dt = ClsDLDataManager.ReturnDT("Select aco.* from PerquisiteMedicalIndia aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where PerquisiteMedicalIndiaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional ByVal Revised As Boolean = False)
        dtPerquisiteMedicalIndiaAnnually = ClsDLDataManager.ReturnDT("Select aco.* from PerquisiteMedicalIndia aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where PerquisiteMedicalIndiaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtPerquisiteMedicalIndiaAnnually.TableName = "PerquisiteMedicalIndia"

        ' Reset before the check so that a previous instance's False does not carry over.
        DataPresent = True
        ' With no saved yearly row, one blank row is added with PeriodTypeID 0, a new GUID and
        ' IsPerquisiteComputed 0, and DataPresent becomes False so callers can tell a fresh row
        ' from saved data. Either way the table ends up with at least one row.
        If dtPerquisiteMedicalIndiaAnnually.Rows.Count = 0 Then
            dtPerquisiteMedicalIndiaAnnually.Clear()
            dtPerquisiteMedicalIndiaAnnually.Rows.Add()
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("PerquisiteMedicalIndiaSummaryId") = ParentRefId
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("PeriodTypeID") = 0
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("ID") = Guid.NewGuid.ToString
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("IsPerquisiteComputed") = (0)
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("CreatedBy") = strUsr
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtPerquisiteMedicalIndiaAnnually.Rows(0).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        DSMedicalIndiaPerqui.Tables.Add(dtPerquisiteMedicalIndiaAnnually)
        dtMedicalIndiaAnnually = dtPerquisiteMedicalIndiaAnnually

    End Sub
#End Region
#Region "YearlyAmountEmployerHospital"

    ''' <summary>
    ''' Reads and writes row 0 only; if several yearly rows were loaded, the others are not reached
    ''' through these properties. A null cell reads as 0.
    ''' </summary>
    Property YearlyAmountEmployerHospital() As Double
        Get	'Yearly
            If dtMedicalIndiaAnnually.Rows.Count > 0 Then
                Return (IIf(IsDBNull(dtMedicalIndiaAnnually.Rows(0).Item("AmountEmployerHospital")), 0, dtMedicalIndiaAnnually.Rows(0).Item("AmountEmployerHospital")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMedicalIndiaAnnually.Rows(0).Item("AmountEmployerHospital") = Value
        End Set
    End Property

#End Region	

#Region "YearlyAmountGovtHospital"

    Property YearlyAmountGovtHospital() As Double
        Get	'Yearly
            If dtMedicalIndiaAnnually.Rows.Count > 0 Then
                Return (IIf(IsDBNull(dtMedicalIndiaAnnually.Rows(0).Item("AmountGovtHospital")), 0, dtMedicalIndiaAnnually.Rows(0).Item("AmountGovtHospital")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMedicalIndiaAnnually.Rows(0).Item("AmountGovtHospital") = Value
        End Set
    End Property

#End Region
#Region "YearlyAmountTreatmentSpecifiedDiseases"

    Property YearlyAmountTreatmentSpecifiedDiseases() As Double
        Get	'Yearly
            If dtMedicalIndiaAnnually.Rows.Count > 0 Then
                Return (IIf(IsDBNull(dtMedicalIndiaAnnually.Rows(0).Item("AmountTreatmentSpecifiedDiseases")), 0, dtMedicalIndiaAnnually.Rows(0).Item("AmountTreatmentSpecifiedDiseases")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMedicalIndiaAnnually.Rows(0).Item("AmountTreatmentSpecifiedDiseases") = Value
        End Set
    End Property

#End Region
#Region "YearlyAmountTreatmentOther"

    Property YearlyAmountTreatmentOther() As Double
        Get	'Yearly
            If dtMedicalIndiaAnnually.Rows.Count > 0 Then
                Return (IIf(IsDBNull(dtMedicalIndiaAnnually.Rows(0).Item("AmountTreatmentOther")), 0, dtMedicalIndiaAnnually.Rows(0).Item("AmountTreatmentOther")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMedicalIndiaAnnually.Rows(0).Item("AmountTreatmentOther") = Value
        End Set
    End Property

#End Region
#Region "YearlyExpenditureOnGroupMedicalInsurance"

    Property YearlyExpenditureOnGroupMedicalInsurance() As Double
        Get	'Yearly
            If dtMedicalIndiaAnnually.Rows.Count > 0 Then
                Return (IIf(IsDBNull(dtMedicalIndiaAnnually.Rows(0).Item("ExpenditureOnGroupMedicalInsurance")), 0, dtMedicalIndiaAnnually.Rows(0).Item("ExpenditureOnGroupMedicalInsurance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMedicalIndiaAnnually.Rows(0).Item("ExpenditureOnGroupMedicalInsurance") = Value
        End Set
    End Property

#End Region

#Region "YearlyPerquisiteValue"

    ''' <summary>
    ''' The setter writes row 0 without checking the count; the constructor always leaves at least
    ''' one row for it to write.
    ''' </summary>
    Property YearlyPerquisiteValue() As Double
        Get	'Yearly
            If dtMedicalIndiaAnnually.Rows.Count > 0 Then
                Return (IIf(IsDBNull(dtMedicalIndiaAnnually.Rows(0).Item("PerquisiteValue")), 0, dtMedicalIndiaAnnually.Rows(0).Item("PerquisiteValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMedicalIndiaAnnually.Rows(0).Item("PerquisiteValue") = Value
        End Set
    End Property

#End Region
End Class
