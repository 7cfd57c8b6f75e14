''' <summary>
''' Loads the per-period rows for movable asset use into DataTables and exposes each column through
''' indexed properties that read and write those rows. The first class loads
''' PerquisiteUseOfMovableAsset rows for one summary ID and pads the table to at least 24 rows. The
''' second class loads PerquisiteUseOfMovableAssetInfo rows and creates twelve when none exist. Each
''' constructor also reloads a Shared AssetTypeDevice list and adds its table to the instance's
''' DataSet, so the DataSet holds the same table object that the properties edit. Getters return 0,
''' False or an empty string for a missing row or a null cell, while setters write straight into the
''' row.
''' </summary>
Public Class ClsClientUseOfMovableAssetPerquisiteDetails2021
	''' <summary>
	''' Each instance holds its own table. Properties read the table loaded by this
	''' instance's constructor.
	''' </summary>
	Public PerquisiteUseOfMovPerquisiteMView As DataTable
	''' <summary>
	''' Returns the ID of the first PerquisiteUseOfMovableAssetSummary row whose ParentRefId
	''' matches. Any exception, including an empty result where Rows(0) fails, yields a new random
	''' GUID instead, so the caller always gets a string but cannot tell a found ID from a fresh
	''' one.
	''' </summary>
	Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String

		Try
			' Replace doubles every single quote so the value stays inside the quoted SQL literal;
			' for example a'b is sent as a''b.
			Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteUseOfMovableAssetSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
		Catch ex As Exception
			Return Guid.NewGuid.ToString
		End Try
	End Function
	Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
		' FacilityProvider is Shared, so this reload replaces the device list for every instance
		' of this class, and the latest constructor call decides what FacilityProvidertypes
		' returns.
		FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM AssetTypeDevice")
		FacilityProvider.TableName = "AssetTypeDeviceProvider"
		PerquisiteUseOfMovPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteUseOfMovableAsset where PerquisiteUseOfMovableAssetSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
		PerquisiteUseOfMovPerquisiteMView.TableName = "PerquisiteUseOfMovableAsset"
		' An empty result gets 24 fresh rows; otherwise the Else branch tops the loaded rows up to
		' 24. Either way at least 24 rows exist afterwards, which lets the unchecked setters below
		' address indices 0 to 23.
		If PerquisiteUseOfMovPerquisiteMView.Rows.Count = 0 Then
			PerquisiteUseOfMovPerquisiteMView.Clear()
			For i As Integer = 1 To 24
				PerquisiteUseOfMovPerquisiteMView.Rows.Add()
				' Each new row gets the summary ID, a new GUID as its key, IsPerquisiteComputed 0
				' and user and date stamps; every other column stays DBNull, which the getters
				' read as 0 or an empty string.
				PerquisiteUseOfMovPerquisiteMView.Rows(i - 1)("PerquisiteUseOfMovableAssetSummaryId") = ParentRefId
				PerquisiteUseOfMovPerquisiteMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
				PerquisiteUseOfMovPerquisiteMView.Rows(i - 1)("IsPerquisiteComputed") = 0
				PerquisiteUseOfMovPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
				' ToShortDateString keeps only the date, so the created and updated stamps carry
				' today's date with no time of day.
				PerquisiteUseOfMovPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
				PerquisiteUseOfMovPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
				PerquisiteUseOfMovPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
			Next

		Else
			Dim intEnd As Integer = PerquisiteUseOfMovPerquisiteMView.Rows.Count
			' Pads from the current count: with 20 loaded rows the loop runs for indices 20 to 23
			' and adds four rows; with 24 or more it does not run. Rows.Add appends, so index
			' nRecord is the row just added.
			For nRecord As Integer = intEnd To 23
				PerquisiteUseOfMovPerquisiteMView.Rows.Add()
				PerquisiteUseOfMovPerquisiteMView.Rows(nRecord)("PerquisiteUseOfMovableAssetSummaryId") = ParentRefId
				PerquisiteUseOfMovPerquisiteMView.Rows(nRecord)("ID") = Guid.NewGuid.ToString
				PerquisiteUseOfMovPerquisiteMView.Rows(nRecord)("IsPerquisiteComputed") = 0
				PerquisiteUseOfMovPerquisiteMView.Rows(nRecord)("CreatedBy") = strUsr
				PerquisiteUseOfMovPerquisiteMView.Rows(nRecord)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
				PerquisiteUseOfMovPerquisiteMView.Rows(nRecord)("UpdatedBy") = strUsr
				PerquisiteUseOfMovPerquisiteMView.Rows(nRecord)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
			Next

		End If
		' The table is added under the name set above, so PerquisiteUseOfMovableAsset is its key
		' inside DSUMAPerquisite.
		DSUMAPerquisite.Tables.Add(PerquisiteUseOfMovPerquisiteMView)
	End Sub

	Public ReadOnly Property FacilityProvidertypes() As DataTable
		Get
			Return FacilityProvider
		End Get
	End Property

	''' <summary>
	''' Default property, so an instance can be indexed directly. The index is a zero-based row
	''' position, not a looked-up period value.
	''' </summary>
	Default Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
		Get
			' An index at or past the row count returns False rather than throwing; a negative
			' index passes this check and the row lookup throws.
			If PerquisiteUseOfMovPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CBool(IIf(IsDBNull(PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed")), 0, PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed")))
			Else
				Return False
			End If
		End Get
		Set(ByVal Value As Boolean)
			' CDbl(True) is -1 in Visual Basic, so True is written as -1 and False as 0; the
			' getter's CBool maps any non-zero value back to True. Unlike the getter, there is no
			' bounds check here, so an index past the last row throws.
			PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed") = CDbl(Value)
		End Set
	End Property

	Public Property MonthlyRentPaidByEmployer(ByVal PeriodTypeID As Integer) As Double
		Get
			If PerquisiteUseOfMovPerquisiteMView.Rows.Count > PeriodTypeID Then
				' A DBNull cell reads as 0, so an unset amount cannot be told apart from an
				' explicit zero.
				Return CDbl(IIf(IsDBNull(PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("RentPaidByEmployer")), 0, PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("RentPaidByEmployer")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			' The setters in this class all write without a bounds check; the constructor's
			' padding is what makes indices 0 to 23 valid.
			PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("RentPaidByEmployer") = Value
		End Set
	End Property

	Public Property MonthlyActualCostOfAsset(ByVal PeriodTypeID As Integer) As Double
		Get
			If PerquisiteUseOfMovPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CDbl(IIf(IsDBNull(PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("ActualCostOfAsset")), 0, PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("ActualCostOfAsset")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("ActualCostOfAsset") = Value
		End Set
	End Property
	Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
		Get
			If PerquisiteUseOfMovPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CStr(IIf(IsDBNull(PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")), "", PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")))
			Else
				Return ""
			End If
		End Get
		Set(ByVal Value As String)
			PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName") = Value
		End Set
	End Property

	''' <summary>
	''' The type ID is exposed as Double, so a stored integer such as 3 comes back as 3.0.
	''' </summary>
	Public Property MonthlyMovableAssetTypeId(ByVal PeriodTypeID As Integer) As Double
		Get
			If PerquisiteUseOfMovPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CDbl(IIf(IsDBNull(PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("MovableAssetTypeId")), 0, PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("MovableAssetTypeId")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("MovableAssetTypeId") = Value
		End Set
	End Property

	Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
		Get
			If PerquisiteUseOfMovPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CDbl(IIf(IsDBNull(PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")), 0, PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee") = Value
		End Set
	End Property

	Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
		Get
			If PerquisiteUseOfMovPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CDbl(IIf(IsDBNull(PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")), 0, PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue") = Value
		End Set
	End Property
	Public ReadOnly Property PerquisiteUseOfMovableAssetUniqID(ByVal PeriodTypeID As Integer) As String
		Get
			If PerquisiteUseOfMovPerquisiteMView.Rows.Count > PeriodTypeID Then
				' Returns the row's key as text; for a padded row this is the GUID made in the
				' constructor.
				Return CStr(PerquisiteUseOfMovPerquisiteMView.Rows(PeriodTypeID)("ID"))
			Else
				Return ""
			End If
		End Get
	End Property
	''' <summary>
	''' Holds only the table added by the constructor; as an instance field initializer it is
	''' created before the constructor body runs.
	''' </summary>
	Public DSUMAPerquisite As New DataSet
	Public Shared FacilityProvider As DataTable
End Class

Public Class ClsClientUseOfMovableAssetInfoPerquisiteDetails2021

	Public dtUseOfMovableAssetPerquisiteMView As DataTable
	''' <summary>
	''' Goes through two levels: it finds the summary IDs for ParentRefId, then returns the ID of
	''' the first PerquisiteUseOfMovableAsset row under any of them. As with the lookup above, no
	''' match or any failure returns a new GUID.
	''' </summary>
	Public Shared Function GetParentParentRefIDBySalaryID(ParentRefId As String) As String

		Try
			Return ClsDLDataManager.ReturnDT("SELECT ID " &
								  "FROM PerquisiteUseOfMovableAsset " &
								  "WHERE PerquisiteUseOfMovableAssetSummaryId IN" &
								  "(Select ID from PerquisiteUseOfMovableAssetSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "')").Rows(0)("ID").ToString
		Catch ex As Exception
			Return Guid.NewGuid.ToString
		End Try
	End Function

	''' <summary>
	''' Both parentRefID and PerquisiteName must be non-blank after trimming for the table to load.
	''' parentRefID is the summary ID used in the query, and PerquisiteName is written into every
	''' created row. A Nothing argument throws at its Trim call.
	''' </summary>
	Public Sub New(ByVal parentRefID As String, ByVal gCurrentUserID As String, ByVal PerquisiteName As String, ByVal v As Boolean)
		FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM AssetTypeDevice")
		FacilityProvider.TableName = "FacilityProvider"
		' On an early exit, FacilityProvider has already been reloaded, but the monthly
		' table stays Nothing. The DataSet also stays empty.
		If parentRefID.Trim = "" Then Exit Sub
		If PerquisiteName.Trim = "" Then Exit Sub
		strParentRefID = parentRefID
		strUsr = gCurrentUserID
		Me.PerquisiteName = PerquisiteName
		Me.v = v
		' The inner join keeps only rows whose PeriodTypeId exists in PeriodType, and rows with
		' PeriodTypeID 0 or below are dropped. Ordering by PeriodTypeID makes row position follow
		' period order, so index 0 is the lowest period present.
		dtUseOfMovableAssetPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteUseOfMovableAssetInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteUseOfMovableAssetSummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")

		dtUseOfMovableAssetPerquisiteMView.TableName = "PerquisiteUseOfMovableAssetInfo"
		' Only an empty result is filled, with twelve rows whose PeriodTypeID runs from 1 to 12,
		' so row index i-1 holds period i: index 0 is period 1 and index 11 is period 12. A result
		' that has some rows is kept as loaded, so the row count can be below 12.
		If dtUseOfMovableAssetPerquisiteMView.Rows.Count = 0 Then

			dtUseOfMovableAssetPerquisiteMView.Clear()
			For i As Integer = 1 To 12
				dtUseOfMovableAssetPerquisiteMView.Rows.Add()
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("PerquisiteName") = PerquisiteName.ToString
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("PerquisiteUseOfMovableAssetSummaryId") = parentRefID
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("PeriodTypeID") = i
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("IsAssetUsedInMonth") = 0
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
				dtUseOfMovableAssetPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
			Next

		End If
		' The table joins DSUseOfMovableAssetInfoPerquisite under the name
		' PerquisiteUseOfMovableAssetInfo set above.
		DSUseOfMovableAssetInfoPerquisite.Tables.Add(dtUseOfMovableAssetPerquisiteMView)

	End Sub

	Public ReadOnly Property FacilityProvidertypes() As DataTable
		Get
			Return FacilityProvider
		End Get
	End Property

	Default Public Property MonthlyMovableAssetTypeId(ByVal PeriodTypeID As Integer) As Double
		Get

			' Needs a constructor that got past its blank checks; otherwise the table is Nothing
			' and every getter and setter here throws NullReferenceException.
			If dtUseOfMovableAssetPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CDbl(IIf(IsDBNull(dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("MovableAssetTypeId")), 0, dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("MovableAssetTypeId")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("MovableAssetTypeId") = Value
		End Set
	End Property
	Public Property MonthlyIsAssetUsedInMonth(ByVal PeriodTypeID As Integer) As Boolean
		Get

			If dtUseOfMovableAssetPerquisiteMView.Rows.Count > PeriodTypeID Then
				' A DBNull usage flag reads as False.
				Return CBool(IIf(IsDBNull(dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("IsAssetUsedInMonth")), False, dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("IsAssetUsedInMonth")))
			Else
				Return False
			End If
		End Get
		Set(ByVal Value As Boolean)
			' Stores a Boolean directly, unlike the computed flag in the first class, which is
			' stored as -1 or 0.
			dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("IsAssetUsedInMonth") = CBool(Value)
		End Set
	End Property


	Public Property MonthlyRentPaidByEmployer(ByVal PeriodTypeID As Integer) As Double
		Get

			If dtUseOfMovableAssetPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CDbl(IIf(IsDBNull(dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("RentPaidByEmployer")), 0, dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("RentPaidByEmployer")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("RentPaidByEmployer") = Value
		End Set
	End Property
	Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
		Get

			If dtUseOfMovableAssetPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CDbl(IIf(IsDBNull(dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")), 0, dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee") = Value
		End Set
	End Property
	Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
		Get

			If dtUseOfMovableAssetPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CDbl(IIf(IsDBNull(dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")), 0, dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal Value As Double)
			dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue") = Value
		End Set
	End Property
	Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
		Get
			If dtUseOfMovableAssetPerquisiteMView.Rows.Count > PeriodTypeID Then
				Return CStr(IIf(IsDBNull(dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")), "", dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")))
			Else
				Return ""
			End If
		End Get
		Set(ByVal Value As String)
			dtUseOfMovableAssetPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName") = Value
		End Set
	End Property
	Public DSUseOfMovableAssetInfoPerquisite As New DataSet
	''' <summary>
	''' This Shared field is separate from the first class's field of the same name. Each
	''' constructor here replaces it for all instances of this class, under the table name
	''' FacilityProvider.
	''' </summary>
	Public Shared FacilityProvider As DataTable
	Private strParentRefID As String
	Private strUsr As String
	Private PerquisiteName As String
	Private v As Boolean
End Class
