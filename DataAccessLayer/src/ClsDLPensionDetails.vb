' Loads one employee's pension record for a year into DSSalary, lets callers read and change it
' through properties, works out the tax on it, and writes it to or deletes it from the database.
' Each constructor fills the main table, adds it to DSSalary, and only then calls newSalaryPart,
' which reads Salaryid back from that row to load six child DataTables. calculateSalaryDetails
' reads fld11, takes the slab tax from its own bands or from GetSalaryNewRegime2020, and stores it
' in fld12. It then hands text by reference to a per-year CalSurchargeAndRebate87A helper before
' it sets Ecess and SHEC. Date of birth and gender live only in fields that callers set, so
' callers must set them before calculating or calling Savesalary, which writes them to
' DeducteeMaster inside its transaction.
Imports GenricClass


''' <summary>
''' Holds one pension record in DSSalary. The main row lives in table "EmployeePensionDetails",
''' and the child tables are keyed by its Salaryid. Every row property reads and writes row 0 of
''' the main table.
''' </summary>
Public Class ClsDLPensionDetails
	''' <summary>
	''' Both constructors replace this with the loaded main table before anything reads it. The
	''' empty table created here is never added to DSSalary.
	''' </summary>
	Public DtSalary As New DataTable
	''' <summary>
	''' DtAllowances, Dtchapvia80C and dtChapVIAothers stay Nothing until newSalaryPart assigns
	''' them. After that each is the same instance that DSSalary holds, so a row edited through the
	''' field or through the matching Get function is the row Savesalary writes.
	''' </summary>
	Public DtAllowances As DataTable
	Public Dtchapvia80C As DataTable
	Public dtChapVIAothers As DataTable
	''' <summary>
	''' DOBEmp, DOjoin and GenderEmp are never read from a table by this class. They hold only what
	''' callers set through DateOfBirth, DateOfjoin and gender, and they start at the Date default
	''' and 0.
	''' </summary>
	Private DOBEmp As Date
	Private DOjoin As Date
	Private GenderEmp As Integer
	''' <summary>
	''' Every table is looked up here by name rather than through the fields. Renaming a DataTable,
	''' or removing it from DSSalary, would therefore break the row properties, the Get functions
	''' and Savesalary together.
	''' </summary>
	Public DSSalary As New DataSet
	''' <summary>
	''' These three start as empty tables, but newSalaryPart replaces each of them. The initial
	''' instances are never added to DSSalary.
	''' </summary>
	Public DtEmployeeHRAWithLandLordPAN As New DataTable()
	Public DtEmployeeHousePropertyLenderPAN As New DataTable()
	Public DtEmployeeSuperAnnuationAdditional As New DataTable()

	''' <summary>
	''' Doubles single quotes so the value can sit inside a quoted SQL literal. Nothing becomes
	''' an empty literal.
	''' </summary>
	Private Shared Function SqlText(ByVal value As String) As String
		' The guard is needed because calling Replace on Nothing would throw. Returning text lets
		' callers concatenate the result straight into a statement.
		If value Is Nothing Then Return ""
		' Example: a'b becomes a''b, which the database reads back as a'b inside the quotes. All
		' other characters pass through unchanged.
		Return value.Replace("'", "''")
	End Function

	''' <summary>
	''' Splits a comma list, trims spaces and surrounding quotes from each item, escapes it and
	''' quotes it again. For example, a, 'b' becomes 'a','b'. Nothing gives one empty literal so
	''' the IN clause stays well formed.
	''' </summary>
	Private Shared Function SqlInList(ByVal values As String) As String
		' The guard matters because Split on Nothing would throw. Callers such as
		' DeletePension2021 check the length first, so this path is only a fallback.
		If values Is Nothing Then Return "''"
		' Spaces are trimmed before quotes, so ' x ' padded outside the quotes gives 'x', while 'x
		' ' keeps its inner space and gives 'x '. Empty items survive as empty literals: a,,b
		' becomes 'a','','b', and the empty string alone becomes ''.
		Return String.Join(",", values.Split(","c).Select(Function(v) "'" & SqlText(v.Trim().Trim("'"c)) & "'"))
	End Function

	''' <summary>
	''' Loads one employee's record for a year into DSSalary (an empty Empid, a new entry, finds
	''' none). When no stored row matches, an unsaved row is added with a new GUID Salaryid and
	''' RecordFlag "O".
	''' </summary>
	Public Sub New(ByVal Empid As String, ByVal finyear As Integer, Optional Revised As Boolean = False)

			' Revised picks the source table for the main row and, through newSalaryPart, for
			' every child table. Apart from the fld1a filter, the two branches build the same
			' record.
			If Not Revised Then
				' Only rows with fld1a above 0 are taken from the unrevised table; the revised
				' query has no such filter.
				DtSalary = ReturnDT("Select * from EmployeePensionDetails where Empid='" & SqlText(Empid) & "' and FinYear=" & finyear & " and fld1a > 0")
				DtSalary.TableName = "EmployeePensionDetails"
				If DtSalary.Rows.Count = 0 Then
					' Rows.Add with no values leaves every other column DBNull. The numeric
					' getters read DBNull as 0 and the string getters read it as empty text.
					DtSalary.Rows.Add()
					DtSalary.Rows(0).Item("Empid") = Empid
					DtSalary.Rows(0).Item("finyear") = finyear
					' A fresh GUID means the child queries in newSalaryPart find no rows for this
					' record. It also means Savesalary's existence check finds no main row, so
					' Savesalary inserts rather than updates.
					DtSalary.Rows(0).Item("Salaryid") = System.Guid.NewGuid.ToString
					DtSalary.Rows(0).Item("RecordFlag") = "O"
				End If
				' The main table must be in DSSalary before newSalaryPart runs, because the
				' Salaryid it queries by is read from DSSalary.
				DSSalary.Tables.Add(DtSalary)
				newSalaryPart(Revised)
			Else
				DtSalary = ReturnDT("Select * from EmployeePensionDetailsRevised where Empid='" & SqlText(Empid) & "' and FinYear=" & finyear & " ")
				' The revised table takes the unrevised name, so every property and Savesalary
				' address it the same way.
				DtSalary.TableName = "EmployeePensionDetails"
				' When several stored rows match Empid and FinYear, they all stay in the table,
				' but only row 0 is visible through the properties and to the calculation.
				If DtSalary.Rows.Count = 0 Then
					DtSalary.Rows.Add()
					DtSalary.Rows(0).Item("Empid") = Empid
					DtSalary.Rows(0).Item("finyear") = finyear
					DtSalary.Rows(0).Item("Salaryid") = System.Guid.NewGuid.ToString
					DtSalary.Rows(0).Item("RecordFlag") = "O"
				End If
				DSSalary.Tables.Add(DtSalary)

				newSalaryPart(Revised)
			End If

	End Sub

	''' <summary>
	''' Loads by Salaryid. When nothing is found only RecordFlag is set. Empid and Salaryid then
	''' read as empty, and FinYear throws on read.
	''' </summary>
	Public Sub New(salaryid As String, Optional Revised As Boolean = False)
		' Here Revised only changes which tables are read. The query has no Empid or FinYear
		' filter, so the record is whichever row carries that salary id.
		If Not Revised Then
			DtSalary = ReturnDT("Select * from EmployeePensionDetails where salaryid='" & SqlText(salaryid) & "'")
			DtSalary.TableName = "EmployeePensionDetails"
		Else
			DtSalary = ReturnDT("Select * from EmployeePensionDetailsRevised where salaryid='" & SqlText(salaryid) & "'")
			DtSalary.TableName = "EmployeePensionDetails"
		End If

		' With no match, Salaryid reads as empty text. newSalaryPart then queries every child
		' table for salaryid='' and loads any rows stored with that empty id.
		If DtSalary.Rows.Count = 0 Then
			DtSalary.Rows.Add()
			DtSalary.Rows(0).Item("RecordFlag") = "O"
		End If
		DSSalary.Tables.Add(DtSalary)
		newSalaryPart(Revised)
	End Sub
	''' <summary>
	''' Loads the child tables for the current Salaryid and splits EmployeeChapVIADetails rows
	''' into Section &lt;&gt; 'Others' and 'Others'. Revised sources get the same DataTable
	''' names, so the getters below need no branch.
	''' </summary>
	Private Sub newSalaryPart(Optional Revised As Boolean = False)
		' Every query reads Salaryid through the property, which looks up row 0 of the main table
		' each time. All six tables are therefore keyed by the same value, provided nothing
		' changes it during this method.
		If Not Revised Then
			' Under standard SQL comparison with NULL, a row whose Section is NULL passes neither
			' the <> 'Others' test here nor the = 'Others' test below, so it loads into neither
			' table.
			Dtchapvia80C = ReturnDT("SELECT * FROM EmployeeChapVIADetails where [Section] <> 'Others' and salaryid='" & SqlText(Salaryid) & "'")
			' This DataTable name differs from the database table. That is why Savesalary has to
			' pass EmployeeChapVIADetails explicitly when it inserts these rows back.
			Dtchapvia80C.TableName = "SalaryDeduction80C"
			DSSalary.Tables.Add(Dtchapvia80C)

			dtChapVIAothers = ReturnDT("SELECT * FROM EmployeeChapVIADetails where [Section] ='Others'and salaryid='" & SqlText(Salaryid) & "'")
			dtChapVIAothers.TableName = "SalaryDeductionOthers"
			DSSalary.Tables.Add(dtChapVIAothers)
			' The remaining four DataTables take the same names as their database tables. This is
			' what lets Savesalary insert them without naming a target table.
			DtAllowances = ReturnDT("SELECT * FROM EmployeeAllowances where salaryid='" & SqlText(Salaryid) & "'")
			DtAllowances.TableName = "EmployeeAllowances"
			DSSalary.Tables.Add(DtAllowances)

			DtEmployeeHousePropertyLenderPAN = ReturnDT("SELECT * FROM EmployeeHousePropertyLenderPAN where salaryid='" & SqlText(Salaryid) & "'")
			DtEmployeeHousePropertyLenderPAN.TableName = "EmployeeHousePropertyLenderPAN"
			DSSalary.Tables.Add(DtEmployeeHousePropertyLenderPAN)


			DtEmployeeHRAWithLandLordPAN = ReturnDT("SELECT * FROM EmployeeHRAWithLandLordPAN where salaryid='" & SqlText(Salaryid) & "'")
			DtEmployeeHRAWithLandLordPAN.TableName = "EmployeeHRAWithLandLordPAN"
			DSSalary.Tables.Add(DtEmployeeHRAWithLandLordPAN)

			DtEmployeeSuperAnnuationAdditional = ReturnDT("SELECT * FROM EmployeeSuperAnnuationAdditional where salaryid='" & SqlText(Salaryid) & "'")
			DtEmployeeSuperAnnuationAdditional.TableName = "EmployeeSuperAnnuationAdditional"
			DSSalary.Tables.Add(DtEmployeeSuperAnnuationAdditional)
		Else


			' These are the same six queries against the Revised tables. The DataTable names match
			' the unrevised branch exactly, so once loaded, neither callers nor Savesalary can
			' tell the sources apart.
			Dtchapvia80C = ReturnDT("SELECT * FROM EmployeeChapVIADetailsRevised where [Section] <> 'Others' and salaryid='" & SqlText(Salaryid) & "'")
			Dtchapvia80C.TableName = "SalaryDeduction80C"
			DSSalary.Tables.Add(Dtchapvia80C)

			dtChapVIAothers = ReturnDT("SELECT * FROM EmployeeChapVIADetailsRevised where [Section] ='Others'and salaryid='" & SqlText(Salaryid) & "'")
			dtChapVIAothers.TableName = "SalaryDeductionOthers"
			DSSalary.Tables.Add(dtChapVIAothers)
			DtAllowances = ReturnDT("SELECT * FROM EmployeeAllowancesRevised where salaryid='" & SqlText(Salaryid) & "'")
			DtAllowances.TableName = "EmployeeAllowances"
			DSSalary.Tables.Add(DtAllowances)

			DtEmployeeHousePropertyLenderPAN = ReturnDT("SELECT * FROM EmployeeHousePropertyLenderPANRevised where salaryid='" & SqlText(Salaryid) & "'")
			DtEmployeeHousePropertyLenderPAN.TableName = "EmployeeHousePropertyLenderPAN"
			DSSalary.Tables.Add(DtEmployeeHousePropertyLenderPAN)

			DtEmployeeHRAWithLandLordPAN = ReturnDT("SELECT * FROM EmployeeHRAWithLandLordPANRevised where salaryid='" & SqlText(Salaryid) & "'")
			DtEmployeeHRAWithLandLordPAN.TableName = "EmployeeHRAWithLandLordPAN"
			DSSalary.Tables.Add(DtEmployeeHRAWithLandLordPAN)

			DtEmployeeSuperAnnuationAdditional = ReturnDT("SELECT * FROM EmployeeSuperAnnuationAdditionalRevised where salaryid='" & SqlText(Salaryid) & "'")
			DtEmployeeSuperAnnuationAdditional.TableName = "EmployeeSuperAnnuationAdditional"
			DSSalary.Tables.Add(DtEmployeeSuperAnnuationAdditional)

		End If
	End Sub
	''' <summary>
	''' Both branches return the same table; the source table was chosen when the object was
	''' built.
	''' </summary>
	Public Function GetChapVIA80C(Optional Revised As Boolean = False) As DataTable
		If Not Revised Then
			Return DSSalary.Tables("SalaryDeduction80C")
		Else
			Return DSSalary.Tables("SalaryDeduction80C")
		End If
	End Function
	''' <summary>
	''' As with GetChapVIA80C, Revised does not change the result. The table returned is the live
	''' instance in DSSalary, so rows added or edited through it are what Savesalary later writes.
	''' </summary>
	Public Function GetChapVIAOther(Optional Revised As Boolean = False) As DataTable
		If Not Revised Then
			Return DSSalary.Tables("SalaryDeductionOthers")
		Else
			Return DSSalary.Tables("SalaryDeductionOthers")
		End If
	End Function
	''' <summary>
	''' Returns the allowance rows loaded for the current Salaryid. newSalaryPart always adds this
	''' table, so after construction the lookup by name finds it.
	''' </summary>
	Public Function GetEmpAllowance(Optional Revised As Boolean = False) As DataTable
		If Not Revised Then
			Return (DSSalary.Tables("EmployeeAllowances"))
		Else
			Return (DSSalary.Tables("EmployeeAllowances"))
		End If
	End Function
	Public Function GetEmpHRAWithLandLordPAN(Optional Revised As Boolean = False) As DataTable
		If Not Revised Then
			Return DSSalary.Tables("EmployeeHRAWithLandLordPAN")
		Else
			Return (DSSalary.Tables("EmployeeHRAWithLandLordPAN"))
		End If
	End Function
	Public Function GetEmpHousePropertyLenderPAN(Optional Revised As Boolean = False) As DataTable
		If Not Revised Then
			Return DSSalary.Tables("EmployeeHousePropertyLenderPAN")
		Else
			Return (DSSalary.Tables("EmployeeHousePropertyLenderPAN"))
		End If
	End Function
	''' <summary>
	''' Like the other Get functions, this reads by DataTable name. It stays correct for a revised
	''' load because newSalaryPart gives the revised table this same name.
	''' </summary>
	Public Function GetEmpSuperAnnuationAdditional(Optional Revised As Boolean = False) As DataTable
		If Not Revised Then
			Return DSSalary.Tables("EmployeeSuperAnnuationAdditional")
		Else
			Return (DSSalary.Tables("EmployeeSuperAnnuationAdditional"))
		End If
	End Function
	''' <summary>
	''' This property only stores and returns DOjoin. No other member of this class reads it, and
	''' Savesalary does not write it to DeducteeMaster.
	''' </summary>
	Property DateOfjoin() As Date
		Get
			Return DOjoin
		End Get
		Set(ByVal value As Date)
			DOjoin = value
		End Set
	End Property
	''' <summary>
	''' The value is never loaded from the database. If callers leave it unset, it holds the Date
	''' default with year 1, so FinYear minus the birth year is about 2,000. That reaches the Is
	''' &gt; 59 and Is &gt; 79 cases in calculateSalaryDetails, which makes the person VS from
	''' FinYear 2011 unless Recstate is "2".
	''' </summary>
	Property DateOfBirth() As Date
		Get
			Return DOBEmp
		End Get
		Set(ByVal value As Date)
			DOBEmp = value
		End Set
	End Property
	''' <summary>
	''' Any stored value other than 0 or 1 reads as 0.
	''' </summary>
	Property gender() As Integer
		Get
			If GenderEmp = 0 Or GenderEmp = 1 Then
				Return GenderEmp
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Integer)
			GenderEmp = value
		End Set
	End Property
	''' <summary>
	''' The string properties share one pattern. Convert.ToString turns a DBNull column into empty
	''' text, and the setter indexes row 0 directly, so it throws if the table has no rows. Both
	''' constructors add a row when nothing is found, so that case only arises if a caller empties
	''' the table.
	''' </summary>
	Public Property Orgid() As String
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToString(DSSalary.Tables("EmployeePensionDetails").Rows(0)("Orgid"))
			Else
				Return ""
			End If
		End Get
		Set(ByVal value As String)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("Orgid") = value
		End Set
	End Property
	''' <summary>
	''' Empid also serves as the deducteeId in several places: getDeducteeDR uses it when no id is
	''' passed, and Savesalary, getTaxDeposit and the stored RecState lookups in the tax helpers all
	''' use it. It must match DeducteeMaster for those to find anything.
	''' </summary>
	Public Property Empid() As String
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToString(DSSalary.Tables("EmployeePensionDetails").Rows(0)("Empid"))
			Else
				Return ""
			End If
		End Get
		Set(ByVal value As String)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("Empid") = value
		End Set
	End Property
	''' <summary>
	''' The child queries in newSalaryPart and every delete and update in Savesalary key on this
	''' value. The setter changes only the main row, so child rows already loaded keep their own
	''' Salaryid column.
	''' </summary>
	Public Property Salaryid() As String
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToString(DSSalary.Tables("EmployeePensionDetails").Rows(0)("Salaryid"))
			Else
				Return ""
			End If
		End Get
		Set(ByVal value As String)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("Salaryid") = value
		End Set
	End Property
	''' <summary>
	''' The year branches in calculateSalaryDetails, the surcharge helpers and getTaxDeposit all
	''' read this property rather than a local copy. Changing FinYear between calls therefore
	''' changes which bands and tables apply.
	''' </summary>
	Public Property FinYear() As Integer
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				' Convert.ToUInt16 throws on DBNull and on values outside 0 to 65535.
				Return Convert.ToUInt16(DSSalary.Tables("EmployeePensionDetails").Rows(0)("FinYear"))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Integer)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("FinYear") = value
		End Set
	End Property

	''' <summary>
	''' Pattern shared by the numeric properties below: DBNull or a missing row reads as 0, and
	''' the setter needs row 0 to exist.
	''' </summary>
	Public Property fld1a() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				' IIf is an ordinary function, so both the 0 and the column value are evaluated
				' before the choice. That is harmless here because reading a DBNull item does not
				' throw, and the conversion only runs on the value IIf returns. A stored 12.5
				' reads as 12.5.
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1a")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1a")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			' The first constructor only loads unrevised rows with fld1a above 0. A record saved
			' with fld1a set to 0 is therefore not found again by Empid and year, and a fresh row
			' is created instead.
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1a") = value
		End Set
	End Property
	Public Property fld1b() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1b")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1b")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1b") = value
		End Set
	End Property

	Public Property fld1c() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1c")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1c")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld1c") = value
		End Set
	End Property
	Public Property fld2() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld2")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld2")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld2") = value
		End Set
	End Property
	Public Property fld4b() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld4b")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld4b")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld4b") = value
		End Set
	End Property
	Public Property fld4c() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld4c")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld4c")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld4c") = value
		End Set
	End Property
	Public Property PanFur() As Boolean
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				' Stored as "Y" or "N". DBNull reads False, and any other text than "N" reads
				' True.
				Return CBool(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("PanFur")), False, IIf(DSSalary.Tables("EmployeePensionDetails").Rows(0)("PanFur").ToString = "N", False, True)))
			Else
				Return False
			End If
		End Get
		Set(ByVal value As Boolean)
			' Only Y or N is ever written. Any other stored text, which the getter reads as True,
			' is replaced by Y or N on the next set.
			If value Then
				DSSalary.Tables("EmployeePensionDetails").Rows(0)("PanFur") = "Y"
			Else
				DSSalary.Tables("EmployeePensionDetails").Rows(0)("PanFur") = "N"
			End If
		End Set
	End Property
	Public Property regime115BAC() As Boolean
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then

				' Reading has a side effect: a blank or DBNull value is written back as "N",
				' which marks the row modified.
				If DSSalary.Tables("EmployeePensionDetails").Rows(0)("regime115BAC").ToString.Trim = "" Then
					DSSalary.Tables("EmployeePensionDetails").Rows(0)("regime115BAC") = "N"
				End If

				Return CBool(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("regime115BAC")), False, IIf(DSSalary.Tables("EmployeePensionDetails").Rows(0)("regime115BAC").ToString = "N", False, True)))
			Else
				Return False
			End If
		End Get
		Set(ByVal value As Boolean)
			' Like PanFur, only Y or N is stored. calculateSalaryDetails and the surcharge helpers
			' read regime115BAC repeatedly, so a row with a blank value has already been modified
			' by the time a calculation returns.
			If value Then
				DSSalary.Tables("EmployeePensionDetails").Rows(0)("regime115BAC") = "Y"
			Else
				DSSalary.Tables("EmployeePensionDetails").Rows(0)("regime115BAC") = "N"
			End If
		End Set
	End Property

	Public Property PrvEmpAmt() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("PrvEmpAmt")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("PrvEmpAmt")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("PrvEmpAmt") = value
		End Set
	End Property
	Public Property TotTaxDed() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("TotTaxDed")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("TotTaxDed")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("TotTaxDed") = value
		End Set
	End Property
	Public Property CapVI() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("CapVI")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("CapVI")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("CapVI") = value
		End Set
	End Property
	Public Property OTH() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("OTH")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("OTH")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("OTH") = value
		End Set
	End Property
	Public Property PrvTaxDed() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("PrvTaxDed")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("PrvTaxDed")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("PrvTaxDed") = value
		End Set
	End Property
	Public Property fld6() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld6")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld6")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			' Also writes fld6II, so the two columns match after every set.
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld6") = value
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld6II") = value

		End Set
	End Property
	Public Property fld7() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld7")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld7")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld7") = value

		End Set
	End Property
	Public Property fld8() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld8")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld8")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld8") = value
		End Set
	End Property
	Public Property fld10() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld10")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld10")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld10") = value
		End Set
	End Property
	''' <summary>
	''' fld11 is the only income figure the tax code reads. calculateSalaryDetails,
	''' GetSalaryNewRegime2020 and every surcharge helper take their bands from it, so it must be
	''' set before calculating.
	''' </summary>
	Public Property fld11() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld11")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld11")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld11") = value
		End Set
	End Property
	''' <summary>
	''' calculateSalaryDetails writes the slab tax here before any helper runs. The helpers read it
	''' back as both the surcharge base and the figure the rebate is taken from.
	''' </summary>
	Public Property fld12() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld12")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld12")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld12") = value
		End Set
	End Property
	''' <summary>
	''' Every branch of every helper assigns this, as does the 2009 to 2012 path.
	''' calculateSalaryDetails then adds it to the tax text to form Taxwithcess, the base for Ecess.
	''' </summary>
	Public Property surcharge() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("surcharge")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("surcharge")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("surcharge") = value
		End Set
	End Property
	''' <summary>
	''' This is written only at the end of calculateSalaryDetails, after surcharge. It comes from
	''' Taxwithcess, or from the reduced base on the new-regime branches from FinYear 2023.
	''' </summary>
	Public Property Ecess() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("Ecess")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("Ecess")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("Ecess") = value
		End Set
	End Property
	Public Property SHEC() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("SHEC")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("SHEC")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("SHEC") = value
		End Set
	End Property
	Public Property fld13III() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld13III")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld13III")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld13III") = value
		End Set
	End Property
	Public Property fld15() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld15")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld15")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld15") = value
		End Set
	End Property
	Public Property fld16() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld16")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld16")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld16") = value
		End Set
	End Property
	Public Property fld17() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld17")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld17")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld17") = value
		End Set
	End Property

	Public Property RowNo() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("RowNo")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("RowNo")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("RowNo") = value
		End Set
	End Property
	Public Property CreatedBy() As String
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToString(DSSalary.Tables("EmployeePensionDetails").Rows(0)("CreatedBy"))
			Else
				Return ""
			End If
		End Get
		Set(ByVal value As String)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("CreatedBy") = value
		End Set
	End Property
	Public Property CreatedOn() As DateTime
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				' Throws on DBNull. With no row, the fallback is 1 January 1900, and
				' LastUpdatedon follows the same rule.
				Return Convert.ToDateTime(DSSalary.Tables("EmployeePensionDetails").Rows(0)("CreatedOn"))
			Else
				Return CDate("01-01-1900")
			End If
		End Get
		Set(ByVal value As DateTime)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("CreatedOn") = value
		End Set
	End Property
	Public Property LastUpdatedby() As String
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToString(DSSalary.Tables("EmployeePensionDetails").Rows(0)("LastUpdatedby"))
			Else
				Return ""
			End If
		End Get
		Set(ByVal value As String)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("LastUpdatedby") = value
		End Set
	End Property
	Public Property LastUpdatedon() As Date
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDateTime(DSSalary.Tables("EmployeePensionDetails").Rows(0)("LastUpdatedon"))
			Else
				Return CDate("01-01-1900")
			End If
		End Get
		Set(ByVal value As Date)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("LastUpdatedon") = value
		End Set
	End Property
	Public Property fld16Edit() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld16Edit")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld16Edit")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld16Edit") = value
		End Set
	End Property
	Public Property RecordFlag() As String
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToString(DSSalary.Tables("EmployeePensionDetails").Rows(0)("RecordFlag"))
			Else
				' With no row the flag reads "O", the value given to new rows.
				Return "O"
			End If
		End Get
		Set(ByVal value As String)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("RecordFlag") = value
		End Set
	End Property
	''' <summary>
	''' No member of this class writes Rebate87A. The helpers apply the rebate to the tax text they
	''' hand back and leave this column as loaded.
	''' </summary>
	Public Property Rebate87A() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("Rebate87A")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("Rebate87A")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("Rebate87A") = value
		End Set
	End Property
	Public Property fld337A() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld337A")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld337A")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("fld337A") = value
		End Set
	End Property
	''' <summary>
	''' The setter stores the Boolean itself. Reading uses Convert.ToString, so a stored True gives
	''' the text True and reads True, while DBNull, False, or text such as 1 or Y reads False.
	''' </summary>
	Public Property IsStandardDeduction() As Boolean
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				' Only the exact text "True" reads True. With no row the default is True.
				Return IIf(Convert.ToString(DSSalary.Tables("EmployeePensionDetails").Rows(0)("IsStandardDeduction")) = "True", True, False)
			Else
				Return True
			End If
		End Get
		Set(ByVal value As Boolean)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("IsStandardDeduction") = value
		End Set
	End Property
	Public Property HPIncome() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("HPIncome")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("HPIncome")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("HPIncome") = value
		End Set
	End Property
	Public Property OtherSource1922B() As Double
		Get
			If DSSalary.Tables("EmployeePensionDetails").Rows.Count > 0 Then
				Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeePensionDetails").Rows(0)("OtherSource1922B")), 0, DSSalary.Tables("EmployeePensionDetails").Rows(0)("OtherSource1922B")))
			Else
				Return 0
			End If
		End Get
		Set(ByVal value As Double)
			DSSalary.Tables("EmployeePensionDetails").Rows(0)("OtherSource1922B") = value
		End Set
	End Property
	''' <summary>
	''' Falls back to Empid when no id is given. Returns Nothing for an empty id or on any
	''' exception; otherwise the caller owns the open reader. Revised runs the same
	''' DeducteeMaster query.
	''' </summary>
	Public Function getDeducteeDR(Optional SalDeducteeId As [String] = "", Optional Revised As Boolean = False) As OleDb.OleDbDataReader
		' The whole body is wrapped so that a failed query, or any error while building it, yields
		' Nothing rather than an exception. Callers must test for Nothing before reading.
		Try
			getDeducteeDR = Nothing

			' In Visual Basic, Nothing compares equal to empty text, so passing Nothing also falls
			' back to Empid. If Empid is empty as well, no query runs and the result stays
			' Nothing.
			If SalDeducteeId = "" Then SalDeducteeId = Empid
			If SalDeducteeId <> "" Then
				If Not Revised Then
					' The columns come back in this order: FirstName, DateofBirth, Gender, PAN,
					' DateofJoining, RecState. Callers that read by ordinal depend on it, and the
					' reader stays open until the caller closes it.
					getDeducteeDR = getDataReader("Select [FirstName],[DateofBirth],[Gender],[PAN],[DateofJoining],[RecState] from DeducteeMaster where deducteeId ='" & SqlText(SalDeducteeId) & "'")
				Else
					getDeducteeDR = getDataReader("Select [FirstName],[DateofBirth],[Gender],[PAN],[DateofJoining],[RecState] from DeducteeMaster where deducteeId ='" & SqlText(SalDeducteeId) & "'")
				End If
			End If
		Catch ex As Exception
			getDeducteeDR = Nothing
		End Try
	End Function

	''' <summary>
	''' Writes the main row and replaces every child row for the current Salaryid in one
	''' transaction. Every statement here names the non-Revised tables. Commit happens only when
	''' the insert or update and all five deletes report success.
	''' </summary>
	Public Function Savesalary(id As String, currentuser As String) As Boolean
		Savesalary = True
		Dim tnx As OleDb.OleDbTransaction = Nothing
		Dim arDeleteRows As ArrayList = New ArrayList()
		Dim rowcounter As Integer
		Dim dtCC As DataTable = New DataTable()
		Dim uid As String = Guid.NewGuid().ToString()
		' From here the result is decided by the insert or update below and then by the five
		' deletes. Each delete can only turn it False.
		Savesalary = False
		Dim dr As OleDb.OleDbDataReader
		' This existence check runs outside the transaction and decides between insert and
		' update.
		dr = getDataReader("select * from EmployeePensionDetails where salaryid='" & SqlText(Salaryid) & "'")
		dr.Read()
		Dim hasRow As Boolean = dr.HasRows
		dr.Close()

		' Commit and Rollback below call tnx directly, so this call has to leave tnx set. Only the
		' Catch guards against Nothing.
		attachTransaction(tnx)
		Try
			If (Not hasRow) Then
				' SaveObject and UpdateObject both receive the whole main table, the user and tnx.
				' The Where text passed to UpdateObject is built from the same Salaryid that the
				' existence check used.
				Savesalary = SaveObject(DSSalary.Tables("EmployeePensionDetails"), currentuser, 0, tnx, "")
			Else
				Savesalary = UpdateObject(DSSalary.Tables("EmployeePensionDetails"), currentuser, " Salaryid='" & SqlText(Salaryid) & "' ", "Salaryid", tnx, 0, "")
			End If

			' Clears the row states in every table once the main row is written.
			DSSalary.AcceptChanges()
			' With an empty table, Rows.Count - 1 is -1, so the For loop runs zero times and
			' nothing is collected.
			Dim intCount As Integer = DSSalary.Tables("SalaryDeduction80C").Rows.Count - 1
			' Child rows lacking Salaryid, Orgid, Rowid or Section are dropped before insert.
			' Indices are collected first and removed from the highest down so the lower ones
			' stay valid. For example, if 1 and 3 are collected, 3 is removed before 1.
			For intctr As Integer = 0 To intCount
				If Convert.ToString(DSSalary.Tables("SalaryDeduction80C").Rows(intctr)("Salaryid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeduction80C").Rows(intctr)("Orgid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeduction80C").Rows(intctr)("Rowid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeduction80C").Rows(intctr)("Section")) = "" Then
					arDeleteRows.Add(intctr)
				End If
			Next
			If arDeleteRows.Count > 0 Then
				rowcounter = arDeleteRows.Count - 1
				While rowcounter >= 0
					' RemoveAt takes the row out of the collection outright rather than marking it
					' Deleted. A removed row is gone from DSSalary and is not part of what
					' insertTable receives.
					DSSalary.Tables("SalaryDeduction80C").Rows.RemoveAt(arDeleteRows(rowcounter))
					rowcounter = rowcounter - 1
				End While
				' The list is reused for the Others table, so it is cleared here. Otherwise
				' leftover indices would be applied to the wrong table.
				arDeleteRows.Clear()

			End If

			Dim intCount1 As Integer = DSSalary.Tables("SalaryDeductionOthers").Rows.Count - 1
			For intctr As Integer = 0 To intCount1
				' The Others table does not require Section.
				If Convert.ToString(DSSalary.Tables("SalaryDeductionOthers").Rows(intctr)("Salaryid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeductionOthers").Rows(intctr)("Orgid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeductionOthers").Rows(intctr)("Rowid")) = "" Then
					arDeleteRows.Add(intctr)
				End If
			Next
			If arDeleteRows.Count > 0 Then
				rowcounter = arDeleteRows.Count - 1
				While rowcounter >= 0
					DSSalary.Tables("SalaryDeductionOthers").Rows.RemoveAt(arDeleteRows(rowcounter))
					rowcounter = rowcounter - 1
				End While
				arDeleteRows.Clear()
			End If
			' After this second AcceptChanges, every row left in DSSalary is Unchanged when the
			' inserts run, including rows that callers added or edited.
			DSSalary.AcceptChanges()

			' Delete then insert: the tables in memory are the full replacement set for this
			' Salaryid. One delete on EmployeeChapviaDetails clears the rows that both Chapter
			' VI-A tables reinsert below. A failed delete clears the result, so the work rolls
			' back.
			If Not executequery("Delete from EmployeeChapviaDetails where salaryid='" & SqlText(Salaryid) & "'", tnx) Then
				Savesalary = False
			End If
			If Not executequery("Delete from EmployeeAllowances where salaryid='" & SqlText(Salaryid) & "'", tnx) Then
				Savesalary = False
			End If
			' Each delete is checked on its own, so all five run even after one fails. A single
			' False is enough to roll everything back.
			If Not executequery("Delete from EmployeeHRAWithLandLordPAN where salaryid='" & SqlText(Salaryid) & "'", tnx) Then
				Savesalary = False
			End If
			If Not executequery("Delete from EmployeeHousePropertyLenderPAN where salaryid='" & SqlText(Salaryid) & "'", tnx) Then
				Savesalary = False
			End If
			If Not executequery("Delete from EmployeeSuperAnnuationAdditional where salaryid='" & SqlText(Salaryid) & "'", tnx) Then
				Savesalary = False
			End If
			' Both Chapter VI-A tables are written to EmployeeChapVIADetails. The other four
			' pass no table name, and their DataTable names match their database tables.
			insertTable(DSSalary.Tables("SalaryDeduction80C"), "Rowid", currentuser, tnx, "EmployeeChapVIADetails")
			insertTable(DSSalary.Tables("SalaryDeductionOthers"), "Rowid", currentuser, tnx, "EmployeeChapVIADetails")
			insertTable(DSSalary.Tables("EmployeeAllowances"), "Rowid", currentuser, tnx, "")
			insertTable(DSSalary.Tables("EmployeeHRAWithLandLordPAN"), "Rowid", currentuser, tnx, "")
			insertTable(DSSalary.Tables("EmployeeHousePropertyLenderPAN"), "Rowid", currentuser, tnx, "")
			insertTable(DSSalary.Tables("EmployeeSuperAnnuationAdditional"), "Rowid", currentuser, tnx, "")
			' A DateOfBirth left at the Date default of year 1 becomes 1 January 1900 before
			' the write, since year 1 plus 1899 years is 1900. This also changes DateOfBirth
			' on the object.
			If DateOfBirth.Year = 1 Then
				DateOfBirth = DateOfBirth.AddYears(1899)
			End If
			' Gender is written from the backing field, so a value other than 0 or 1 is stored
			' as given even though the gender property reads it as 0. The date goes in as
			' dd-MMM-yyyy text.
			executequery("Update DeducteeMaster set DateofBirth='" & Format(DateOfBirth, "dd-MMM-yyyy") & "' , Gender=" & GenderEmp & " where deducteeId='" & SqlText(Empid) & "'", tnx)

			' Every flag above has to stay True for a commit. The DeducteeMaster update just
			' before runs in the same transaction, so a rollback takes it back too, although its
			' own outcome does not affect the result.
			If Savesalary Then
				tnx.Commit()
			Else
				tnx.Rollback()
			End If
		Catch ex As Exception
			' After any rollback, DSSalary keeps its accepted state, the incomplete rows stay
			' removed, and DateOfBirth keeps any year adjustment. The in-memory object then
			' reflects the attempted save rather than the database.
			getErrorMsg(ex)
			Savesalary = False
			If tnx IsNot Nothing Then tnx.Rollback()
		End Try
	End Function
	''' <summary>
	''' Computes the yearly tax on fld11 and returns it. Along the way it writes fld12,
	''' surcharge, Ecess and SHEC. With round True amounts are whole; otherwise they are kept as
	''' "0.00" text. The age bands use DOBEmp, which this class does not load, so DateOfBirth
	''' must be set first.
	''' </summary>
	Public Function calculateSalaryDetails(round As Boolean, Optional Recstate As String = "") As Double
		Try
			calculateSalaryDetails = 0
			Dim totalrebatesec87A As Double = 0
			Dim taxableIncomeSec112 As Double = 0
			Dim taxableIncomeSec112II As Double = 0
			Dim taxableIncomeTotal As Double = 0
			Dim taxableIncomefoSec112 As Double = 0
			Dim taxableIncomeSec112III As Double = 0
			Dim taxableIncomeSec112offset As Double = 0
			Dim round1 As Double = 0
			Dim round2 As Double = 0
			Dim round3 As Double = 0
			Dim residualincome As Double = 0
			Dim employeedob As Date
			Dim EmployeeTaxCategory As String = ""

			' This is the only birth date the banding uses. If Savesalary has already run on an
			' unset date, it shows up here as year 1900, and any recent FinYear then makes the
			' person VS.
			employeedob = DOBEmp
			' Amounts are carried as text from here on. A Double such as a Math.Round result
			' becomes text on assignment, for example 172500 becomes "172500", and Val turns it
			' back into a number.
			Dim totaltaxAmount As String

			' FinYear is read through the property, so a DBNull year throws here and the Catch
			' returns 0 before any field is written.
			If FinYear >= 2009 Then
				Dim collectAge As Boolean = False
				' Age is taken as FinYear minus the birth year. At exactly 59, FinYear 2016
				' and later count the person as 60 when born before 2 April of that birth
				' year. The date text is converted to a Date at run time. Earlier years count
				' only births in January to March. Example for FinYear 2024: born 1 April 1965
				' counts, born 2 April 1965 does not.
				Select Case FinYear - employeedob.Year


					Case 59
						' For FinYear 2016 to 2025, each branch's cutoff lies in the birth year
						' FinYear minus 59: FinYear 2025 gives 1966 and FinYear 2019 gives 1960. A
						' birth before the second of April in that year counts as 60.
						If FinYear >= 2025 Then
							If employeedob < "02-Apr-1966" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear >= 2024 Then
							If employeedob < "02-Apr-1965" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear >= 2023 Then
							If employeedob < "02-Apr-1964" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear >= 2022 Then
							If employeedob < "02-Apr-1963" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear >= 2021 Then
							If employeedob < "02-Apr-1962" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear >= 2020 Then
							If employeedob < "02-Apr-1961" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear >= 2019 Then
							If employeedob < "02-Apr-1960" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear = 2018 Then
							If employeedob < "02-Apr-1959" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear = 2017 Then
							If employeedob < "02-Apr-1958" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						ElseIf FinYear = 2016 Then
							If employeedob < "02-Apr-1957" Then
								collectAge = True
							ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If
						Else
							' Before FinYear 2016 only the month decides. A birth on the first of
							' April in the birth year is not counted as 60 here, while from 2016
							' it is, because the later cutoffs compare against the second of
							' April.
							If employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
								collectAge = True
							Else
								collectAge = False
							End If

						End If
					Case Is > 59
						collectAge = True
					' Case Else covers differences below 59, including negative ones when the
					' birth year is after FinYear, so none of those is senior.
					Case Else
						collectAge = False

				End Select

				' Recstate "2" gives category G at any age or gender, and the GoTo skips the
				' rest of the banding. This test compares the exact text, while the later ones
				' use Val.
				If collectAge Then
					If Recstate = "2" Then
						EmployeeTaxCategory = "G"
						GoTo GoAhead
					End If
					If FinYear >= 2011 Then

						' The same boundary rule at 79 decides between VS and S, only from
						' FinYear 2011. Before 2011 every senior is S.
						Select Case FinYear - employeedob.Year
							' At exactly 79 the cutoff lies in the birth year FinYear minus 79,
							' for example 1946 for FinYear 2025, mirroring the test at 59 above.
							Case 79
								If FinYear >= 2025 Then
									If employeedob < "02-Apr-1946" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								ElseIf FinYear >= 2024 Then
									If employeedob < "02-Apr-1945" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								ElseIf FinYear >= 2023 Then
									If employeedob < "02-Apr-1944" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								ElseIf FinYear >= 2022 Then
									If employeedob < "02-Apr-1943" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								ElseIf FinYear >= 2021 Then
									If employeedob < "02-Apr-1942" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								ElseIf FinYear >= 2020 Then
									If employeedob < "02-Apr-1941" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If

								ElseIf FinYear >= 2019 Then
									If employeedob < "02-Apr-1940" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								ElseIf FinYear = 2018 Then
									If employeedob < "02-Apr-1939" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								ElseIf FinYear = 2017 Then
									If employeedob < "02-Apr-1938" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								ElseIf FinYear = 2016 Then
									If employeedob < "02-Apr-1937" Then
										EmployeeTaxCategory = "VS"
									ElseIf employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If
								Else
									If employeedob.Month = 1 Or employeedob.Month = 2 Or employeedob.Month = 3 Then
										EmployeeTaxCategory = "VS"
									Else
										EmployeeTaxCategory = "S"
									End If

								End If

							' Differences of 80 or more are always VS. Those from 59, when counted
							' as 60, up to 78 fall to Case Else as S.
							Case Is > 79
								EmployeeTaxCategory = "VS"

							Case Else
								EmployeeTaxCategory = "S"
						End Select

					Else
						EmployeeTaxCategory = "S"
					End If

				Else
					' Under 60, gender 1 gives W and everything else gives G. The gender
					' property already maps values other than 0 or 1 to 0.
					If gender = 1 Then
						' A woman with Recstate "2" is put in G rather than W. The jump to GoAhead
						' then skips only the assignment of W.
						If Recstate = "2" Then
							EmployeeTaxCategory = "G"
							GoTo GoAhead
						End If
						EmployeeTaxCategory = "W"
					Else
						' This branch takes gender 0, and any stored value that the gender
						' property maps to 0.
						EmployeeTaxCategory = "G"
					End If
				End If

			Else
				' Years before 2009 return 0 and write nothing.
				calculateSalaryDetails = 0
				Exit Function

			End If
