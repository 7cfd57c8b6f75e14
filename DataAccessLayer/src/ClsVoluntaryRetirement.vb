''' <summary>
''' One employee's voluntary retirement record, held as a single row in its own table and keyed by
''' ParentRefId.
''' </summary>
Public Class ClsVoluntaryRetirement

    ''' <summary>
    ''' Per instance, so each instance reads and writes only its own table.
    ''' </summary>
    Public dtVoluntaryRetirement As DataTable
    Public DSVoluntaryRetirement As DataSet
    ''' <summary>
    ''' Shared by every instance, so it reflects the last construction: False if that construction
    ''' found no stored row and built a default, True otherwise.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Any exception is turned into a new GUID, whether it is a missing summary row or a
            ' failed lookup. Doubling the quotes keeps a ParentRefId containing ' from ending the
            ' SQL string literal.
            Dim ID As String = ClsDLDataManager.ReturnDT("Select ID from RetirementBenefitVoluntarySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
            Return ID
        Catch ex As Exception
            Dim ID As String = System.Guid.NewGuid().ToString()
            Return ID
        End Try
    End Function
    ''' <summary>
    ''' Loads the stored row for ParentRefId, or adds one unsaved default row when the query returns
    ''' none, so Rows(0) exists for every setter below.
    ''' </summary>
    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)

        DSVoluntaryRetirement = New DataSet
        dtVoluntaryRetirement = ClsDLDataManager.ReturnDT("Select * from RetirementBenefitVoluntary WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")

        dtVoluntaryRetirement.TableName = "RetirementBenefitVoluntary"
        DataPresent = True
        If dtVoluntaryRetirement.Rows.Count = 0 Then
            dtVoluntaryRetirement.Clear()
            dtVoluntaryRetirement.Rows.Add()
            dtVoluntaryRetirement.Rows(0)("ParentRefId") = ParentRefId
            dtVoluntaryRetirement.Rows(0)("ID") = Guid.NewGuid.ToString()
            ' Both flags and IsComputed start at 0, which the Boolean getters read back as False.
            ' The audit columns take strUsr and today's date from ModCommon.ConvertDateForSQL.
            dtVoluntaryRetirement.Rows(0)("IsReliefUnderSection89") = 0
            dtVoluntaryRetirement.Rows(0)("IsFallingUnderRule2BA") = 0
            dtVoluntaryRetirement.Rows(0)("IsComputed") = 0
            dtVoluntaryRetirement.Rows(0)("CreatedBy") = strUsr
            dtVoluntaryRetirement.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            dtVoluntaryRetirement.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            dtVoluntaryRetirement.Rows(0)("UpdatedBy") = strUsr
            dtVoluntaryRetirement.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DataPresent = False
        Else

        End If

        ' The table is added only after a default row is in place. A DataTable can belong to one
        ' DataSet only, so adding this table elsewhere throws until it is removed here.
        DSVoluntaryRetirement.Tables.Add(dtVoluntaryRetirement)

    End Sub


    Public Property IsReliefUnderSection89 As Boolean
        Get
            ' For a DBNull flag, IIf yields the Integer 0, which converts to False on return; a
            ' stored bit converts the same way, so an unset flag reads False.
            If dtVoluntaryRetirement.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtVoluntaryRetirement.Rows(0)("IsReliefUnderSection89")), 0, dtVoluntaryRetirement.Rows(0)("IsReliefUnderSection89"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            dtVoluntaryRetirement.Rows(0)("IsReliefUnderSection89") = value
        End Set
    End Property
    Public Property IsFallingUnderRule2BA As Boolean
        Get
            If dtVoluntaryRetirement.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtVoluntaryRetirement.Rows(0)("IsFallingUnderRule2BA")), 0, dtVoluntaryRetirement.Rows(0)("IsFallingUnderRule2BA"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            dtVoluntaryRetirement.Rows(0)("IsFallingUnderRule2BA") = value
        End Set
    End Property
    Public Property AmountReceived As Double
        Get
            If dtVoluntaryRetirement.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtVoluntaryRetirement.Rows(0)("AmountReceived")), 0, dtVoluntaryRetirement.Rows(0)("AmountReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Setters index Rows(0) directly, so when more than one row matches ParentRefId, only
            ' the first is read or changed.
            dtVoluntaryRetirement.Rows(0)("AmountReceived") = value
        End Set
    End Property
    Public Property BenefitExempted As Double
        Get
            If dtVoluntaryRetirement.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtVoluntaryRetirement.Rows(0)("BenefitExempted")), 0, dtVoluntaryRetirement.Rows(0)("BenefitExempted"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtVoluntaryRetirement.Rows(0)("BenefitExempted") = value
        End Set
    End Property
    Public Property BenefitTaxable As Double
        Get
            If dtVoluntaryRetirement.Rows.Count > 0 Then
                ' This record stores the taxable amount in a column named BenefitTaxable, matching
                ' the property name.
                Return IIf(IsDBNull(dtVoluntaryRetirement.Rows(0)("BenefitTaxable")), 0, dtVoluntaryRetirement.Rows(0)("BenefitTaxable"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtVoluntaryRetirement.Rows(0)("BenefitTaxable") = value
        End Set
    End Property
End Class
