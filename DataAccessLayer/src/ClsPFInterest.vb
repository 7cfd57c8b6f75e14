' Loads the provident fund interest record for one parent reference and adds a default row when
' none is stored. Row 0's type ID, employer contribution, interest on that contribution and
' exempted benefit are exposed as Double properties. The constructor fills the table once and sets
' the Shared DataPresent, so IsDataPresent describes only the latest construction.
' GetParentRefIDBySalaryID reads the separate summary table and, like the one in
' ClsCommutedPension, returns a fresh GUID on any exception.
Imports System.Data
Imports System.Data.SqlClient
''' <summary>
''' Holds the single provident fund interest row for one parent reference. The presence flag is
''' Shared, so the most recent construction decides what IsDataPresent reports.
''' </summary>
Public Class ClsPFInterest

    Public dtPFInterest As DataTable
    Public DSPFInterest As DataSet

    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Rows(0) throws when nothing matches, and the Catch turns that, and any query
            ' failure, into a new GUID.
            Return ClsDLDataManager.ReturnDT("Select ID from RetirementBenefitProvidentFundSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid.ToString
        End Try
    End Function
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        DSPFInterest = New DataSet
        dtPFInterest = ClsDLDataManager.ReturnDT("Select * from RetirementBenefitProvidentFund WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
        dtPFInterest.TableName = "RetirementBenefitProvidentFund"
        ' Cleared to True before the check so a False from the previous construction does not
        ' linger.
        DataPresent = True
        ' The default row sets only IsComputed and the audit fields. The four properties below
        ' keep the new row's defaults, and those read as 0 if they are DBNull.
        If dtPFInterest.Rows.Count = 0 Then
            dtPFInterest.Clear()
            dtPFInterest.Rows.Add()
            dtPFInterest.Rows(0)("ParentRefId") = ParentRefId
            dtPFInterest.Rows(0)("ID") = Guid.NewGuid.ToString
            dtPFInterest.Rows(0)("IsComputed") = 0
            dtPFInterest.Rows(0)("CreatedBy") = strUsr
            dtPFInterest.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtPFInterest.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)

            dtPFInterest.Rows(0)("UpdatedBy") = strUsr
            dtPFInterest.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If
        DSPFInterest.Tables.Add(dtPFInterest)

    End Sub
    Public Property ProvidentFundTypeId As Double
        Get
            If (dtPFInterest.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPFInterest.Rows(0)("ProvidentFundTypeId")), 0, dtPFInterest.Rows(0)("ProvidentFundTypeId")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtPFInterest.Rows(0)("ProvidentFundTypeId") = Value
        End Set
    End Property
    Public Property EmployersContribution As Double
        Get
            If (dtPFInterest.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPFInterest.Rows(0)("EmployersContribution")), 0, dtPFInterest.Rows(0)("EmployersContribution")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Setters write row 0 without the Rows.Count check the getters make, so they throw if
            ' the public table has been emptied.
            dtPFInterest.Rows(0)("EmployersContribution") = Value
        End Set
    End Property
    Public Property InterestOnEmployersContribution As Double
        Get
            If (dtPFInterest.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPFInterest.Rows(0)("InterestOnEmployersContribution")), 0, dtPFInterest.Rows(0)("InterestOnEmployersContribution")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtPFInterest.Rows(0)("InterestOnEmployersContribution") = Value
        End Set
    End Property
    ''' <summary>
    ''' The exempted benefit is stored as given; nothing here derives it from EmployersContribution
    ''' or InterestOnEmployersContribution.
    ''' </summary>
    Public Property BenefitExempted As Double
        Get
            If (dtPFInterest.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPFInterest.Rows(0)("BenefitExempted")), 0, dtPFInterest.Rows(0)("BenefitExempted")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtPFInterest.Rows(0)("BenefitExempted") = Value
        End Set
    End Property

End Class
