''' <summary>
''' Loads one salary schedule's detail rows into two DataTables and exposes their amount columns as
''' Double properties. The annual table holds the PeriodTypeID 0 row and the period table holds the
''' rows with PeriodTypeID above 0, read from ScheduleSSalaryDetail or, when Revised is set, from
''' ScheduleSSalaryDetailRevised. The constructor must run before any property is used: it fills the
''' Shared tables, adds blank rows stamped with the user and today's date when the query finds none,
''' sets DataPresent, and puts both tables into DSSalary. The "Annually" properties work on row 0 of
''' the annual table, and the indexed ones work on a row chosen by position in the period table.
''' Reads turn DBNull into 0, and writes change only the in-memory rows.
''' </summary>
Public Class ClsClientSalaryDetails2021

    ''' <summary>
    ''' Both tables are Shared, so every instance reads and writes the same two tables. Constructing
    ''' another instance replaces them for all earlier instances, and DSSalary, Shared too, with the
    ''' DataSet that holds them, so an earlier instance saves the tables it reads and writes.
    ''' </summary>
    Public Shared dtClientSalary2021, dtClientSalaryAnnually2021 As DataTable
    ''' <summary>
    ''' The constructor replaces this with a new DataSet each time. Tables(0) is then the annual
    ''' table and Tables(1) the period table, in the order the constructor adds them.
    ''' </summary>
    Public Shared DSSalary As DataSet
    ''' <summary>
    ''' Starts True before any construction. After a constructor runs it is False exactly when the
    ''' period query returned no rows, whatever the annual query found. Callers can also assign it
    ''' directly because it is a public field.
    ''' </summary>
    Public Shared DataPresent As Boolean = True

    ''' <summary>
    ''' Shows the flag left by the most recent construction of any instance, not necessarily the
    ''' instance the caller holds.
    ''' </summary>
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Runs the same annual-row query as the constructor's non-revised branch and returns True when
    ''' at least one PeriodTypeID 0 row exists for the id. It does not look at the Revised table or
    ''' at the Shared tables, and each call queries the database again. Apostrophes are doubled
    ''' inside the quoted literal, so O'Neil is sent as 'O''Neil'.
    ''' </summary>
    Public Shared Function IsYearly(SalaryId As String) As Boolean
        Dim dtYearly As New DataTable
        dtYearly = ClsDLDataManager.ReturnDT("SELECT ssd.* FROM ScheduleSSalaryDetail ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & Replace(SalaryId, "'", "''") & "' AND PeriodTypeID=0 ORDER BY PeriodTypeID")
        If dtYearly.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only SalaryId, strUser and Revised affect what is loaded. Revised picks which database table
    ''' the two queries read and which names the DataTables get.
    ''' </summary>
    Public Sub New(ByVal SalaryId As String, ByVal PeriodTypeID As Integer, ByVal Yearly As Boolean, ByVal strUser As String, Optional Revised As Boolean = False)
        ' Although written through Me, this sets the Shared field. The new, empty DataSet means
        ' the two Adds below never collide with tables from an earlier construction.
        Me.DSSalary = New DataSet

        If Not Revised Then

            ' Because of the INNER JOIN on PeriodType, a detail row whose PeriodTypeID has no
            ' matching PeriodType row is not loaded. The seeding below would then treat the
            ' schedule as having no annual row.
            dtClientSalaryAnnually2021 = ClsDLDataManager.ReturnDT("SELECT ssd.* FROM ScheduleSSalaryDetail ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & Replace(SalaryId, "'", "''") & "' AND PeriodTypeID=0 ORDER BY PeriodTypeID")
            ' The two tables need different names, since DataSet.Tables.Add throws
            ' DuplicateNameException for a second table with a name already present.
            dtClientSalaryAnnually2021.TableName = "ScheduleSSalaryDetailAnnually"
            DataPresent = True
            ' The column schema comes from ssd.* even when no rows return, so the named columns
            ' exist for the seeded row. Rows.Add() with no values creates a row with column
            ' defaults in the Added state.
            If dtClientSalaryAnnually2021.Rows.Count = 0 Then
                dtClientSalaryAnnually2021.Clear()
                dtClientSalaryAnnually2021.Rows.Add()
                dtClientSalaryAnnually2021.Rows(0)("ScheduleSId") = SalaryId
                dtClientSalaryAnnually2021.Rows(0)("PeriodTypeID") = 0
                ' The key is a fresh GUID string, not a database-generated value.
                dtClientSalaryAnnually2021.Rows(0)("ID") = Guid.NewGuid.ToString()
                dtClientSalaryAnnually2021.Rows(0)("CreatedBy") = strUser
                ' ToShortDateString drops the time of day, so created and updated dates carry only
                ' today's date, formatted by ConvertDateForSQL.
                dtClientSalaryAnnually2021.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtClientSalaryAnnually2021.Rows(0)("UpdatedBy") = strUser
                dtClientSalaryAnnually2021.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                DataPresent = False
            End If

            dtClientSalary2021 = ClsDLDataManager.ReturnDT("Select ssd.* FROM ScheduleSSalaryDetail ssd INNER JOIN PeriodType pt On ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & Replace(SalaryId, "'", "''") & "' AND PeriodTypeID > 0 ORDER BY PeriodTypeID")
            dtClientSalary2021.TableName = "ScheduleSSalaryDetail"
            ' Resetting the flag here discards the False set for an empty annual table. The final
            ' value therefore depends only on the period query.
            DataPresent = True
            If dtClientSalary2021.Rows.Count = 0 Then
                dtClientSalary2021.Clear()
                ' Seeds twelve rows. The row at position iCnt - 1 gets PeriodTypeID iCnt, so
                ' position 0 holds 1 and position 11 holds 12, which matches how the indexed
                ' properties address rows.
                For iCnt = 1 To 12
                    dtClientSalary2021.Rows.Add()
                    dtClientSalary2021.Rows(iCnt - 1)("ScheduleSId") = SalaryId
                    dtClientSalary2021.Rows(iCnt - 1)("PeriodTypeID") = iCnt
                    dtClientSalary2021.Rows(iCnt - 1)("ID") = Guid.NewGuid.ToString()
                    dtClientSalary2021.Rows(iCnt - 1)("CreatedBy") = strUser
                    dtClientSalary2021.Rows(iCnt - 1)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                    dtClientSalary2021.Rows(iCnt - 1)("UpdatedBy") = strUser
                    dtClientSalary2021.Rows(iCnt - 1)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                    ' Set on every pass with the same value; the result is the same as setting it
                    ' once after the loop.
                    DataPresent = False
                Next
            End If

            ' The annual table goes in first so it sits at Tables(0) and the period table at
            ' Tables(1).
            DSSalary.Tables.Add(dtClientSalaryAnnually2021)
            DSSalary.Tables.Add(dtClientSalary2021)
        Else
            dtClientSalaryAnnually2021 = ClsDLDataManager.ReturnDT("SELECT ssd.* FROM ScheduleSSalaryDetailRevised ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & Replace(SalaryId, "'", "''") & "' AND PeriodTypeID=0 ORDER BY PeriodTypeID")
            ' A name distinct from the period table's name keeps Tables.Add from rejecting the
            ' pair.
            dtClientSalaryAnnually2021.TableName = "ScheduleSSalaryDetailAnnuallyRevised"
            DataPresent = True
            If dtClientSalaryAnnually2021.Rows.Count = 0 Then
                dtClientSalaryAnnually2021.Clear()
                dtClientSalaryAnnually2021.Rows.Add()
                dtClientSalaryAnnually2021.Rows(0)("ScheduleSId") = SalaryId
                dtClientSalaryAnnually2021.Rows(0)("PeriodTypeID") = 0
                dtClientSalaryAnnually2021.Rows(0)("ID") = Guid.NewGuid.ToString()
                dtClientSalaryAnnually2021.Rows(0)("CreatedBy") = strUser
                dtClientSalaryAnnually2021.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtClientSalaryAnnually2021.Rows(0)("UpdatedBy") = strUser
                dtClientSalaryAnnually2021.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                DataPresent = False
            End If

            dtClientSalary2021 = ClsDLDataManager.ReturnDT("SELECT ssd.* FROM ScheduleSSalaryDetailRevised ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & Replace(SalaryId, "'", "''") & "' AND PeriodTypeID > 0 ORDER BY PeriodTypeID")
            ' This name differs from the non-revised period table's name, so code looking tables
            ' up by name has to know which branch ran.
            dtClientSalary2021.TableName = "ScheduleSSalaryDetailRevised"
            DataPresent = True
            If dtClientSalary2021.Rows.Count = 0 Then
                dtClientSalary2021.Clear()
                ' Same twelve-row seeding as the non-revised branch: position 0 gets PeriodTypeID
                ' 1 and position 11 gets 12.
                For iCnt = 1 To 12
                    dtClientSalary2021.Rows.Add()
                    dtClientSalary2021.Rows(iCnt - 1)("ScheduleSId") = SalaryId
                    dtClientSalary2021.Rows(iCnt - 1)("PeriodTypeID") = iCnt
                    dtClientSalary2021.Rows(iCnt - 1)("ID") = Guid.NewGuid.ToString()
                    dtClientSalary2021.Rows(iCnt - 1)("CreatedBy") = strUser
                    dtClientSalary2021.Rows(iCnt - 1)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                    dtClientSalary2021.Rows(iCnt - 1)("UpdatedBy") = strUser
                    dtClientSalary2021.Rows(iCnt - 1)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                    DataPresent = False
                Next
            End If

            ' Same order as the other branch: annual at index 0, period rows at index 1.
            DSSalary.Tables.Add(dtClientSalaryAnnually2021)
            DSSalary.Tables.Add(dtClientSalary2021)
        End If


    End Sub

#Region " Basic Salary "

    ''' <summary>
    ''' Reads BasicSalary from row 0 of the annual table and returns 0 when the table is empty or
    ''' the cell is DBNull. IIf evaluates both branches, which is harmless here because both only
    ''' read the cell. The setter does not check the row count and relies on the constructor always
    ''' leaving at least one annual row.
    ''' </summary>
    Property txtBasicSalaryAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("BasicSalary")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("BasicSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("BasicSalary") = value
        End Set
    End Property

    ''' <summary>
    ''' As the Default property, obj(n) means obj.txtBasicSalary(n). The argument is a zero-based
    ''' row position, not matched against the PeriodTypeID column. With the seeded rows, passing 0
    ''' reaches PeriodTypeID 1 and passing 11 reaches 12, and 12 or more throws
    ''' IndexOutOfRangeException. The Rows.Count check guards only an empty table, not the index.
    ''' </summary>
    Default Property txtBasicSalary(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("BasicSalary")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("BasicSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("BasicSalary") = value
            dtClientSalary2021.GetChanges()
        End Set
    End Property
#End Region

#Region " Dearness Allowance "

    ''' <summary>
    ''' Maps to the DearnessAllowanceInTerms column of the annual row. That column is separate from
    ''' DearnessAllowanceNotInTerms, and nothing here adds the two together.
    ''' </summary>
    Property txtDearnessAllowanceAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("DearnessAllowanceInTerms")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("DearnessAllowanceInTerms")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("DearnessAllowanceInTerms") = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same position-based row lookup as txtBasicSalary, on the DearnessAllowanceInTerms
    ''' column.
    ''' </summary>
    Property txtDearnessAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("DearnessAllowanceInTerms")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("DearnessAllowanceInTerms")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("DearnessAllowanceInTerms") = value
        End Set
    End Property

    ''' <summary>
    ''' Annual DearnessAllowanceNotInTerms value, with DBNull read as 0.
    ''' </summary>
    Property txtDearnessAllowanceNotInTermsOfAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("DearnessAllowanceNotInTerms")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("DearnessAllowanceNotInTerms")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("DearnessAllowanceNotInTerms") = value
        End Set
    End Property

    ''' <summary>
    ''' Per-period DearnessAllowanceNotInTerms value, where the argument is the row position.
    ''' </summary>
    Property txtDearnessAllowanceNotInTermsOf(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("DearnessAllowanceNotInTerms")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("DearnessAllowanceNotInTerms")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("DearnessAllowanceNotInTerms") = value
        End Set
    End Property
#End Region

#Region " Commission "

    ''' <summary>
    ''' The percentage is stored exactly as given with no scaling, so 5 is kept as 5 rather than
    ''' 0.05.
    ''' </summary>
    Property txtCommissionTurnoverPercentageAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("CommissionTurnoverPercentage")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("CommissionTurnoverPercentage")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("CommissionTurnoverPercentage") = value
        End Set
    End Property
    ''' <summary>
    ''' Per-period CommissionTurnoverPercentage; no commission amount is derived from it here.
    ''' </summary>
    Property txtCommissionTurnoverPercentage(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("CommissionTurnoverPercentage")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("CommissionTurnoverPercentage")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("CommissionTurnoverPercentage") = value
        End Set
    End Property

    ''' <summary>
    ''' Annual CommissionFixed value, kept separately from the turnover percentage.
    ''' </summary>
    Property txtCommissionFixedAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("CommissionFixed")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("CommissionFixed")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("CommissionFixed") = value
        End Set
    End Property
    ''' <summary>
    ''' Per-period CommissionFixed, where the argument is the row position.
    ''' </summary>
    Property txtCommissionFixed(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("CommissionFixed")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("CommissionFixed")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("CommissionFixed") = value
        End Set
    End Property
#End Region

#Region " Bonus "

    ''' <summary>
    ''' Annual Bonus value; the setter writes row 0 without a bounds check.
    ''' </summary>
    Property txtBonusAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("Bonus")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("Bonus")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("Bonus") = value
        End Set
    End Property
    ''' <summary>
    ''' Per-period Bonus; reading an empty period table returns 0 instead of throwing.
    ''' </summary>
    Property txtBonus(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("Bonus")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("Bonus")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("Bonus") = value
        End Set
    End Property
#End Region

#Region " Advance Salary "

    ''' <summary>
    ''' Annual AdvanceSalary value, with DBNull read as 0.
    ''' </summary>
    Property txtAdvanceSalaryAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("AdvanceSalary")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("AdvanceSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("AdvanceSalary") = value
        End Set
    End Property
    ''' <summary>
    ''' Per-period AdvanceSalary, where the argument is the row position.
    ''' </summary>
    Property txtAdvanceSalary(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("AdvanceSalary")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("AdvanceSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("AdvanceSalary") = value
        End Set
    End Property
#End Region

#Region " Arrears "

    ''' <summary>
    ''' Annual ArrearsOfSalary value.
    ''' </summary>
    Property txtArrearsOfSalaryAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("ArrearsOfSalary")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("ArrearsOfSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("ArrearsOfSalary") = value
        End Set
    End Property
    ''' <summary>
    ''' Per-period ArrearsOfSalary, where the argument is the row position.
    ''' </summary>
    Property txtArrearsOfSalary(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("ArrearsOfSalary")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("ArrearsOfSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("ArrearsOfSalary") = value
        End Set
    End Property
#End Region

#Region " Leave Salary "

    ''' <summary>
    ''' Annual LeaveSalaryBeforeRetirement value.
    ''' </summary>
    Property txtLeaveSalaryBeforeRetirementAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("LeaveSalaryBeforeRetirement")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("LeaveSalaryBeforeRetirement")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("LeaveSalaryBeforeRetirement") = value
        End Set
    End Property
    ''' <summary>
    ''' Per-period LeaveSalaryBeforeRetirement, where the argument is the row position.
    ''' </summary>
    Property txtLeaveSalaryBeforeRetirement(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("LeaveSalaryBeforeRetirement")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("LeaveSalaryBeforeRetirement")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("LeaveSalaryBeforeRetirement") = value
        End Set
    End Property
#End Region

#Region " Any Other Salary "

    ''' <summary>
    ''' Annual AnyOtherSalary value.
    ''' </summary>
    Property txtAnyOtherSalaryAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("AnyOtherSalary")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("AnyOtherSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("AnyOtherSalary") = value
        End Set
    End Property
    ''' <summary>
    ''' Per-period AnyOtherSalary, where the argument is the row position.
    ''' </summary>
    Property txtAnyOtherSalary(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("AnyOtherSalary")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("AnyOtherSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("AnyOtherSalary") = value
        End Set
    End Property
#End Region

#Region " Total "

    ''' <summary>
    ''' Total is a stored column, not calculated from the components. Changing BasicSalary or Bonus
    ''' through these properties leaves Total as it was until it is set here.
    ''' </summary>
    Property txtTotalAnnually() As Double
        Get
            If dtClientSalaryAnnually2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalaryAnnually2021.Rows(0)("Total")) = True, 0, dtClientSalaryAnnually2021.Rows(0)("Total")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalaryAnnually2021.Rows(0)("Total") = value
        End Set
    End Property

    ''' <summary>
    ''' Per-period stored Total, with no recalculation from that row's other columns.
    ''' </summary>
    Property txtTotal(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("Total")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("Total")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("Total") = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the TotalRFA column, which has a per-period property only and no annual
    ''' counterpart.
    ''' </summary>
    Property txtRFATotal(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("TotalRFA")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("TotalRFA")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("TotalRFA") = value
        End Set
    End Property

    ''' <summary>
    ''' Per-period TaxableEntAllowance, likewise with no annual property.
    ''' </summary>
    Property txtTaxableEntAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientSalary2021.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtClientSalary2021.Rows(PeriodTypeID)("TaxableEntAllowance")) = True, 0, dtClientSalary2021.Rows(PeriodTypeID)("TaxableEntAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientSalary2021.Rows(PeriodTypeID)("TaxableEntAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' Does not touch the Shared tables. Each read passes SalaryID and PeriodTypeID straight to
    ''' ClsDLDataManager.GetTaxableAllowances, so the id need not be the one the constructor loaded.
    ''' </summary>
    ReadOnly Property txtTaxableAllowances(ByVal SalaryID As String, ByVal PeriodTypeID As Integer) As Double
        Get
            Return ClsDLDataManager.GetTaxableAllowances(SalaryID, PeriodTypeID)
        End Get

    End Property

#End Region


End Class
