''' <summary>
''' Holds a single gratuity row per client. Each instance keeps its own table and DataPresent flag,
''' so constructing a new instance leaves the rows of existing instances untouched.
''' </summary>
Public Class ClsClientGratuityDetails2021
    ''' <summary>
    ''' True when a stored row was found for this instance's ParentRefId. False when the constructor
    ''' had to create a default row.
    ''' </summary>
    Public DataPresent As Boolean = True
    ''' <summary>
    ''' Read-only view of DataPresent. The field itself is public, so code elsewhere can still
    ''' change it without going through this property.
    ''' </summary>
    Public ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Holds dtGratuityDetails once the constructor has added it, under the table name
    ''' "RetirementBenefitGratuity". A DataTable can belong to only one DataSet at a time.
    ''' </summary>
    Public DSGratuity As DataSet
    ''' <summary>
    ''' Every property below reads and writes only row 0 of this table. The field is public, so
    ''' callers can replace or clear it; after a clear, getters fall back to defaults and setters
    ''' throw.
    ''' </summary>
    Public dtGratuityDetails As DataTable
    ''' <summary>
    ''' Looks up the summary ID stored for a ParentRefId. If the query fails for any reason,
    ''' including no matching row, it returns a freshly generated GUID instead. Callers therefore
    ''' cannot tell an existing ID from a new one.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Dim results As String
        Try
            ' Single quotes are doubled before the value is put into the SQL literal, so a'b
            ' becomes 'a''b'. When no row matches, Rows(0) throws and control moves to the Catch.
            ' A DBNull ID comes back as an empty string.
            results = ClsDLDataManager.ReturnDT("Select ID from RetirementBenefitGratuitySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            results = System.Guid.NewGuid.ToString
        End Try
        Return results
    End Function

    ''' <summary>
    ''' Loads the gratuity row for ParentRefId, or builds an unsaved default row when none exists.
    ''' In both cases the table is then added to DSGratuity, so callers always see at least one row.
    ''' </summary>
    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        DSGratuity = New DataSet
        ' The query returns every stored row for ParentRefId. When there are several, only the
        ' first is ever read or written through the properties.
        dtGratuityDetails = ClsDLDataManager.ReturnDT("Select * from RetirementBenefitGratuity WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
        dtGratuityDetails.TableName = "RetirementBenefitGratuity"
        ' Set on every load; cleared below when no stored row is found.
        DataPresent = True
        ' Runs only when nothing is stored. The column assignments below depend on the returned
        ' table carrying these columns. A missing column would make the indexer throw an
        ' ArgumentException.
        If dtGratuityDetails.Rows.Count = 0 Then
            dtGratuityDetails.Clear()
            ' Adds an empty row whose columns start as DBNull. Only the columns set below get
            ' values. The rest stay DBNull and read back as 0, "" or False through the getters.
            dtGratuityDetails.Rows.Add()
            dtGratuityDetails.Rows(0)("ParentRefId") = ParentRefId
            ' This new ID exists only in memory. Nothing in this class writes the row to the
            ' database.
            dtGratuityDetails.Rows(0)("ID") = System.Guid.NewGuid.ToString
            ' Flags are stored as the integer 0, in the same numeric form the Boolean setters
            ' write.
            dtGratuityDetails.Rows(0)("IsServiceLengthComputed") = 0
            dtGratuityDetails.Rows(0)("IsLastDrawnSalaryComputed") = 0
            dtGratuityDetails.Rows(0)("IsLast10MonthAvgSalaryComputed") = 0
            dtGratuityDetails.Rows(0)("IsLast10MonthAvgSalaryAutoEntry") = 0

            ' The three establishment flags and IsComputed also start at 0, so their getters
            ' return False.
            dtGratuityDetails.Rows(0)("IsCoveredUnderPaymentOfGratuityAct1972") = 0
            dtGratuityDetails.Rows(0)("IsSeasonalEstablishment") = 0
            dtGratuityDetails.Rows(0)("IsWagesBasedOnPieceRate") = 0
            dtGratuityDetails.Rows(0)("IsComputed") = 0
            ' Created and Updated fields start with the same user and the same date, so a new row
            ' looks as if it was never edited.
            dtGratuityDetails.Rows(0)("CreatedBy") = strUsr
            dtGratuityDetails.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtGratuityDetails.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtGratuityDetails.Rows(0)("UpdatedBy") = strUsr
            dtGratuityDetails.Rows(0)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        ' Adding the table here means it cannot be added to another DataSet while it stays in this
        ' one.
        DSGratuity.Tables.Add(dtGratuityDetails)

    End Sub

    ''' <summary>
    ''' Every getter checks Rows.Count and maps DBNull to a default through IIf. IIf evaluates both
    ''' branches, but reading a DBNull cell does not throw, so this is harmless here. Setters skip
    ''' the count check and rely on the constructor having left at least one row.
    ''' </summary>
    Public Property GratuityReceived() As Double
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityDetails.Rows(0)("GratuityReceived")), 0, dtGratuityDetails.Rows(0)("GratuityReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            ' Assigns the Double directly. The column's own type decides how the value is
            ' converted on storage.
            dtGratuityDetails.Rows(0)("GratuityReceived") = value
        End Set
    End Property
    Public Property GratuityExempted() As Double
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityDetails.Rows(0)("GratuityExempted")), 0, dtGratuityDetails.Rows(0)("GratuityExempted")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtGratuityDetails.Rows(0)("GratuityExempted") = value

        End Set
    End Property


    Public Property IsCoveredUnderPaymentOfGratuityAct1972() As Boolean
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' Convert.ToBoolean returns True for any nonzero number. That covers the -1 the
                ' setter writes as well as a stored 1.
                Return Convert.ToBoolean(IIf(IsDBNull(dtGratuityDetails.Rows(0)("IsCoveredUnderPaymentOfGratuityAct1972")), 0, dtGratuityDetails.Rows(0)("IsCoveredUnderPaymentOfGratuityAct1972")))
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' CInt(True) is -1 in Visual Basic, so this stores -1 for True and 0 for False.
            dtGratuityDetails.Rows(0)("IsCoveredUnderPaymentOfGratuityAct1972") = CInt(value)
        End Set
    End Property


    Public Property IsSeasonalEstablishment() As Boolean
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtGratuityDetails.Rows(0)("IsSeasonalEstablishment")), 0, dtGratuityDetails.Rows(0)("IsSeasonalEstablishment")))
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' Uses the same -1 / 0 encoding as the other Boolean setters.
            dtGratuityDetails.Rows(0)("IsSeasonalEstablishment") = CInt(value)
        End Set
    End Property

    Public Property IsWagesBasedOnPieceRate() As Boolean
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtGratuityDetails.Rows(0)("IsWagesBasedOnPieceRate")), 0, dtGratuityDetails.Rows(0)("IsWagesBasedOnPieceRate")))
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' Uses the same -1 / 0 encoding. The getter reads any nonzero value as True.
            dtGratuityDetails.Rows(0)("IsWagesBasedOnPieceRate") = CInt(value)
        End Set
    End Property
    Public Property JoiningDate() As String
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' Returns Convert.ToString of whatever is stored, with no parsing or reformatting.
                ' A DBNull value becomes "".
                Return Convert.ToString(IIf(IsDBNull(dtGratuityDetails.Rows(0)("JoiningDate")), "", dtGratuityDetails.Rows(0)("JoiningDate")))
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            ' The value passes through ConvertDateForSQL before it is stored. The getter does not
            ' undo that conversion, so the text read back may not match the text set.
            dtGratuityDetails.Rows(0)("JoiningDate") = ConvertDateForSQL(value)
        End Set
    End Property
    Public Property RetirementDate() As String
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToString(IIf(IsDBNull(dtGratuityDetails.Rows(0)("RetirementDate")), "", dtGratuityDetails.Rows(0)("RetirementDate")))
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            ' Stored through ConvertDateForSQL, just like JoiningDate.
            dtGratuityDetails.Rows(0)("RetirementDate") = ConvertDateForSQL(value)
        End Set
    End Property
    Public Property ServiceLengthYear() As Integer
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' Convert.ToInt16 limits the stored value to the range -32768 to 32767. A larger
                ' number such as 40000 throws an OverflowException even though the property type
                ' is Integer.
                Return Convert.ToInt16(IIf(IsDBNull(dtGratuityDetails.Rows(0)("ServiceLengthYear")), 0, dtGratuityDetails.Rows(0)("ServiceLengthYear")))
            Else
                Return 0
            End If
        End Get
        Set(value As Integer)
            dtGratuityDetails.Rows(0)("ServiceLengthYear") = value
        End Set
    End Property

    Public Property ServiceLengthMonth() As Integer
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' Has the same Int16 range limit as ServiceLengthYear.
                Return Convert.ToInt16(IIf(IsDBNull(dtGratuityDetails.Rows(0)("ServiceLengthMonth")), 0, dtGratuityDetails.Rows(0)("ServiceLengthMonth")))
            Else
                Return 0
            End If
        End Get
        Set(value As Integer)
            dtGratuityDetails.Rows(0)("ServiceLengthMonth") = value
        End Set
    End Property
    Public Property ServiceLengthDays() As Integer
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' Has the same Int16 range limit as ServiceLengthYear.
                Return Convert.ToInt16(IIf(IsDBNull(dtGratuityDetails.Rows(0)("ServiceLengthDays")), 0, dtGratuityDetails.Rows(0)("ServiceLengthDays")))
            Else
                Return 0
            End If
        End Get
        Set(value As Integer)
            dtGratuityDetails.Rows(0)("ServiceLengthDays") = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as False on a default row because the constructor writes 0 to this column.
    ''' </summary>
    Public Property IsServiceLengthComputed() As Boolean
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtGratuityDetails.Rows(0)("IsServiceLengthComputed")), 0, dtGratuityDetails.Rows(0)("IsServiceLengthComputed")))
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtGratuityDetails.Rows(0)("IsServiceLengthComputed") = CInt(value)
        End Set
    End Property
    Public Property LastDrawnSalary() As Double
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' A DBNull value reads as 0, so an unset salary cannot be told apart from a stored
                ' zero.
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityDetails.Rows(0)("LastDrawnSalary")), 0, dtGratuityDetails.Rows(0)("LastDrawnSalary")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtGratuityDetails.Rows(0)("LastDrawnSalary") = value
        End Set
    End Property
    Public Property LastDrawnSalaryDetailWage() As Double
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' Read and written independently of LastDrawnSalary. Nothing here keeps the two
                ' values in step.
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityDetails.Rows(0)("LastDrawnSalaryDetailWage")), 0, dtGratuityDetails.Rows(0)("LastDrawnSalaryDetailWage")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtGratuityDetails.Rows(0)("LastDrawnSalaryDetailWage") = value
        End Set
    End Property
    Public Property IsLastDrawnSalaryComputed() As Boolean
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtGratuityDetails.Rows(0)("IsLastDrawnSalaryComputed")), 0, dtGratuityDetails.Rows(0)("IsLastDrawnSalaryComputed")))
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' Uses the -1 / 0 encoding and starts at 0 on a default row.
            dtGratuityDetails.Rows(0)("IsLastDrawnSalaryComputed") = CInt(value)
        End Set
    End Property
    Public Property ExemptionClaimed() As Double
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' A DBNull value reads back as 0.
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityDetails.Rows(0)("ExemptionClaimed")), 0, dtGratuityDetails.Rows(0)("ExemptionClaimed")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtGratuityDetails.Rows(0)("ExemptionClaimed") = value

        End Set
    End Property

    Public Property Last10MonthAvgSalary() As Double
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                ' Stored as given. Nothing in this class derives this value from other fields.
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityDetails.Rows(0)("Last10MonthAvgSalary")), 0, dtGratuityDetails.Rows(0)("Last10MonthAvgSalary")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtGratuityDetails.Rows(0)("Last10MonthAvgSalary") = value
        End Set
    End Property
    Public Property IsLast10MonthAvgSalaryComputed() As Boolean
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtGratuityDetails.Rows(0)("IsLast10MonthAvgSalaryComputed")), 0, dtGratuityDetails.Rows(0)("IsLast10MonthAvgSalaryComputed")))
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' Uses the -1 / 0 encoding and starts at 0 on a default row.
            dtGratuityDetails.Rows(0)("IsLast10MonthAvgSalaryComputed") = CInt(value)
        End Set
    End Property
    Public Property IsLast10MonthAvgSalaryAutoEntry() As Boolean
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtGratuityDetails.Rows(0)("IsLast10MonthAvgSalaryAutoEntry")), 0, dtGratuityDetails.Rows(0)("IsLast10MonthAvgSalaryAutoEntry")))
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' Starts at 0 on a default row, like the other Last10MonthAvgSalary flag.
            dtGratuityDetails.Rows(0)("IsLast10MonthAvgSalaryAutoEntry") = CInt(value)
        End Set
    End Property


    Public Property IsComputed() As Boolean
        Get
            If dtGratuityDetails.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtGratuityDetails.Rows(0)("IsComputed")), 0, dtGratuityDetails.Rows(0)("IsComputed")))
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' Uses the -1 / 0 encoding. The getter reads it as False on a default row, where the
            ' constructor wrote 0.
            dtGratuityDetails.Rows(0)("IsComputed") = CInt(value)
        End Set
    End Property
End Class
