' Loads the leave salary encashment record for one parent reference and adds a default row when
' none is stored. Row 0 is exposed as typed properties for amounts, service dates, service length,
' and flags marking which figures were computed or entered automatically. The constructor fills
' the table once. Each getter reads row 0 with DBNull mapped to zero, False or an empty string,
' and each setter writes row 0 directly. The Shared DataPresent set in the constructor means
' IsDataPresent answers for whichever instance was constructed last.
Imports System.Data
Imports System.Data.SqlClient
''' <summary>
''' Holds the single leave salary encashment row for one parent reference. Each instance keeps
''' its own table; the presence flag is Shared and reflects only the most recent construction.
''' </summary>
Public Class ClsLeaveSalaryBenfits


    ''' <summary>
    ''' Each instance loads its own table. If several rows match the parent, only row 0 is
    ''' ever read or written.
    ''' </summary>
    Public dtLeaveSalaryBenfits As DataTable
    Public DSLeaveSalaryBenfits As DataSet

    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Returns the ID of the leave salary summary row for the parent. A missing row yields a fresh
    ''' GUID; so does a failed query, which ReturnDT logs and answers with an empty table.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Dim dtSummary As DataTable = ClsDLDataManager.ReturnDT("Select ID from RetirementBenefitLeaveSalarySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            ' An empty result is answered here by an explicit count check instead of by catching
            ' the exception Rows(0) would throw on an empty table.
            If dtSummary.Rows.Count = 0 Then Return Guid.NewGuid.ToString
            Return dtSummary.Rows(0)("ID").ToString
        Catch ex As Exception
            ' The Catch rethrows unchanged, so an exception raised in this method reaches the
            ' caller instead of becoming a GUID, unlike the same method in ClsCommutedPension and
            ' ClsPFInterest.
            Throw
        End Try
    End Function
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        DSLeaveSalaryBenfits = New DataSet
        dtLeaveSalaryBenfits = ClsDLDataManager.ReturnDT("Select * from RetirementBenefitLeaveSalary WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
        dtLeaveSalaryBenfits.TableName = "RetirementBenefitLeaveSalary"
        ' Set to True first so a False from an earlier construction of this class is cleared when
        ' a row is found.
        DataPresent = True
        ' The default row seeds all five flag columns with 0, so each flag getter reads False
        ' without relying on DBNull handling. Amounts and dates keep the new row's defaults, and
        ' if those are DBNull the getters report 0 or an empty string.
        If dtLeaveSalaryBenfits.Rows.Count = 0 Then
            dtLeaveSalaryBenfits.Clear()
            dtLeaveSalaryBenfits.Rows.Add()
            dtLeaveSalaryBenfits.Rows(0)("ParentRefId") = ParentRefId
            dtLeaveSalaryBenfits.Rows(0)("ID") = Guid.NewGuid.ToString
            dtLeaveSalaryBenfits.Rows(0)("IsComputed") = 0
            dtLeaveSalaryBenfits.Rows(0)("IsServiceLengthComputed") = 0
            dtLeaveSalaryBenfits.Rows(0)("IsLast10MonthTotalSalaryComputed") = 0
            dtLeaveSalaryBenfits.Rows(0)("IsLeaveDuringServicePeriodComputed") = 0
            dtLeaveSalaryBenfits.Rows(0)("IsLast10MonthTotalSalaryAutoEntry") = 0

            dtLeaveSalaryBenfits.Rows(0)("CreatedBy") = strUsr
            dtLeaveSalaryBenfits.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtLeaveSalaryBenfits.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)

            dtLeaveSalaryBenfits.Rows(0)("UpdatedBy") = strUsr
            dtLeaveSalaryBenfits.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If
        ' Only after the default row is complete is the table added, under the name set above; the
        ' field and the DataSet share the same table object.
        DSLeaveSalaryBenfits.Tables.Add(dtLeaveSalaryBenfits)

    End Sub
    Public Property TotalLeaveSalary As Double
        Get
            ' After construction there is always at least one row, so the else branch is reached
            ' only if a caller clears the public table.
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("TotalLeaveSalary")), 0, dtLeaveSalaryBenfits.Rows(0)("TotalLeaveSalary")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Setters index row 0 without the count check the getters make, so they throw if the
            ' table has been emptied.
            dtLeaveSalaryBenfits.Rows(0)("TotalLeaveSalary") = Value
        End Set
    End Property
    Public Property ExemptedLeaveSalary As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("ExemptedLeaveSalary")), 0, dtLeaveSalaryBenfits.Rows(0)("ExemptedLeaveSalary")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtLeaveSalaryBenfits.Rows(0)("ExemptedLeaveSalary") = Value
        End Set
    End Property
    Public Property CurrentYearLeaveSalary As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("CurrentYearLeaveSalary")), 0, dtLeaveSalaryBenfits.Rows(0)("CurrentYearLeaveSalary")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtLeaveSalaryBenfits.Rows(0)("CurrentYearLeaveSalary") = Value
        End Set
    End Property
    Public Property JoiningDate As String
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                ' The getter returns the stored value's string form, or an empty string for
                ' DBNull, without converting it back. The text read may therefore differ from the
                ' text passed to the setter, which goes through ModCommon.ConvertDateForSQL.
                Return Convert.ToString(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("JoiningDate")), "", dtLeaveSalaryBenfits.Rows(0)("JoiningDate")))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            dtLeaveSalaryBenfits.Rows(0)("JoiningDate") = ModCommon.ConvertDateForSQL(Value)
        End Set
    End Property
    Public Property RetirementDate As String
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                ' Handled like JoiningDate: converted by ConvertDateForSQL on write and returned
                ' as the raw string form on read.
                Return Convert.ToString(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("RetirementDate")), "", dtLeaveSalaryBenfits.Rows(0)("RetirementDate")))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            dtLeaveSalaryBenfits.Rows(0)("RetirementDate") = ModCommon.ConvertDateForSQL(Value)
        End Set
    End Property
    ''' <summary>
    ''' ServiceLengthYear is independent of the two dates here. Setting either date does not
    ''' recompute it, and setting it leaves IsServiceLengthComputed as it was.
    ''' </summary>
    Public Property ServiceLengthYear As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("ServiceLengthYear")), 0, dtLeaveSalaryBenfits.Rows(0)("ServiceLengthYear")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtLeaveSalaryBenfits.Rows(0)("ServiceLengthYear") = Value
        End Set
    End Property
    ''' <summary>
    ''' The amount and its two flags, IsLast10MonthTotalSalaryComputed and
    ''' IsLast10MonthTotalSalaryAutoEntry, are separate columns, and writing one never changes the
    ''' others.
    ''' </summary>
    Public Property Last10MonthTotalSalary As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("Last10MonthTotalSalary")), 0, dtLeaveSalaryBenfits.Rows(0)("Last10MonthTotalSalary")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtLeaveSalaryBenfits.Rows(0)("Last10MonthTotalSalary") = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting this value leaves IsLeaveDuringServicePeriodComputed unchanged; callers update the
    ''' flag themselves.
    ''' </summary>
    Public Property LeaveDuringServicePeriod As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("LeaveDuringServicePeriod")), 0, dtLeaveSalaryBenfits.Rows(0)("LeaveDuringServicePeriod")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtLeaveSalaryBenfits.Rows(0)("LeaveDuringServicePeriod") = Value
        End Set
    End Property
    Public Property IsServiceLengthComputed As Boolean
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                ' Flags are read with Convert.ToBoolean, so any non-zero stored number reads as
                ' True, including the -1 the setter writes. DBNull reads as False.
                Return Convert.ToBoolean(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("IsServiceLengthComputed")), 0, dtLeaveSalaryBenfits.Rows(0)("IsServiceLengthComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' CInt(True) is -1 in Visual Basic, so True is stored as -1 and False as 0. This
            ' differs from ClsCommutedPension, whose flag setter stores the Boolean itself.
            dtLeaveSalaryBenfits.Rows(0)("IsServiceLengthComputed") = CInt(Value)
        End Set
    End Property

    Public Property IsLast10MonthTotalSalaryComputed As Boolean
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("IsLast10MonthTotalSalaryComputed")), 0, dtLeaveSalaryBenfits.Rows(0)("IsLast10MonthTotalSalaryComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Same storage as IsServiceLengthComputed: True becomes -1, False becomes 0.
            dtLeaveSalaryBenfits.Rows(0)("IsLast10MonthTotalSalaryComputed") = CInt(Value)
        End Set
    End Property


    Public Property IsLast10MonthTotalSalaryAutoEntry As Boolean
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("IsLast10MonthTotalSalaryAutoEntry")), 0, dtLeaveSalaryBenfits.Rows(0)("IsLast10MonthTotalSalaryAutoEntry")))
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Seeded with 0 by the constructor like the computed flags, and written as -1 or 0
            ' here in the same way.
            dtLeaveSalaryBenfits.Rows(0)("IsLast10MonthTotalSalaryAutoEntry") = CInt(Value)
        End Set
    End Property

    Public Property IsLeaveDuringServicePeriodComputed As Boolean
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("IsLeaveDuringServicePeriodComputed")), 0, dtLeaveSalaryBenfits.Rows(0)("IsLeaveDuringServicePeriodComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Written as -1 for True like the other flags; the getter reads it back as True.
            dtLeaveSalaryBenfits.Rows(0)("IsLeaveDuringServicePeriodComputed") = CInt(Value)
        End Set
    End Property
    Public Property LeaveAvailedOrEncashmentDuringServicePeriod As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("LeaveAvailedOrEncashmentDuringServicePeriod")), 0, dtLeaveSalaryBenfits.Rows(0)("LeaveAvailedOrEncashmentDuringServicePeriod")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Stored exactly as given. Nothing in this class combines it with
            ' LeaveDuringServicePeriod or derives either from the other.
            dtLeaveSalaryBenfits.Rows(0)("LeaveAvailedOrEncashmentDuringServicePeriod") = Value
        End Set
    End Property
    Public Property ExemptionClaimed As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("ExemptionClaimed")), 0, dtLeaveSalaryBenfits.Rows(0)("ExemptionClaimed")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            ' ExemptionClaimed is stored independently; nothing here checks it against
            ' ExemptedLeaveSalary or TotalLeaveSalary.
            dtLeaveSalaryBenfits.Rows(0)("ExemptionClaimed") = Value
        End Set
    End Property
    Public Property LeaveSalaryAtRetirementTime As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("LeaveSalaryAtRetirementTime")), 0, dtLeaveSalaryBenfits.Rows(0)("LeaveSalaryAtRetirementTime")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtLeaveSalaryBenfits.Rows(0)("LeaveSalaryAtRetirementTime") = Value
        End Set
    End Property
    Public Property TaxableBenefit As Double
        Get
            If (dtLeaveSalaryBenfits.Rows.Count > 0) Then
                ' As with the other amounts, DBNull reads as 0, so an unset value and a stored
                ' zero look the same to callers.
                Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenfits.Rows(0)("TaxableBenefit")), 0, dtLeaveSalaryBenfits.Rows(0)("TaxableBenefit")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtLeaveSalaryBenfits.Rows(0)("TaxableBenefit") = Value
        End Set
    End Property
End Class