GoAhead:

			' The three limits are the start of the lowest taxed band, the start of the 20%
			' band and the start of the 30% band. Is >= 2024 must stay ahead of Is >= 2014, or
			' later years would fall into the 2014 case. Both cases currently hold the same
			' figures. Val(Recstate) = 2 forces the G figures whatever category was chosen.
			Select Case FinYear
				' Example for FinYear 2010, category W, fld11 600,000: the 100,000 above 500,000
				' at 20% gives 20,000, and the 310,000 above 190,000 at 10% gives 31,000, for
				' 51,000. The cess at 2% and 1% is then 1,020 and 510.
				Case 2009
					If EmployeeTaxCategory = "S" Then
						' 2009 and 2010 have no VS figures; VS is only assigned from FinYear
						' 2011.
						taxableIncomefoSec112 = 240000
						taxableIncomeSec112 = 300000
						taxableIncomeSec112III = 500000
					ElseIf EmployeeTaxCategory = "W" Then
						taxableIncomefoSec112 = 190000
						taxableIncomeSec112 = 300000
						taxableIncomeSec112III = 500000
					ElseIf EmployeeTaxCategory = "G" Then
						taxableIncomefoSec112 = 160000
						taxableIncomeSec112 = 300000
						taxableIncomeSec112III = 500000
					End If
				Case 2010
					If EmployeeTaxCategory = "S" Then
						taxableIncomefoSec112 = 240000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 800000
					ElseIf EmployeeTaxCategory = "W" Then
						taxableIncomefoSec112 = 190000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 800000
					ElseIf EmployeeTaxCategory = "G" Then
						taxableIncomefoSec112 = 160000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 800000
					End If

				Case 2011
					If EmployeeTaxCategory = "VS" Then
						taxableIncomefoSec112 = 0
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 800000
					ElseIf EmployeeTaxCategory = "S" Then
						taxableIncomefoSec112 = 250000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 800000
					ElseIf EmployeeTaxCategory = "W" Then
						taxableIncomefoSec112 = 190000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 800000
					ElseIf EmployeeTaxCategory = "G" Then
						taxableIncomefoSec112 = 180000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 800000
					End If

				Case 2012, 2013 'changed for 2012-13


					' From 2012 the VS lowest limit equals the 20% limit, which matches VS
					' skipping the lowest band.
					If EmployeeTaxCategory = "VS" Then
						taxableIncomefoSec112 = 500000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "S" Then
						taxableIncomefoSec112 = 250000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "W" Then
						taxableIncomefoSec112 = 200000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "G" Then
						taxableIncomefoSec112 = 200000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					End If

					If Val(Recstate) = 2 Then
						taxableIncomefoSec112 = 200000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					End If

				Case Is >= 2024
					If EmployeeTaxCategory = "VS" Then
						taxableIncomefoSec112 = 500000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "S" Then
						taxableIncomefoSec112 = 300000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "W" Then
						taxableIncomefoSec112 = 250000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "G" Then
						taxableIncomefoSec112 = 250000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					End If

					If Val(Recstate) = 2 Then
						taxableIncomefoSec112 = 250000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					End If
				' FinYear 2014 to 2023 land here. Example for S in FinYear 2015, fld11 700,000:
				' 200,000 at 20% is 40,000, and 200,000 above 300,000 at 10% is 20,000, for
				' 60,000.
				Case Is >= 2014
					If EmployeeTaxCategory = "VS" Then
						taxableIncomefoSec112 = 500000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "S" Then
						taxableIncomefoSec112 = 300000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "W" Then
						taxableIncomefoSec112 = 250000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					ElseIf EmployeeTaxCategory = "G" Then
						taxableIncomefoSec112 = 250000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					End If

					If Val(Recstate) = 2 Then
						taxableIncomefoSec112 = 250000
						taxableIncomeSec112 = 500000
						taxableIncomeSec112III = 1000000
					End If
				Case Else
			End Select

			' Old-regime slab tax on fld11, worked top down: the part above
			' taxableIncomeSec112III at 30%, the next part down to taxableIncomeSec112 at 20%,
			' then the part above taxableIncomefoSec112. Example for FinYear 2020, category G,
			' fld11 1,200,000: 200,000 at 30% is 60,000, 500,000 at 20% is 100,000, 250,000 at
			' 5% is 12,500, for a total of 172,500.
			residualincome = fld11
			If residualincome - taxableIncomeSec112III > 0 Then
				round1 = residualincome - taxableIncomeSec112III
				round3 = round1 * 30 / 100
				residualincome = taxableIncomeSec112III
			Else
				round3 = 0
			End If


			' Example for VS, FinYear 2020, fld11 800,000: nothing lies above 1,000,000, so round3
			' is 0. The 300,000 above 500,000 at 20% gives round2 of 60,000, and because the
			' lowest band is skipped, the slab tax is 60,000.
			If residualincome - taxableIncomeSec112 > 0 Then
				round1 = residualincome - taxableIncomeSec112
				round2 = round1 * 20 / 100
				residualincome = taxableIncomeSec112
			Else
				round2 = 0
			End If

			' VS pays nothing below taxableIncomeSec112, because this band is skipped for VS
			' whatever taxableIncomefoSec112 holds.
			If EmployeeTaxCategory <> "VS" Then
				' Example for S in FinYear 2016, fld11 400,000: only this band applies, 100,000
				' above 300,000 at 10%, which gives 10,000.
				If residualincome - taxableIncomefoSec112 > 0 Then
					round1 = residualincome - taxableIncomefoSec112
					' The lowest band is 5% from FinYear 2017 and 10% before.
					If FinYear > 2016 Then
						taxableIncomeSec112II = round1 * 0.05
					Else
						taxableIncomeSec112II = round1 * 10 / 100
					End If
					residualincome = taxableIncomefoSec112

				Else
					taxableIncomeSec112II = 0
				End If
			End If


			If round = True Then
				' Under regime115BAC the slab amounts worked out above are discarded and the
				' new-regime table is used instead. That table returns "0.00" text, so fld12
				' can carry paise even on this rounded path.
				If regime115BAC = True Then
					totaltaxAmount = GetSalaryNewRegime2020()
				Else
					' Math.Round with no mode rounds halves to even, so a sum of 12,500.5 becomes
					' 12,500 and 12,501.5 becomes 12,502.
					totaltaxAmount = Math.Round(taxableIncomeSec112II + round2 + round3, 0)

				End If

				' Val reads the leading number from the text, so "40000.00" and "40000" both give
				' 40,000, and empty text gives 0.
				calculateSalaryDetails = Val(totaltaxAmount)
				' fld12 must be stored before the surcharge helpers run, because they read
				' fld12 and fld11, not totaltaxAmount.
				fld12 = calculateSalaryDetails
				If FinYear >= 2009 Then
					If FinYear >= 2013 Then
						' TempStr is ByRef, so each helper leaves totaltaxAmount either as
						' fld12 formatted "0.00" or as fld12 less the rebate. The cases must
						' stay in descending order because each one is an open-ended Is >=
						' test.
						Select Case FinYear
							Case Is >= 2025
								CalSurchargeAndRebate87A2025(EmployeeTaxCategory, totaltaxAmount)
							Case Is >= 2024
								CalSurchargeAndRebate87A2024(EmployeeTaxCategory, totaltaxAmount)
							Case Is >= 2023
								CalSurchargeAndRebate87A2023(EmployeeTaxCategory, totaltaxAmount)
							Case Is >= 2019
								CalSurchargeAndRebate87A2019(EmployeeTaxCategory, totaltaxAmount)
							Case Is >= 2017
								CalSurchargeAndRebate87A2017(EmployeeTaxCategory, totaltaxAmount)
							Case Else
								CalSurchargeAndRebate87AUpto2016(EmployeeTaxCategory, totaltaxAmount)
						End Select
					Else
						' For FinYear 2009 to 2012 no helper runs. The surcharge is 0, no rebate
						' is applied, and totaltaxAmount keeps the slab tax.
						surcharge = 0
					End If
				Else
					totaltaxAmount = Math.Round(fld12 * 0.1, 0)
					surcharge = Val(totaltaxAmount)
				End If

				Dim Taxwithcess As Double
				' Taxwithcess adds the tax after any rebate. The helper above rewrote
				' totaltaxAmount through its ByRef argument before this point.
				Taxwithcess = surcharge + Val(totaltaxAmount)
				' New regime from 2025 with Recstate below 2. The cess base is Taxwithcess
				' capped at the income above 1,200,000 and floored at 0. Example: fld11 of
				' 1,210,000 gives a slab tax of 61,500, so CessLess = 61,500 - 10,000 =
				' 51,500, surchargeLess = 10,000, and the cess is 400. At or below 1,200,000
				' the base clamps to 0. Once fld11 - 1,200,000 exceeds the tax, CessLess
				' floors at 0 and the whole tax becomes the base. Only Ecess and SHEC change
				' here; fld12 and the return value keep the full slab tax.
				If FinYear >= 2025 And regime115BAC = True And Val(Recstate) < 2 Then
					Dim surchargeLess As Double = 0
					Dim CessLess As Double = 0
					CessLess = (Val(Taxwithcess) - (Val(fld11) - 1200000))
					If CessLess < 0 Then CessLess = 0
					surchargeLess = Taxwithcess - CessLess
					surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
					' The stored RecState is read afresh here and is separate from the
					' Recstate argument. A value of 0 or 1 uses the capped base; any other
					' value takes 4% of the full Taxwithcess.
					Dim DeducteeRecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
					If Val(DeducteeRecState) = Val("1") Or Val(DeducteeRecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
						' AwayFromZero rounds a half upward, so 12.5 gives 13. The default
						' Math.Round would give 12.
						totaltaxAmount = Math.Round(surchargeLess * 0.04, 0, MidpointRounding.AwayFromZero)
					Else
						totaltaxAmount = Math.Round(Taxwithcess * 0.04, 0, MidpointRounding.AwayFromZero)
					End If

					surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
					Ecess = Val(totaltaxAmount)
					' Multiplying by 0 stores SHEC as 0 on this branch. The same holds on the 2024
					' and 2023 branches and on the FinYear > 2017 branch.
					totaltaxAmount = Math.Round(surchargeLess * 0 / 100, 0, MidpointRounding.AwayFromZero)
					SHEC = Val(totaltaxAmount)
				ElseIf FinYear >= 2024 And regime115BAC = True And Val(Recstate) < 2 Then
					Dim surchargeLess As Double = 0
					Dim CessLess As Double = 0
					' Example for FinYear 2024, fld11 710,000: the slab tax is 21,000, CessLess is
					' 21,000 - 10,000 = 11,000 and surchargeLess is 10,000, so Ecess is 400 when
					' the stored RecState is 0 or 1 and 840 otherwise. There is no floor on
					' CessLess here: at 650,000 the base goes negative and clamps to 0.
					If Val(fld11) <= 722220 Then
						CessLess = (Val(Taxwithcess) - (Val(fld11) - 700000))
						surchargeLess = Taxwithcess - CessLess
						surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
						Dim DeducteeRecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
						If Val(DeducteeRecState) = Val("1") Or Val(DeducteeRecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
							totaltaxAmount = Math.Round(surchargeLess * 0.04, 0, MidpointRounding.AwayFromZero)
						Else
							totaltaxAmount = Math.Round(Taxwithcess * 0.04, 0, MidpointRounding.AwayFromZero)
						End If
					Else
						' Above 722,220 the cess is 4% of the full Taxwithcess, and the stored
						' RecState is not consulted.
						surchargeLess = (Val(Taxwithcess))
						surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
						totaltaxAmount = Math.Round(surchargeLess * 0.04, 0, MidpointRounding.AwayFromZero)
					End If

					surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Math.Round(surchargeLess * 0 / 100, 0, MidpointRounding.AwayFromZero)
					SHEC = Val(totaltaxAmount)
				ElseIf FinYear >= 2023 And regime115BAC = True And Val(Recstate) < 2 Then
					Dim surchargeLess As Double = 0
					Dim CessLess As Double = 0
					' Example for FinYear 2023, fld11 710,000: the slab tax of 26,000 is above
					' 25,000, so CessLess is 16,000, the base is 10,000 and Ecess is 400. A tax of
					' 25,000 or less makes CessLess the whole tax, so the base and the cess are 0.
					' This branch does not read the stored RecState.
					If Val(Taxwithcess) > 25000 Then
						CessLess = (Val(Taxwithcess) - (Val(fld11) - 700000))

					Else
						CessLess = (Val(Taxwithcess))
					End If
					If CessLess < 0 Then CessLess = 0
					surchargeLess = Taxwithcess - CessLess
					surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
					totaltaxAmount = Math.Round(surchargeLess * 0.04, 0, MidpointRounding.AwayFromZero)
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Math.Round(surchargeLess * 0 / 100, 0, MidpointRounding.AwayFromZero)
					SHEC = Val(totaltaxAmount)

				ElseIf FinYear > 2017 Then
					' This branch covers FinYear 2018 onward on the old regime, and new-regime
					' records with Recstate 2 or more. Example: a Taxwithcess of 172,500 gives an
					' Ecess of 6,900 and an SHEC of 0.
					totaltaxAmount = Math.Round(Taxwithcess * 0.04, 0, MidpointRounding.AwayFromZero)
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Math.Round(Taxwithcess * 0 / 100, 0, MidpointRounding.AwayFromZero)
					SHEC = Val(totaltaxAmount)
				Else
					' FinYear 2017 and earlier split the cess into 2% Ecess and 1% SHEC. For a
					' Taxwithcess of 51,000 that is 1,020 and 510.
					totaltaxAmount = Math.Round(Taxwithcess * 0.02, 0, MidpointRounding.AwayFromZero)
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Math.Round(Taxwithcess * 0.01, 0, MidpointRounding.AwayFromZero)
					SHEC = Val(totaltaxAmount)
				End If



			Else

				' Unrounded path. It runs the same steps with amounts kept as two-decimal
				' text. Years 2017 to 2023 use the NotRound helpers, while 2024 and 2025 share
				' the rounded ones. The new-regime cess branches round to whole amounts in
				' both paths.
				If regime115BAC = True Then
					totaltaxAmount = GetSalaryNewRegime2020()
				Else
					' Format keeps two decimals, so a sum of 12,500.5 becomes "12500.50". Val
					' reads that back as 12,500.5, so fld12 keeps the fraction here.
					totaltaxAmount = Format(taxableIncomeSec112II + round2 + round3, "0.00")
				End If

				calculateSalaryDetails = Val(totaltaxAmount)
				fld12 = calculateSalaryDetails
				If FinYear >= 2009 Then
					If FinYear >= 2013 Then
						Select Case FinYear
							Case Is >= 2025
								CalSurchargeAndRebate87A2025(EmployeeTaxCategory, totaltaxAmount)
							Case Is >= 2024
								CalSurchargeAndRebate87A2024(EmployeeTaxCategory, totaltaxAmount)
							Case Is >= 2023
								CalSurchargeAndRebate87A2023NotRound(EmployeeTaxCategory, totaltaxAmount)
							Case Is >= 2019
								CalSurchargeAndRebate87A2019NotRound(EmployeeTaxCategory, totaltaxAmount)
							Case Is >= 2017
								CalSurchargeAndRebate87A2017NotRound(EmployeeTaxCategory, totaltaxAmount)
							Case Else
								CalSurchargeAndRebate87AUpto2016NotRound(EmployeeTaxCategory, totaltaxAmount)
						End Select
					Else
						' FinYear 2009 to 2012 again get no surcharge and no rebate, and
						' totaltaxAmount keeps the two-decimal slab tax.
						surcharge = 0
					End If
				Else
					totaltaxAmount = Format(fld12 * 0.1, "0.00")
					surcharge = Val(totaltaxAmount)
				End If
				Dim Taxwithcess As Double
				Taxwithcess = surcharge + Val(totaltaxAmount)
				' Same cess relief as the rounded path, with the same limits and the same
				' stored RecState test.
				If FinYear >= 2025 And regime115BAC = True And Val(Recstate) < 2 Then
					Dim surchargeLess As Double = 0
					Dim CessLess As Double = 0
					CessLess = (Val(Taxwithcess) - (Val(fld11) - 1200000))
					If CessLess < 0 Then CessLess = 0
					surchargeLess = Taxwithcess - CessLess
					surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
					Dim DeducteeRecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
					If Val(DeducteeRecState) = Val("1") Or Val(DeducteeRecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
						totaltaxAmount = Math.Round(surchargeLess * 0.04, 0, MidpointRounding.AwayFromZero)
					Else
						totaltaxAmount = Math.Round(Taxwithcess * 0.04, 0, MidpointRounding.AwayFromZero)
					End If

					surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Math.Round(surchargeLess * 0 / 100, 0, MidpointRounding.AwayFromZero)
					SHEC = Val(totaltaxAmount)
				ElseIf FinYear >= 2024 And regime115BAC = True And Val(Recstate) < 2 Then
					Dim surchargeLess As Double = 0
					Dim CessLess As Double = 0
					If Val(fld11) <= 722220 Then
						CessLess = (Val(Taxwithcess) - (Val(fld11) - 700000))
						surchargeLess = Taxwithcess - CessLess
						surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
						Dim DeducteeRecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
						If Val(DeducteeRecState) = Val("1") Or Val(DeducteeRecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
							totaltaxAmount = Math.Round(surchargeLess * 0.04, 0, MidpointRounding.AwayFromZero)
						Else
							totaltaxAmount = Math.Round(Taxwithcess * 0.04, 0, MidpointRounding.AwayFromZero)
						End If
					Else
						surchargeLess = (Val(Taxwithcess))
						surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
						totaltaxAmount = Math.Round(surchargeLess * 0.04, 0, MidpointRounding.AwayFromZero)
					End If

					surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Math.Round(surchargeLess * 0 / 100, 0, MidpointRounding.AwayFromZero)
					SHEC = Val(totaltaxAmount)
				ElseIf FinYear >= 2023 And regime115BAC = True And Val(Recstate) < 2 Then
					Dim surchargeLess As Double = 0
					Dim CessLess As Double = 0
					If Val(Taxwithcess) > 25000 Then
						CessLess = (Val(Taxwithcess) - (Val(fld11) - 700000))

					Else
						CessLess = (Val(Taxwithcess))
					End If
					If CessLess < 0 Then CessLess = 0
					surchargeLess = Taxwithcess - CessLess
					surchargeLess = IIf(surchargeLess < 0, 0, surchargeLess)
					totaltaxAmount = Math.Round(surchargeLess * 0.04, 0, MidpointRounding.AwayFromZero)
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Math.Round(surchargeLess * 0 / 100, 0, MidpointRounding.AwayFromZero)
					SHEC = Val(totaltaxAmount)

				ElseIf FinYear > 2017 Then
					' Example: a Taxwithcess of 10,001 gives an Ecess of 400.04 here, where the
					' rounded path would store 400.
					totaltaxAmount = Format(Taxwithcess * 0.04, "0.00")
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Format(Taxwithcess * 0 / 100, "0.00")
					SHEC = Val(totaltaxAmount)
				Else
					' Example: a Taxwithcess of 50,123 gives an Ecess of 1,002.46 and an SHEC of
					' 501.23.
					totaltaxAmount = Format(Taxwithcess * 0.02, "0.00")
					Ecess = Val(totaltaxAmount)
					totaltaxAmount = Format(Taxwithcess * 0.01, "0.00")
					SHEC = Val(totaltaxAmount)
				End If

			End If
		Catch ex As Exception
			' Any exception yields 0. Fields already written before it, such as fld12,
			' surcharge and Ecess, keep their values.
			calculateSalaryDetails = 0
		End Try
	End Function
	''' <summary>
	''' New-regime slab tax on fld11, returned as text: "0" in the nil band and "0.00"-formatted
	''' otherwise. Each band adds the full tax of the bands below it, so the result is
	''' continuous across the limits. Years before 2023 all use the last table. Example for
	''' FinYear 2025, fld11 1,000,000: 20,000 plus 10% of 200,000 gives 40,000.00.
	''' </summary>
	Public Function GetSalaryNewRegime2020() As String
		Dim totaltaxAmount As String = ""
		' From 2025 the limits use >= on both sides, so an exact limit such as 800,000 is
		' taken by the lower band. Both bands give 20,000 there.
		If FinYear >= 2025 Then
			If Val(fld11) <= 400000 Then
				totaltaxAmount = "0"
			ElseIf Val(fld11) >= 400000 And Val(fld11) <= 800000 Then
				' Example: fld11 600,000 gives 5% of 200,000, which is "10000.00".
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 400000) * 0.05), "0.00")
			ElseIf Val(fld11) >= 800000 And Val(fld11) <= 1200000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 800000) * 0.1 + 20000), "0.00")
			ElseIf Val(fld11) >= 1200000 And Val(fld11) <= 1600000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1200000) * 0.15 + 60000), "0.00")
			ElseIf Val(fld11) >= 1600000 And Val(fld11) <= 2000000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1600000) * 0.2 + 120000), "0.00")
			ElseIf Val(fld11) >= 2000000 And Val(fld11) <= 2400000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 2000000) * 0.25 + 200000), "0.00")
			ElseIf Val(fld11) >= 2400000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 2400000) * 0.3 + 300000), "0.00")
			End If
		ElseIf FinYear >= 2024 Then
			If Val(fld11) <= 300000 Then
				totaltaxAmount = "0"
			ElseIf Val(fld11) > 300000 And Val(fld11) <= 700000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 300000) * 0.05), "0.00")
			ElseIf Val(fld11) > 700000 And Val(fld11) <= 1000000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 700000) * 0.1 + 20000), "0.00")
			ElseIf Val(fld11) > 1000000 And Val(fld11) <= 1200000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1000000) * 0.15 + 50000), "0.00")
			ElseIf Val(fld11) > 1200000 And Val(fld11) <= 1500000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1200000) * 0.2 + 80000), "0.00")
			ElseIf Val(fld11) > 1500000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1500000) * 0.3 + 140000), "0.00")
			End If
		ElseIf FinYear >= 2023 Then
			If Val(fld11) <= 300000 Then
				totaltaxAmount = "0"
			ElseIf Val(fld11) > 300000 And Val(fld11) <= 600000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 300000) * 0.05), "0.00")
			ElseIf Val(fld11) > 600000 And Val(fld11) <= 900000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 600000) * 0.1 + 15000), "0.00")
			ElseIf Val(fld11) > 900000 And Val(fld11) <= 1200000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 900000) * 0.15 + 45000), "0.00")
			ElseIf Val(fld11) > 1200000 And Val(fld11) <= 1500000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1200000) * 0.2 + 90000), "0.00")
			ElseIf Val(fld11) > 1500000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1500000) * 0.3 + 150000), "0.00")
			End If
		Else
			If Val(fld11) <= 250000 Then
				totaltaxAmount = "0"
			ElseIf Val(fld11) > 250000 And Val(fld11) <= 500000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 250000) * 0.05), "0.00")
			ElseIf Val(fld11) > 500000 And Val(fld11) <= 750000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 500000) * 0.1 + 12500), "0.00")
			ElseIf Val(fld11) > 750000 And Val(fld11) <= 1000000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 750000) * 0.15 + 37500), "0.00")
			ElseIf Val(fld11) > 1000000 And Val(fld11) <= 1250000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1000000) * 0.2 + 75000), "0.00")
			ElseIf Val(fld11) > 1250000 And Val(fld11) <= 1500000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1250000) * 0.25 + 125000), "0.00")
			ElseIf Val(fld11) > 1500000 Then
				totaltaxAmount = Format(IsLessthanZero((Val(fld11) - 1500000) * 0.3 + 187500), "0.00")
			End If
		End If

		Return totaltaxAmount

	End Function
	''' <summary>
	''' Zero or negative amounts become 0; positive values pass through.
	''' </summary>
	Function IsLessthanZero(value As Double) As Double
		' Example: -250 gives 0, 0 gives 0, and 12.5 gives 12.5.
		If Val(value) <= 0 Then
			IsLessthanZero = 0
		Else
			IsLessthanZero = value
		End If
	End Function
	''' <summary>
	''' Sums TOtalTaxDeductedorCollected for section codes 92A, 92B and 92C for this deductee,
	''' year and organisation. Unrevised years from 2013 read DeducteeTransactions2013 and
	''' earlier ones read DeducteeTransactions. Revised data always reads
	''' DeducteeTransactionsRevised. Any exception gives 0.
	''' </summary>
	Public Function getTaxDeposit(Optional Revised As Boolean = False) As Double
		Dim Deposit As Double
		Try
			Deposit = 0
			If Revised Then
				' FinYear goes into the statement as a bare number, and Empid and Orgid come from
				' row 0 of the main table. The sum therefore follows whatever those properties
				' hold at call time.
				Deposit = Val(GetScalarValue("Select Sum (TOtalTaxDeductedorCollected) from DeducteeTransactionsRevised where deducteeid='" & SqlText(Empid) & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & SqlText(Orgid) & "'"))
			Else
				Select Case FinYear
					Case Is >= 2013
						Deposit = Val(GetScalarValue("Select Sum (TOtalTaxDeductedorCollected) from DeducteeTransactions2013 where deducteeid='" & SqlText(Empid) & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & SqlText(Orgid) & "'"))
					Case Else
						Deposit = Val(GetScalarValue("Select Sum (TOtalTaxDeductedorCollected) from DeducteeTransactions where deducteeid='" & SqlText(Empid) & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & SqlText(Orgid) & "'"))
				End Select
			End If
		Catch ex As Exception
			Deposit = 0
		End Try
		Return Deposit

	End Function
	''' <summary>
	''' SalId may be a comma list of salary ids. The Empids are read before the delete, because
	''' the rows are gone afterwards. The 12BA cleanup runs only after the first transaction
	''' succeeds, and its outcome does not change the result.
	''' </summary>
	Public Shared Function DeletePension2021(ByVal SalId As String, ByVal gCurrentOrgID As String, ByVal gCurrentFinancialYear As String, Optional Revised As Boolean = False) As Boolean
		Dim dt As DataTable
		Try
			' In Visual Basic, Len of Nothing is 0, so a Nothing SalId also returns False without
			' touching the database.
			If Len(SalId) > 0 Then
				dt = New DataTable()
				' Example: SalId a,b gives 'a','b', which every statement below shares.
				Dim SalIdList As String = SqlInList(SalId)
				dt = getTable("Select Empid From EmployeePensionDetails Where salaryid IN(" & SalIdList & ")", True, False)
				' Builds a quoted Empid list for the IN clause; duplicate Empids are kept.
				Dim SalempidArr = "'" + String.Join("','", dt.Rows.Cast(Of DataRow).Select(Function(dr) SqlText(Convert.ToString(dr("Empid")))).ToList) + "'"
				' Dim sqlQry(5) gives six slots, indices 0 to 5, one statement per table, and
				' executeTransaction receives the whole array.
				Dim sqlQry(5) As String
				If Not Revised Then
					sqlQry(0) = "DELETE FROM EmployeePensionDetails WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(1) = "DELETE FROM EmployeeChapVIADetails WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(2) = "DELETE FROM EmployeeAllowances WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(3) = "DELETE FROM EmployeeHousePropertyLenderPAN WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(4) = "DELETE FROM EmployeeHRAWithLandLordPAN WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(5) = "DELETE FROM EmployeeSuperAnnuationAdditional WHERE salaryid IN(" & SalIdList & ")"
				Else
					sqlQry(0) = "DELETE FROM EmployeePensionDetailsRevised WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(1) = "DELETE FROM EmployeeChapVIADetailsRevised WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(2) = "DELETE FROM EmployeeAllowancesRevised WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(3) = "DELETE FROM EmployeeHousePropertyLenderPANRevised WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(4) = "DELETE FROM EmployeeHRAWithLandLordPANRevised WHERE salaryid IN(" & SalIdList & ")"
					sqlQry(5) = "DELETE FROM EmployeeSuperAnnuationAdditionalRevised WHERE salaryid IN(" & SalIdList & ")"
				End If
				' The 12BA cleanup needs at least one Empid. When no main row matched, dt is empty
				' and the second transaction is skipped, but the first still counts as success.
				If executeTransaction(sqlQry) Then
					If dt.Rows.Count > 0 Then
						Try
							' Val and then CLng turn non-numeric year text into 0.
							Dim FinYearValue As Long = CLng(Val(gCurrentFinancialYear))
							' Only slots 0 to 2 are replaced. Slots 3 to 5 still hold the
							' first pass's deletes and run again in this transaction.
							sqlQry(0) = "delete from Employee12BADetails where EmpId IN(" & SalempidArr & ") AND Orgid= '" & SqlText(gCurrentOrgID) & "' AND Finyear=" & FinYearValue & " "
							sqlQry(1) = "delete from Employee12BAOthersBenefit where EmpId IN(" & SalempidArr & ") AND Orgid= '" & SqlText(gCurrentOrgID) & "' AND Finyear=" & FinYearValue & " "
							sqlQry(2) = "delete from Employee12BAOthers where EmpId IN(" & SalempidArr & ") AND Orgid= '" & SqlText(gCurrentOrgID) & "' AND Finyear=" & FinYearValue & " "
							If executeTransaction(sqlQry) Then
							End If

						Catch ex As Exception

						End Try
					End If
					DeletePension2021 = True
				Else
					DeletePension2021 = False
				End If
			Else
				DeletePension2021 = False
			End If
		Catch ex As Exception
			getErrorMsg(ex)
			DeletePension2021 = False
		End Try
	End Function
	''' <summary>
	''' Deletes the main row and the five child tables for SalId in one transaction. The
	''' statement text comes from ReturnQueryStr. An empty SalId returns False without touching
	''' the database.
	''' </summary>
	Public Shared Function DeleteSalary(ByVal SalId As String, Optional Revised As Boolean = False) As Boolean
		Try
			If Len(SalId) > 0 Then
				' There are six slots, matching the six tables. When Revised is True, the same
				' table names with the Revised suffix are passed to ReturnQueryStr.
				Dim sqlQry(5) As String
				If Not Revised Then
					sqlQry(0) = ReturnQueryStr("DelSalary", "EmployeePensionDetails", SalId, "", "", "", False, "")
					sqlQry(1) = ReturnQueryStr("DelSalary", "EmployeeChapVIADetails", SalId, "", "", "", False, "")
					sqlQry(2) = ReturnQueryStr("DelSalary", "EmployeeAllowances", SalId, "", "", "", False, "")
					sqlQry(3) = ReturnQueryStr("DelSalary", "EmployeeHousePropertyLenderPAN", SalId, "", "", "", False, "")
					sqlQry(4) = ReturnQueryStr("DelSalary", "EmployeeHRAWithLandLordPAN", SalId, "", "", "", False, "")
					sqlQry(5) = ReturnQueryStr("DelSalary", "EmployeeSuperAnnuationAdditional", SalId, "", "", "", False, "")
				Else
					sqlQry(0) = ReturnQueryStr("DelSalary", "EmployeePensionDetailsRevised", SalId, "", "", "", False, "")
					sqlQry(1) = ReturnQueryStr("DelSalary", "EmployeeChapVIADetailsRevised", SalId, "", "", "", False, "")
					sqlQry(2) = ReturnQueryStr("DelSalary", "EmployeeAllowancesRevised", SalId, "", "", "", False, "")
					sqlQry(3) = ReturnQueryStr("DelSalary", "EmployeeHousePropertyLenderPANRevised", SalId, "", "", "", False, "")
					sqlQry(4) = ReturnQueryStr("DelSalary", "EmployeeHRAWithLandLordPANRevised", SalId, "", "", "", False, "")
					sqlQry(5) = ReturnQueryStr("DelSalary", "EmployeeSuperAnnuationAdditionalRevised", SalId, "", "", "", False, "")
				End If

				If executeTransaction(sqlQry) Then
					DeleteSalary = True
				Else
					DeleteSalary = False
				End If
			Else
				DeleteSalary = False
			End If
		Catch ex As Exception
			getErrorMsg(ex)
			DeleteSalary = False
		End Try
	End Function

	''' <summary>
	''' sqlQry has four slots and three are filled. With Revised True no statements are built.
	''' </summary>
	Public Shared Function DeleteSalary12BA(ByVal EmployeeId As String, orgid As String, finyear As Integer, Optional Revised As Boolean = False) As Boolean
		Try
			If Len(EmployeeId) > 0 Then
				Dim sqlQry(3) As String
				If Not Revised Then
					sqlQry(0) = ReturnQueryStr("DelSalary12BA", "Employee12BADetails", EmployeeId, orgid, finyear, "", False, "")
					sqlQry(1) = ReturnQueryStr("DelSalary12BA", "Employee12BAOthersBenefit", EmployeeId, orgid, finyear, "", False, "")
					sqlQry(2) = ReturnQueryStr("DelSalary12BA", "Employee12BAOthers", EmployeeId, orgid, finyear, "", False, "")

				Else

				End If

				If executeTransaction(sqlQry) Then
					DeleteSalary12BA = True
				Else
					DeleteSalary12BA = False
				End If
			Else
				DeleteSalary12BA = False
			End If
		Catch ex As Exception
			getErrorMsg(ex)
			DeleteSalary12BA = False
		End Try
	End Function
	''' <summary>
	''' Rounded helper for FinYear 2023, using the same relief scheme. Under regime115BAC the
	''' band above 50,000,000 uses 25%.
	''' </summary>
	Private Sub CalSurchargeAndRebate87A2023(ByRef Category As String, ByRef TempStr As String)

		' Category is only read here, never reassigned, even though it is passed ByRef.
		Dim ToSAge As Double = 0
		Dim LimitSurcharge As Double = 0
		' Income of exactly 5,000,000 is not above this limit, so it goes to the last branch,
		' where nothing is taken off above 500,000 and the surcharge is set to 0.
		If fld11 > 5000000 And fld11 <= 10000000 Then
			ToSAge = Math.Round(fld11 - 5000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 2,400,000 / 2 = 1,200,000 is the 2023 new-regime slab tax at 5,000,000:
				' 150,000 plus 30% of 3,500,000.
				Dim RebateLimit As Double = IsLessthanZero(2400000 / 2)
				LimitSurcharge = RebateLimit + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 2600000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 2620000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 2625000 / 2 + Math.Round(ToSAge, 0)
				End If
			End If

			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			' Example under regime115BAC, fld11 5,010,000: the slab tax is 1,203,000 and
			' surchargeOn is 120,300, for a total of 1,323,300. The limit is 1,200,000 + 10,000 =
			' 1,210,000, so LimitDed is 113,300 and the surcharge is 120,300 - 113,300 = 7,000.
			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)


			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			' The surcharge is stored first. TempStr is then reset to fld12, so above
			' 5,000,000 the caller's tax is the unreduced slab figure.
			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
			ToSAge = Math.Round(fld11 - 10000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(5400000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.1 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 6160000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 6182000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 6187500 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
			ToSAge = Math.Round(fld11 - 20000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 11,400,000 / 2 = 5,700,000 is the 2023 new-regime tax at 20,000,000, which is
				' 150,000 plus 30% of 18,500,000. It is grossed up by the 15% of the band below.
				Dim RebateLimit As Double = IsLessthanZero(11400000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.15 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 13340000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 13363000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 13368750 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")


		ElseIf fld11 > 50000000 Then
			ToSAge = Math.Round(fld11 - 50000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 29,400,000 / 2 = 14,700,000 is the 2023 new-regime tax at 50,000,000, which is
				' 150,000 plus 30% of 48,500,000. It is grossed up by 25%.
				Dim RebateLimit As Double = IsLessthanZero(29400000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.25 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 37000000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 37025000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 37031250 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			If regime115BAC = True And FinYear >= 2023 Then
				surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Else
				surchargeOn = Math.Round(TaxAmount * 0.37, 0)
			End If

			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				' Example on the old regime, category G, stored RecState 0: at fld11 500,000 the
				' slab tax of 12,500 reaches the rebate, so TempStr becomes 0. At 480,000 the tax
				' of 11,500 is below 12,500 and passes through.
				If fld11 <= 500000 And fld11 > 0 Then
					If Math.Round(fld12) >= 12500 Then
						TempStr = Math.Round(fld12 - 12500, 0)
					Else
						TempStr = Math.Round(fld12, 0)
					End If

					surcharge = 0
				Else
					surcharge = 0
				End If
			Else
				surcharge = 0

			End If
		End If
	End Sub
	''' <summary>
	''' Helper for FinYear 2025 and later, called from both the rounded and unrounded paths, so
	''' the surcharge is always a whole amount.
	''' </summary>
	Private Sub CalSurchargeAndRebate87A2025(ByRef Category As String, ByRef TempStr As String)
		Dim ToSAge As Double = 0
		Dim LimitSurcharge As Double = 0
		' Example under regime115BAC, fld11 5,010,000: the slab tax is 1,083,000 and surchargeOn
		' is 108,300, for a total of 1,191,300. The limit is 1,080,000 + 10,000, so LimitDed is
		' 101,300 and the surcharge is 7,000.
		If fld11 > 5000000 And fld11 <= 10000000 Then
			ToSAge = Math.Round(fld11 - 5000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 2,160,000 / 2 = 1,080,000 is the 2025 new-regime tax at 5,000,000: 300,000
				' plus 30% of 2,600,000.
				Dim RebateLimit As Double = IsLessthanZero(2160000 / 2)
				LimitSurcharge = RebateLimit + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 2600000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 2620000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 2625000 / 2 + Math.Round(ToSAge, 0)
				End If
			End If

			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)


			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
			ToSAge = Math.Round(fld11 - 10000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(5160000 / 2)
				' The lower band's 10% is added on top of the floor tax. 5,160,000 / 2 =
				' 2,580,000 is the 2025 new-regime tax at 10,000,000: 300,000 plus 30% of
				' 7,600,000.
				LimitSurcharge = RebateLimit + RebateLimit * 0.1 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 6160000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 6182000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 6187500 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			' Example under regime115BAC, fld11 10,010,000: the slab tax is 2,583,000 and
			' surchargeOn is 387,450, for a total of 2,970,450. The limit is 2,580,000 + 258,000 +
			' 10,000 = 2,848,000, so LimitDed is 122,450 and the surcharge is 265,000.
			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
			ToSAge = Math.Round(fld11 - 20000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 11,160,000 / 2 = 5,580,000 is the 2025 new-regime tax at 20,000,000, which is
				' 300,000 plus 30% of 17,600,000. The 15% added is the rate of the band below.
				Dim RebateLimit As Double = IsLessthanZero(11160000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.15 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 13340000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 13363000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 13368750 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")


		ElseIf fld11 > 50000000 Then
			ToSAge = Math.Round(fld11 - 50000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 29,160,000 / 2 = 14,580,000 is the 2025 new-regime tax at 50,000,000, which is
				' 300,000 plus 30% of 47,600,000. It is grossed up by the 25% of the band below.
				Dim RebateLimit As Double = IsLessthanZero(29160000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.25 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 37000000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 37025000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 37031250 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			If regime115BAC = True And FinYear >= 2023 Then
				surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Else
				surchargeOn = Math.Round(TaxAmount * 0.37, 0)
			End If

			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				' Under the 2025 new-regime table the tax at 500,000 is only 5,000, so in this
				' range it stays below 12,500 and passes through unchanged. The 12,500 reduction
				' only bites on old-regime figures, such as the 12,500 due at exactly 500,000.
				If fld11 <= 500000 And fld11 > 0 Then
					If Math.Round(fld12) >= 12500 Then
						TempStr = Math.Round(fld12 - 12500, 0)
					Else
						TempStr = Math.Round(fld12, 0)
					End If

					surcharge = 0
				Else
					surcharge = 0
				End If
			Else
				surcharge = 0

			End If
		End If
	End Sub
	''' <summary>
	''' Helper for FinYear 2024, called from both the rounded and unrounded paths.
	''' </summary>
	Private Sub CalSurchargeAndRebate87A2024(ByRef Category As String, ByRef TempStr As String)
		Dim ToSAge As Double = 0
		Dim LimitSurcharge As Double = 0
		' Example under regime115BAC, fld11 5,010,000: the slab tax is 1,193,000 and surchargeOn
		' is 119,300, for a total of 1,312,300. The limit is 1,190,000 + 10,000, so LimitDed is
		' 112,300 and the surcharge is 7,000.
		If fld11 > 5000000 And fld11 <= 10000000 Then
			ToSAge = Math.Round(fld11 - 5000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 2,380,000 / 2 = 1,190,000 is the 2024 new-regime tax at 5,000,000: 140,000
				' plus 30% of 3,500,000.
				Dim RebateLimit As Double = IsLessthanZero(2380000 / 2)
				LimitSurcharge = RebateLimit + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 2600000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 2620000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 2625000 / 2 + Math.Round(ToSAge, 0)
				End If
			End If

			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)


			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
			ToSAge = Math.Round(fld11 - 10000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 5,380,000 / 2 = 2,690,000 is the 2024 new-regime tax at 10,000,000, which is
				' 140,000 plus 30% of 8,500,000. It is grossed up by the 10% of the band below.
				Dim RebateLimit As Double = IsLessthanZero(5380000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.1 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 6160000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 6182000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 6187500 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
			ToSAge = Math.Round(fld11 - 20000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 11,380,000 / 2 = 5,690,000 is the 2024 new-regime tax at 20,000,000, which is
				' 140,000 plus 30% of 18,500,000. It is grossed up by 15%.
				Dim RebateLimit As Double = IsLessthanZero(11380000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.15 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 13340000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 13363000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 13368750 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")


		ElseIf fld11 > 50000000 Then
			ToSAge = Math.Round(fld11 - 50000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 29,380,000 / 2 = 14,690,000 is the 2024 new-regime tax at 50,000,000, which is
				' 140,000 plus 30% of 48,500,000. It is grossed up by 25%.
				Dim RebateLimit As Double = IsLessthanZero(29380000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.25 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 37000000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 37025000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 37031250 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			If regime115BAC = True And FinYear >= 2023 Then
				surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Else
				surchargeOn = Math.Round(TaxAmount * 0.37, 0)
			End If

			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				' Under the 2024 new-regime table the tax at 500,000 is 10,000, so in this range
				' the rebate test never reaches 12,500 and that tax passes through.
				If fld11 <= 500000 And fld11 > 0 Then
					If Math.Round(fld12) >= 12500 Then
						TempStr = Math.Round(fld12 - 12500, 0)
					Else
						TempStr = Math.Round(fld12, 0)
					End If

					surcharge = 0
				Else
					surcharge = 0
				End If
			Else
				surcharge = 0

			End If
		End If
	End Sub
	''' <summary>
	''' Unrounded FinYear 2023 helper. The surcharge is still rounded to a whole amount at the
	''' end.
	''' </summary>
	Private Sub CalSurchargeAndRebate87A2023NotRound(ByRef Category As String, ByRef TempStr As String)

		Dim ToSAge As Double = 0
		Dim LimitSurcharge As Double = 0
		' Unlike the rounded 2023 helper, ToSAge, the limit and LimitDed keep any fraction, and
		' only surchargeOn is rounded before the comparison. Category is only read.
		If fld11 > 5000000 And fld11 <= 10000000 Then
			ToSAge = fld11 - 5000000
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(2400000 / 2)
				LimitSurcharge = RebateLimit + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 2600000 / 2 + ToSAge
				ElseIf Category = "S" Then
					LimitSurcharge = 2620000 / 2 + ToSAge
				Else
					LimitSurcharge = 2625000 / 2 + ToSAge
				End If
			End If

			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge


			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			' Math.Round here rounds halves to even, so a text of 6,999.50 gives 7,000, and so
			' does 7,000.50.
			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
			ToSAge = fld11 - 10000000
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 5,400,000 / 2 = 2,700,000 is the 2023 new-regime tax at 10,000,000: 150,000
				' plus 30% of 8,500,000. It is grossed up by the lower band's 10%.
				Dim RebateLimit As Double = IsLessthanZero(5400000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.1 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 6160000 / 2 + ToSAge
				ElseIf Category = "S" Then
					LimitSurcharge = 6182000 / 2 + ToSAge
				Else
					LimitSurcharge = 6187500 / 2 + ToSAge
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge

			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
			ToSAge = fld11 - 20000000
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(11400000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.15 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 13340000 / 2 + ToSAge
				ElseIf Category = "S" Then
					LimitSurcharge = 13363000 / 2 + ToSAge
				Else
					LimitSurcharge = 13368750 / 2 + ToSAge
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge

			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")


		ElseIf fld11 > 50000000 Then
			ToSAge = fld11 - 50000000
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(29400000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.25 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 37000000 / 2 + ToSAge
				ElseIf Category = "S" Then
					LimitSurcharge = 37025000 / 2 + ToSAge
				Else
					LimitSurcharge = 37031250 / 2 + ToSAge
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			If regime115BAC = True And FinYear >= 2023 Then
				surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Else
				surchargeOn = Math.Round(TaxAmount * 0.37, 0)
			End If

			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge

			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")
		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				' The rebate test here is a strict > 12,500, so a tax of exactly 12,500 stays.
				' Whichever branch runs, the last line sets the surcharge to 0.
				If fld11 <= 500000 And fld11 > 0 Then
					If fld12 > 12500 Then
						TempStr = Format(fld12 - 12500, "0.00")
					Else
						TempStr = Format(fld12, "0.00")
					End If

					surcharge = 0
				End If
			Else
				surcharge = 0

			End If
			surcharge = 0 ' as per 2023 changes rebate not applicable for NO YES
		End If
	End Sub
	''' <summary>
	''' Surcharge with marginal relief, used when rounding for FinYear 2019 to 2022. The bands
	''' on fld11 are: above 5,000,000 at 10%, above 10,000,000 at 15%, above 20,000,000 at 25%,
	''' and above 50,000,000 at 37%. LimitSurcharge is the tax and surcharge due at the band
	''' floor plus the income above it. The surcharge is cut so that tax plus surcharge does not
	''' pass that limit. Example for old regime G, FinYear 2020, fld11 5,010,000: fld12 is
	''' 1,315,500 and surchargeOn is 131,550. LimitSurcharge is 1,312,500 + 10,000 = 1,322,500,
	''' LimitDed is 124,550, and the surcharge is 7,000.
	''' </summary>
	Private Sub CalSurchargeAndRebate87A2019(ByRef Category As String, ByRef TempStr As String)
		Dim ToSAge As Double = 0
		Dim LimitSurcharge As Double = 0
		If fld11 > 5000000 And fld11 <= 10000000 Then
			ToSAge = Math.Round(fld11 - 5000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 1,237,500 is the new-regime slab tax at 5,000,000 under the table used
				' before 2023: 187,500 plus 30% of 3,500,000.
				Dim RebateLimit As Double = IsLessthanZero(1237500)
				LimitSurcharge = RebateLimit + ToSAge
			Else
				If Category = "VS" Then
					' Each halved figure is the slab tax at 5,000,000 for that category. For
					' G, 2,625,000 / 2 = 1,312,500. S and VS differ only by their exempt
					' amount: 1,310,000 and 1,300,000.
					LimitSurcharge = 2600000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 2620000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 2625000 / 2 + Math.Round(ToSAge, 0)
				End If
			End If

			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)


			' A LimitDed below 0, or at least surchargeOn, leaves the full surcharge. Only a
			' value in between cuts it to surchargeOn minus LimitDed.
			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
			ToSAge = Math.Round(fld11 - 10000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 5,475,000 / 2 = 2,737,500 is the tax at 10,000,000 under the new-regime table
				' used before 2023, which is 187,500 plus 30% of 8,500,000. It is grossed up by
				' the 10% of the band below.
				Dim RebateLimit As Double = IsLessthanZero(5475000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.1 + ToSAge
			Else
				If Category = "VS" Then
					' From here the floor figure also includes the lower band's surcharge. For
					' G, the tax of 2,812,500 at 10,000,000 plus 10% is 3,093,750, which is
					' 6,187,500 / 2.
					LimitSurcharge = 6160000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 6182000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 6187500 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
			ToSAge = Math.Round(fld11 - 20000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 11,475,000 / 2 = 5,737,500 is the same table's tax at 20,000,000, which is
				' 187,500 plus 30% of 18,500,000. It is grossed up by 15%.
				Dim RebateLimit As Double = IsLessthanZero(11475000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.15 + ToSAge
			Else
				If Category = "VS" Then
					' For G, 13,368,750 / 2 = 6,684,375 is the tax of 5,812,500 at 20,000,000 plus
					' 15%. VS and S take their own floor tax, 5,800,000 and 5,810,000, plus the
					' same 15%.
					LimitSurcharge = 13340000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 13363000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 13368750 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")


		ElseIf fld11 > 50000000 Then
			ToSAge = Math.Round(fld11 - 50000000, 0)
			LimitSurcharge = 0
			If regime115BAC = True Then
				' 29,475,000 / 2 = 14,737,500 is the pre-2023 new-regime tax at 50,000,000, which
				' is 187,500 plus 30% of 48,500,000. It is grossed up by 25%.
				Dim RebateLimit As Double = IsLessthanZero(29475000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.25 + ToSAge
			Else
				If Category = "VS" Then
					' For G, 37,031,250 / 2 = 18,515,625 is the tax of 14,812,500 at 50,000,000
					' plus 25%. VS and S use 14,800,000 and 14,810,000 with the same 25%.
					LimitSurcharge = 37000000 / 2 + Math.Round(ToSAge, 0)
				ElseIf Category = "S" Then
					LimitSurcharge = 37025000 / 2 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 37031250 / 2 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			' This helper runs only for FinYear 2019 to 2022, so the 37% rate applies here.
			If regime115BAC = True And FinYear >= 2023 Then
				surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Else
				surchargeOn = Math.Round(TaxAmount * 0.37, 0)
			End If

			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		Else

			' Within 5,000,000, the rebate applies only when the stored RecState is 0 or 1 and
			' fld11 is above 0 and at most 500,000. In that case 12,500 comes off the tax. A
			' rounded tax below 12,500 is passed through unchanged. Otherwise TempStr keeps
			' the slab tax it arrived with.
			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				If fld11 <= 500000 And fld11 > 0 Then
					If Math.Round(fld12) >= 12500 Then
						TempStr = Math.Round(fld12 - 12500, 0)
					Else
						TempStr = Math.Round(fld12, 0)
					End If

					surcharge = 0
				Else
					surcharge = 0
				End If
			Else
				surcharge = 0

			End If
		End If
	End Sub
	''' <summary>
	''' Same bands and limits as the rounded helper, used for unrounded FinYear 2019 to 2022.
	''' Intermediate figures keep paise; only surchargeOn and the final surcharge are rounded.
	''' The rebate test is fld12 &gt; 12,500, so a tax of exactly 12,500 is left unreduced.
	''' </summary>
	Private Sub CalSurchargeAndRebate87A2019NotRound(ByRef Category As String, ByRef TempStr As String)
		Dim ToSAge As Double = 0
		Dim LimitSurcharge As Double = 0
		If fld11 > 5000000 And fld11 <= 10000000 Then
			' ToSAge, the limit and LimitDed keep any fraction here, so the reduced surcharge can
			' carry one until the final rounding.
			ToSAge = fld11 - 5000000
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(1237500)
				LimitSurcharge = RebateLimit + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 2600000 / 2 + ToSAge
				ElseIf Category = "S" Then
					LimitSurcharge = 2620000 / 2 + ToSAge
				Else
					LimitSurcharge = 2625000 / 2 + ToSAge
				End If
			End If

			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge


			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
			ToSAge = fld11 - 10000000
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(5475000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.1 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 6160000 / 2 + ToSAge
				ElseIf Category = "S" Then
					LimitSurcharge = 6182000 / 2 + ToSAge
				Else
					LimitSurcharge = 6187500 / 2 + ToSAge
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge

			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
			ToSAge = fld11 - 20000000
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(11475000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.15 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 13340000 / 2 + ToSAge
				ElseIf Category = "S" Then
					LimitSurcharge = 13363000 / 2 + ToSAge
				Else
					LimitSurcharge = 13368750 / 2 + ToSAge
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge

			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")


		ElseIf fld11 > 50000000 Then
			ToSAge = fld11 - 50000000
			LimitSurcharge = 0
			If regime115BAC = True Then
				Dim RebateLimit As Double = IsLessthanZero(29475000 / 2)
				LimitSurcharge = RebateLimit + RebateLimit * 0.25 + ToSAge
			Else
				If Category = "VS" Then
					LimitSurcharge = 37000000 / 2 + ToSAge
				ElseIf Category = "S" Then
					LimitSurcharge = 37025000 / 2 + ToSAge
				Else
					LimitSurcharge = 37031250 / 2 + ToSAge
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = fld12

			Dim surchargeOn As Double = 0
			If regime115BAC = True And FinYear >= 2023 Then
				surchargeOn = Math.Round(TaxAmount * 0.25, 0)
			Else
				surchargeOn = Math.Round(TaxAmount * 0.37, 0)
			End If
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge

			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")
		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				If fld11 <= 500000 And fld11 > 0 Then
					If fld12 > 12500 Then
						TempStr = Format(fld12 - 12500, "0.00")
					Else
						TempStr = Format(fld12, "0.00")
					End If

					surcharge = 0
				End If
			Else
				surcharge = 0

			End If
			surcharge = 0 ' as per 2023 changes rebate not applicable for NO YES


		End If
	End Sub

	''' <summary>
	''' Rounded helper for FinYear 2017 and 2018. It has two bands only, 10% above 5,000,000 and
	''' 15% above 10,000,000, with no regime split.
	''' </summary>
	Private Sub CalSurchargeAndRebate87A2017(ByRef Category As String, ByRef TempStr As String)
		Dim ToSAge As Double = 0
		Dim LimitSurcharge As Double = 0

		If fld11 > 5000000 And fld11 <= 10000000 Then
			ToSAge = Math.Round(fld11 - 5000000, 0)
			LimitSurcharge = 0
			If Category = "VS" Then
				LimitSurcharge = 2600000 / 2 + Math.Round(ToSAge, 0)
			ElseIf Category = "S" Then
				LimitSurcharge = 2620000 / 2 + Math.Round(ToSAge, 0)
			Else
				LimitSurcharge = 2625000 / 2 + Math.Round(ToSAge, 0)
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)


			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 10000000 Then
			ToSAge = Math.Round(fld11 - 10000000, 0)
			LimitSurcharge = 0

			If Category = "VS" Then
				LimitSurcharge = 6160000 / 2 + Math.Round(ToSAge, 0)
			ElseIf Category = "S" Then
				LimitSurcharge = 6182000 / 2 + Math.Round(ToSAge, 0)
			Else
				LimitSurcharge = 6187500 / 2 + Math.Round(ToSAge, 0)
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)

			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")


		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				' Example for G in FinYear 2017, fld11 340,000: the slab tax is 5% of 90,000,
				' which is 4,500. That reaches 2,500, so TempStr becomes 2,000.
				If fld11 <= 350000 And fld11 > 0 Then '350000
					If Math.Round(fld12) >= 2500 Then ' rebate 2500
						TempStr = Math.Round(fld12 - 2500, 0)
					Else
						TempStr = Math.Round(fld12, 0)
					End If

					surcharge = 0
				Else
					surcharge = 0
				End If
			Else
				surcharge = 0

			End If
		End If
	End Sub
	''' <summary>
	''' This is the unrounded form of CalSurchargeAndRebate87A2017, with the same two bands and
	''' limits. The rebate test is fld12 &gt; 2,500, so a tax of exactly 2,500 stays, and the lower
	''' branch always ends with the surcharge set to 0.
	''' </summary>
	Private Sub CalSurchargeAndRebate87A2017NotRound(ByRef Category As String, ByRef TempStr As String)
		Dim ToSAge As Double = 0
		Dim LimitSurcharge As Double = 0

		If fld11 > 5000000 And fld11 <= 10000000 Then
			ToSAge = fld11 - 5000000
			LimitSurcharge = 0
			If Category = "VS" Then
				LimitSurcharge = 2600000 / 2 + ToSAge
			ElseIf Category = "S" Then
				LimitSurcharge = 2620000 / 2 + ToSAge
			Else
				LimitSurcharge = 2625000 / 2 + ToSAge
			End If
			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge


			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")
		ElseIf fld11 > 10000000 Then
			ToSAge = fld11 - 10000000
			LimitSurcharge = 0

			If Category = "VS" Then
				LimitSurcharge = 6160000 / 2 + ToSAge
			ElseIf Category = "S" Then
				LimitSurcharge = 6182000 / 2 + ToSAge
			Else
				LimitSurcharge = 6187500 / 2 + ToSAge
			End If
			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge

			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")


		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				If fld11 <= 350000 And fld11 > 0 Then '350000
					If fld12 > 2500 Then ' rebate 2500
						TempStr = Format(fld12 - 2500, "0.00")
					Else
						TempStr = Format(fld12, "0.00")
					End If

					surcharge = 0
				End If
			Else
				surcharge = 0

			End If
			surcharge = 0
		End If
	End Sub
	''' <summary>
	''' Rounded helper for FinYear 2013 to 2016. There is one band above 10,000,000, at 10% up
	''' to 2014, 12% in 2015 and 15% from 2016. LimitSurcharge is the tax at 10,000,000 plus the
	''' excess. For G from 2014 that tax is 25,000 + 100,000 + 2,700,000 = 2,825,000.
	''' </summary>
	Private Sub CalSurchargeAndRebate87AUpto2016(ByRef Category As String, ByRef TempStr As String)
		' Income of exactly 10,000,000 is not above the limit, so it goes to the rebate branch,
		' where nothing is taken off above 500,000.
		If fld11 > 10000000 Then
			Dim ToSAge As Double = 0
			Dim LimitSurcharge As Double = 0

			ToSAge = Math.Round(fld11 - 10000000, 0)


			If Category = "VS" Then
				LimitSurcharge = 2800000 + Math.Round(ToSAge, 0)
			ElseIf Category = "S" Then
				' The floor tax at 10,000,000 depends on the lowest limit. S from 2014 pays 10% on
				' 200,000, giving 2,820,000; S in 2013 pays it on 250,000, giving 2,825,000; G in
				' 2013 pays it on 300,000, giving 2,830,000. VS skips the lowest band: 2,800,000.
				If FinYear >= 2014 Then
					LimitSurcharge = 2820000 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 2825000 + Math.Round(ToSAge, 0)
				End If
			Else
				If FinYear >= 2014 Then
					LimitSurcharge = 2825000 + Math.Round(ToSAge, 0)
				Else
					LimitSurcharge = 2830000 + Math.Round(ToSAge, 0)
				End If
			End If
			Dim TaxAmount As Double
			TaxAmount = Math.Round(fld12, 0)
			Dim surchargeOn As Double = 0
			' Example for G in FinYear 2015, fld11 10,010,000: the slab tax is 2,828,000 and the
			' 12% surcharge is 339,360, for a total of 3,167,360. The limit is 2,835,000, so
			' LimitDed is 332,360 and the surcharge is 7,000.
			If FinYear >= 2016 Then
				surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			ElseIf FinYear >= 2015 Then
				surchargeOn = Math.Round(TaxAmount * 0.12, 0)
			Else
				surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			End If

			Dim TaxandSuncharge As Double = Math.Round(TaxAmount + surchargeOn, 0)

			Dim LimitDed As Double = Math.Round(TaxandSuncharge - LimitSurcharge, 0)


			If LimitDed < 0 Then
				TempStr = Math.Round(surchargeOn, 0)
			ElseIf LimitDed < surchargeOn Then
				TempStr = Math.Round(surchargeOn - LimitDed, 0)
			Else
				TempStr = Math.Round(surchargeOn, 0)
			End If

			surcharge = Val(TempStr)
			TempStr = Format(fld12, "0.00")

		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				If fld11 <= 500000 And fld11 > 0 Then
					' The rebate is 5,000 in 2016 and 2,000 in earlier years, taken only when
					' the rounded tax reaches it.
					If FinYear = 2016 Then
						' Example for G in FinYear 2016, fld11 300,000: the slab tax is 10% of
						' 50,000, which is 5,000. That reaches the rebate, so TempStr becomes 0.
						If Math.Round(fld12) >= 5000 Then
							TempStr = Math.Round(fld12 - 5000, 0)
						Else
							TempStr = Math.Round(fld12, 0)
						End If
						surcharge = 0
					Else

						' Example for S in FinYear 2014, fld11 320,000: the tax of 2,000 reaches
						' the rebate and leaves 0. For G in 2014 at 260,000, the tax of 1,000
						' passes through.
						If Math.Round(fld12) >= 2000 Then
							TempStr = Math.Round(fld12 - 2000, 0)
						Else
							TempStr = Math.Round(fld12, 0)
						End If
						surcharge = 0
					End If
				Else
					surcharge = 0
				End If
			Else
				surcharge = 0

			End If


		End If
	End Sub
	''' <summary>
	''' Unrounded form of the helper above. The rebate tests use a strict greater-than, so a tax
	''' equal to the rebate is left unreduced.
	''' </summary>
	Private Sub CalSurchargeAndRebate87AUpto2016NotRound(ByRef Category As String, ByRef TempStr As String)
		If fld11 > 10000000 Then
			Dim ToSAge As Double = 0
			Dim LimitSurcharge As Double = 0

			' ToSAge, TaxandSuncharge and LimitDed keep any fraction. Only surchargeOn and the
			' stored surcharge are rounded.
			ToSAge = fld11 - 10000000


			If Category = "VS" Then
				LimitSurcharge = 2800000 + ToSAge
			ElseIf Category = "S" Then
				If FinYear >= 2014 Then
					LimitSurcharge = 2820000 + ToSAge
				Else
					LimitSurcharge = 2825000 + ToSAge
				End If

			Else
				If FinYear >= 2014 Then
					LimitSurcharge = 2825000 + ToSAge
				Else
					LimitSurcharge = 2830000 + ToSAge
				End If

			End If
			Dim TaxAmount As Double
			TaxAmount = fld12
			Dim surchargeOn As Double = 0
			If FinYear >= 2016 Then
				surchargeOn = Math.Round(TaxAmount * 0.15, 0)
			ElseIf FinYear >= 2015 Then
				surchargeOn = Math.Round(TaxAmount * 0.12, 0)
			Else
				surchargeOn = Math.Round(TaxAmount * 0.1, 0)
			End If

			Dim TaxandSuncharge As Double = TaxAmount + surchargeOn

			Dim LimitDed As Double = TaxandSuncharge - LimitSurcharge

			If LimitDed < 0 Then
				TempStr = Format(surchargeOn, "0.00")
			ElseIf LimitDed < surchargeOn Then
				TempStr = Format(surchargeOn - LimitDed, "0.00")
			Else
				TempStr = Format(surchargeOn, "0.00")
			End If

			surcharge = Math.Round(Val(TempStr), 0)
			TempStr = Format(fld12, "0.00")

		Else

			Dim RecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & SqlText(Me.Orgid) & "' AND DeducteeID = '" & SqlText(Me.Empid) & "'")
			If Val(RecState) = Val("1") Or Val(RecState) = Val("0") Then   ''CHECK WHETER ITS YES OR NO CONDITIONS
				If fld11 <= 500000 And fld11 > 0 Then
					If FinYear = 2016 Then
						If fld12 > 5000 Then
							TempStr = Format(fld12 - 5000, "0.00")
						Else
							TempStr = Format(fld12, "0.00")
						End If
						surcharge = 0
					Else

						If fld12 > 2000 Then
							TempStr = Format(fld12 - 2000, "0.00")
						Else
							TempStr = Format(fld12, "0.00")
						End If
						surcharge = 0
					End If
				Else
					surcharge = 0
				End If
			Else
				' A stored RecState other than 0 or 1 gives no rebate in any year, and TempStr
				' keeps the slab tax it arrived with.
				surcharge = 0

			End If


		End If
	End Sub
End Class
