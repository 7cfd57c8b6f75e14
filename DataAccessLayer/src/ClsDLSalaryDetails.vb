' Loads one employee's salary record for a financial year into the DataSet DSSalary, together with
' its deduction, allowance, lender, landlord and superannuation rows and, in some years, gratuity
' rows. Callers edit the record through typed properties, write it back in one transaction, and
' compute tax, surcharge and cess on it. A constructor fills the header table before it calls
' newSalaryPart, because the child queries are keyed by the Salaryid property, and that property
' reads the header row from DSSalary. The column properties read and write row 0 of the table
' named EmployeesalaryDetails. In Revised mode the *Revised database tables are loaded under the
' same in-memory names, so the properties and Get* methods serve both modes.
' calculateSalaryDetails reads fld11, FinYear, the birth date and the gender, writes fld12,
' surcharge, Ecess and SHEC, and passes the tax to a per-year CalSurchargeAndRebate87A* helper,
' which hands an adjusted amount back through the ByRef TempStr.
Imports System.Data
Imports System.Data.OleDb
Imports Telerik.WinControls.UI.RadRibbonBarGalleryItem
Imports System.Linq
Imports System.Data.DataTableExtensions
''' <summary>
''' Instances own DSSalary and the DataTable fields that point into it. The Shared Delete* methods
''' work on the database directly and need no instance.
''' </summary>
Public Class ClsDLSalaryDetails
    ''' <summary>
    ''' These are set only through DateOfBirth and DateOfjoin; no constructor loads them.
    ''' calculateSalaryDetails reads DOBEmp. If it is never set, it keeps the default Date, whose
    ''' year is 1, so Age becomes FinYear − 1 and the employee lands in the oldest category unless
    ''' the Recstate argument is "2".
    ''' </summary>
    Dim DOBEmp, DOjoin As Date
    ''' <summary>
    ''' Stored exactly as set. The gender property reads any value other than 0 or 1 as 0, but
    ''' Savesalary writes this raw value to DeducteeMaster.
    ''' </summary>
    Dim GenderEmp As Integer
    ''' <summary>
    ''' These fields point at the same DataTable objects that newSalaryPart adds to DSSalary, so
    ''' edits made through either the field or DSSalary reach the save. DtGrauity stays Nothing when
    ''' ClsDLDataManager.gCurrentFinyear is below 2026 at load time.
    ''' </summary>
    Public DtSalary, DtAllowances, DtGrauity, Dtchapvia80C, dtChapVIAothers As DataTable
    ''' <summary>
    ''' Each constructor replaces this with a fresh DataSet before adding any table.
    ''' </summary>
    Public DSSalary As New DataSet
    ''' <summary>
    ''' These initial empty tables are replaced by the tables newSalaryPart loads, so code should
    ''' use the fields only after construction.
    ''' </summary>
    Public DtEmployeeHRAWithLandLordPAN As New DataTable
    Public DtEmployeeHousePropertyLenderPAN As New DataTable
    Public DtEmployeeSuperAnnuationAdditional As New DataTable
    ''' <summary>
    ''' Loads the salary of Empid for finyear, or builds an unsaved one when none is stored. Several
    ''' stored rows can match, but the properties use only row 0, so each query's ORDER BY decides
    ''' which row the object edits. Revised reads the *Revised tables instead.
    ''' </summary>
    Public Sub New(ByVal Empid As String, ByVal finyear As Integer, Optional ByVal Revised As Boolean = False)

        ' DtSalary is replaced by the query result on both branches below.
        DtSalary = New DataTable
        DSSalary = New DataSet
        ' In normal mode, when several rows exist for the same employee and year, the one with the
        ' largest fld1a comes first and becomes the record this object works on.
        If Revised = False Then

            ' A salary whose 17(1) the salary screen has just set to 0 (no monthly breakdown entered yet) is still the employee's
            ' salary of the year: the gratuity and other forms opened from that screen work on it, not on a new, unsaved one.
            DtSalary = ClsDLDataManager.ReturnDT("Select * from EmployeesalaryDetails where Empid='" & Empid & "' and FinYear=" & finyear & " ORDER BY fld1a DESC")
            ' The table is renamed because the properties look it up in DSSalary by this name.
            DtSalary.TableName = "EmployeesalaryDetails"
            ' With no stored salary, a blank row is added so that every column getter and setter
            ' has a row 0. The new GUID gives the child tables a key before anything is saved, and
            ' RecordFlag starts as O.
            If DtSalary.Rows.Count = 0 Then
                DtSalary.Rows.Add()
                DtSalary.Rows(0)("Empid") = Empid
                DtSalary.Rows(0)("finyear") = finyear
                DtSalary.Rows(0)("Salaryid") = System.Guid.NewGuid.ToString
                DtSalary.Rows(0)("RecordFlag") = "O"
            End If

            ' The header must be in DSSalary before newSalaryPart runs, because that method reads
            ' the Salaryid property, and the property looks the table up in DSSalary.
            DSSalary.Tables.Add(DtSalary)
            newSalaryPart()
        Else
            ' Revised mode picks the most recently updated row when several match.
            DtSalary = ClsDLDataManager.ReturnDT("Select * from EmployeesalaryDetailsRevised where Empid='" & Empid & "' and FinYear=" & finyear & " ORDER BY LastUpdatedon DESC")
            ' A blank Empid discards whatever rows with an empty Empid the query returned, so a
            ' fresh row with a new Salaryid is built below instead.
            If Empid = "" Then
                DtSalary.Clear()
            End If
            ' Loaded from the Revised table but named like the normal one, so the same properties
            ' and Get* methods serve both modes.
            DtSalary.TableName = "EmployeesalaryDetails"
            If DtSalary.Rows.Count = 0 Then
                ' This builds the same blank row as in normal mode: employee, year, a new GUID and
                ' RecordFlag O.
                DtSalary.Rows.Add()
                DtSalary.Rows(0)("Empid") = Empid
                DtSalary.Rows(0)("finyear") = finyear
                DtSalary.Rows(0)("Salaryid") = System.Guid.NewGuid.ToString
                DtSalary.Rows(0)("RecordFlag") = "O"
            End If
            DSSalary.Tables.Add(DtSalary)
            ' Passing Revised on makes the child tables come from the *Revised tables too.
            newSalaryPart(Revised)
        End If


    End Sub
    ''' <summary>
    ''' Loads one salary record by its Salaryid, from the normal or the Revised header table, and
    ''' then its child tables.
    ''' </summary>
    Public Sub New(ByVal salaryid As String, Optional ByVal Revised As Boolean = False)

        DtSalary = New DataTable
        DSSalary = New DataSet
        If Revised = False Then


            ' Salaryid is unique per record here, so at most the one matching row is expected in
            ' row 0.
            DtSalary = ClsDLDataManager.ReturnDT("Select * from EmployeesalaryDetails where salaryid='" & salaryid & "'")
            DtSalary.TableName = "EmployeesalaryDetails"
        Else
            DtSalary = ClsDLDataManager.ReturnDT("Select * from EmployeesalaryDetailsRevised where salaryid='" & salaryid & "'")
            DtSalary.TableName = "EmployeesalaryDetails"
        End If
        ' A missing record yields a row with only RecordFlag set. Salaryid, Empid and FinYear stay
        ' DBNull, so the Salaryid property returns an empty string and newSalaryPart queries the
        ' child rows with salaryid=''.
        If DtSalary.Rows.Count = 0 Then
            DtSalary.Rows.Add()

            DtSalary.Rows(0)("RecordFlag") = "O"
        End If
        DSSalary.Tables.Add(DtSalary)
        newSalaryPart(Revised)
    End Sub
    ''' <summary>
    ''' Loads the child tables of the current salary into DSSalary, keyed by the Salaryid property,
    ''' so it must run after the header table has been added. Each table gets a fixed in-memory name
    ''' that the Get* methods and Savesalary look up. The Revised branch reads the *Revised tables
    ''' under the same names.
    ''' </summary>
    Private Sub newSalaryPart(Optional ByVal Revised As Boolean = False)


        If Revised = False Then
            ' EmployeeChapVIADetails rows are split by [Section]: rows other than 'Others' go to
            ' SalaryDeduction80C and the 'Others' rows go to SalaryDeductionOthers. Savesalary
            ' writes both back into the one EmployeeChapVIADetails table.
            Dtchapvia80C = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeChapVIADetails where [Section] <> 'Others' and salaryid='" & Salaryid & "'")
            Dtchapvia80C.TableName = "SalaryDeduction80C"
            DSSalary.Tables.Add(Dtchapvia80C)
            dtChapVIAothers = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeChapVIADetails where [Section] ='Others'and salaryid='" & Salaryid & "'")
            dtChapVIAothers.TableName = "SalaryDeductionOthers"
            DSSalary.Tables.Add(dtChapVIAothers)
            ' Allowance rows for this salary. Savesalary deletes and reinserts all of them, so
            ' this table is the full set of stored allowances.
            DtAllowances = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeAllowances where salaryid='" & Salaryid & "'")
            DtAllowances.TableName = "EmployeeAllowances"
            DSSalary.Tables.Add(DtAllowances)
            ' The gratuity table is loaded only when the global gCurrentFinyear, not this record's
            ' FinYear, is 2026 or later. Otherwise DSSalary has no GratuityAllowances table and
            ' DtGrauity stays Nothing, which Savesalary checks before inserting.
            If ClsDLDataManager.gCurrentFinyear >= 2026 Then
                DtGrauity = ClsDLDataManager.ReturnDT("SELECT * FROM GratuityAllowances where salaryid='" & Salaryid & "'")
                DtGrauity.TableName = "GratuityAllowances"
                DSSalary.Tables.Add(DtGrauity)


            End If
            ' Lender, landlord and superannuation rows are each loaded into their own DataTable
            ' and added to DSSalary under the database table name.
            DtEmployeeHousePropertyLenderPAN = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeHousePropertyLenderPAN where salaryid='" & Salaryid & "'")
            DtEmployeeHousePropertyLenderPAN.TableName = "EmployeeHousePropertyLenderPAN"
            DSSalary.Tables.Add(DtEmployeeHousePropertyLenderPAN)
            DtEmployeeHRAWithLandLordPAN = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeHRAWithLandLordPAN where salaryid='" & Salaryid & "'")
            DtEmployeeHRAWithLandLordPAN.TableName = "EmployeeHRAWithLandLordPAN"
            DSSalary.Tables.Add(DtEmployeeHRAWithLandLordPAN)
            DtEmployeeSuperAnnuationAdditional = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeSuperAnnuationAdditional where salaryid='" & Salaryid & "'")
            DtEmployeeSuperAnnuationAdditional.TableName = "EmployeeSuperAnnuationAdditional"
            DSSalary.Tables.Add(DtEmployeeSuperAnnuationAdditional)
        Else
            ' Same sequence as above, reading the *Revised tables. The in-memory names stay those
            ' of the normal tables, so the rest of the class does not need to know which source
            ' was used.
            Dtchapvia80C = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeChapVIADetailsRevised where [Section] <> 'Others' and salaryid='" & Salaryid & "'")
            Dtchapvia80C.TableName = "SalaryDeduction80C"
            DSSalary.Tables.Add(Dtchapvia80C)
            dtChapVIAothers = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeChapVIADetailsRevised where [Section] ='Others'and salaryid='" & Salaryid & "'")
            dtChapVIAothers.TableName = "SalaryDeductionOthers"
            DSSalary.Tables.Add(dtChapVIAothers)
            DtAllowances = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeAllowancesRevised where salaryid='" & Salaryid & "'")
            DtAllowances.TableName = "EmployeeAllowances"
            DSSalary.Tables.Add(DtAllowances)
            If ClsDLDataManager.gCurrentFinyear >= 2026 Then
                ' Gratuity rows in Revised mode use the same gCurrentFinyear gate as in normal
                ' mode.
                DtGrauity = ClsDLDataManager.ReturnDT("SELECT * FROM GratuityAllowancesRevised where salaryid='" & Salaryid & "'")
                DtGrauity.TableName = "GratuityAllowances"
                DSSalary.Tables.Add(DtGrauity)


            End If
            DtEmployeeHousePropertyLenderPAN = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeHousePropertyLenderPANRevised where salaryid='" & Salaryid & "'")
            DtEmployeeHousePropertyLenderPAN.TableName = "EmployeeHousePropertyLenderPAN"
            DSSalary.Tables.Add(DtEmployeeHousePropertyLenderPAN)
            DtEmployeeHRAWithLandLordPAN = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeHRAWithLandLordPANRevised where salaryid='" & Salaryid & "'")
            DtEmployeeHRAWithLandLordPAN.TableName = "EmployeeHRAWithLandLordPAN"
            DSSalary.Tables.Add(DtEmployeeHRAWithLandLordPAN)
            DtEmployeeSuperAnnuationAdditional = ClsDLDataManager.ReturnDT("SELECT * FROM EmployeeSuperAnnuationAdditionalRevised where salaryid='" & Salaryid & "'")
            DtEmployeeSuperAnnuationAdditional.TableName = "EmployeeSuperAnnuationAdditional"
            DSSalary.Tables.Add(DtEmployeeSuperAnnuationAdditional)

        End If

    End Sub
    ''' <summary>
    ''' Returns the table that newSalaryPart loaded. Both branches return the same table because the
    ''' constructor already chose the normal or Revised source, so the Revised flag does not change
    ''' the result.
    ''' </summary>
    Public Function GetChapVIA80C(Optional Revised As Boolean = False) As DataTable
        If Revised = False Then
            Return DSSalary.Tables("SalaryDeduction80C")
        Else
            Return DSSalary.Tables("SalaryDeduction80C")
        End If
    End Function
    ''' <summary>
    ''' Returns the 'Others' deduction rows. The Revised argument does not change which table comes
    ''' back.
    ''' </summary>
    Public Function GetChapVIAOther(Optional Revised As Boolean = False) As DataTable
        If Revised = False Then
            Return DSSalary.Tables("SalaryDeductionOthers")
        Else
            Return DSSalary.Tables("SalaryDeductionOthers")
        End If
    End Function
    ''' <summary>
    ''' Returns the allowance rows, whichever source the constructor used.
    ''' </summary>
    Public Function GetEmpAllowance(Optional Revised As Boolean = False) As DataTable
        If Revised = False Then
            Return DSSalary.Tables("EmployeeAllowances")
        Else
            Return DSSalary.Tables("EmployeeAllowances")
        End If
    End Function
    ''' <summary>
    ''' Returns the landlord rows loaded for this salary.
    ''' </summary>
    Public Function GetEmpHRAWithLandLordPAN(Optional Revised As Boolean = False) As DataTable
        If Revised = False Then
            Return DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        Else
            Return DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        End If
    End Function
    ''' <summary>
    ''' Returns the lender rows loaded for this salary.
    ''' </summary>
    Public Function GetEmpHousePropertyLenderPAN(Optional Revised As Boolean = False) As DataTable
        If Revised = False Then
            Return DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        Else
            Return DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        End If
    End Function
    ''' <summary>
    ''' Returns the additional superannuation rows loaded for this salary.
    ''' </summary>
    Public Function GetEmpSuperAnnuationAdditional(Optional Revised As Boolean = False) As DataTable
        If Revised = False Then
            Return DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        Else
            Return DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        End If
    End Function
    Public Property DateOfjoin() As Date

        Get
            Return DOjoin
        End Get
        Set(ByVal value As Date)
            DOjoin = value
        End Set
    End Property

    ''' <summary>
    ''' calculateSalaryDetails takes the year and month of this date to choose the age category, and
    ''' Savesalary writes it to DeducteeMaster. getDeducteeDR returns DateofBirth for a caller to
    ''' copy in here.
    ''' </summary>
    Public Property DateOfBirth() As Date

        Get
            Return DOBEmp
        End Get
        Set(ByVal value As Date)
            DOBEmp = value
        End Set
    End Property
    ''' <summary>
    ''' Reads as 0 for any stored value other than 0 or 1. calculateSalaryDetails gives category W
    ''' to gender 1 when the employee is under the age test.
    ''' </summary>
    Public Property gender() As Integer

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
    ''' The column properties share one pattern: the getter reads row 0 of EmployeesalaryDetails and
    ''' returns a default when the table is empty, and the setter writes row 0 directly. Every
    ''' constructor leaves at least one row, so the setters have a row to write.
    ''' </summary>
    Public Property Orgid() As String
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToString(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Orgid"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Orgid") = value
        End Set
    End Property
    ''' <summary>
    ''' Also the DeducteeMaster key: Savesalary, getDeducteeDR and the RecState lookups in the tax
    ''' code all use this value as deducteeId.
    ''' </summary>
    Public Property Empid() As String
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToString(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Empid"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Empid") = value
        End Set
    End Property
    ''' <summary>
    ''' This is the key for every child table. Savesalary builds its existence check, its update
    ''' filter and its child deletes from this value, so changing it before saving redirects all of
    ''' them to the new id.
    ''' </summary>
    Public Property Salaryid() As String

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToString(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Salaryid"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Salaryid") = value
        End Set
    End Property
    ''' <summary>
    ''' Convert.ToUInt16 needs a value from 0 to 65535 and throws for DBNull, so reading this
    ''' property requires a year that was stored or assigned.
    ''' </summary>
    Public Property FinYear() As Integer

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToUInt16(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("FinYear"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("FinYear") = value
        End Set
    End Property
    ''' <summary>
    ''' Numeric columns read DBNull as 0, so a new row reports 0 until it is set. IIf evaluates both
    ''' of its arguments, so the column is read twice on each call.
    ''' </summary>
    Public Property fld1a() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1a")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1a")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1a") = value
        End Set
    End Property
    Public Property fld1b() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1b")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1b")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1b") = value
        End Set
    End Property
    Public Property fld1c() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1c")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1c")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld1c") = value
        End Set
    End Property
    Public Property fld2() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld2")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld2")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld2") = value
        End Set
    End Property
    Public Property fld4b() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld4b")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld4b")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld4b") = value
        End Set
    End Property
    Public Property fld4c() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld4c")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld4c")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld4c") = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as 'Y' or 'N'. DBNull and 'N' read as False; any other stored text, including an
    ''' empty string, reads as True.
    ''' </summary>
    Public Property PanFur() As Boolean
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return CBool(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PanFur")), False, IIf(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PanFur").ToString = "N", False, True)))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PanFur") = "Y"
            Else
                DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PanFur") = "N"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reading this property can change the row: a DBNull or blank value is replaced with 'N'
    ''' before the test, which marks the row as modified. Any text other than 'N' then reads as
    ''' True. calculateSalaryDetails uses it to choose the slab table and the cess branch.
    ''' </summary>
    Public Property regime115BAC() As Boolean
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                If DSSalary.Tables("EmployeesalaryDetails").Rows(0)("regime115BAC").ToString.Trim = "" Then
                    DSSalary.Tables("EmployeesalaryDetails").Rows(0)("regime115BAC") = "N"
                End If
                Return CBool(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("regime115BAC")), False, IIf(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("regime115BAC").ToString = "N", False, True)))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                DSSalary.Tables("EmployeesalaryDetails").Rows(0)("regime115BAC") = "Y"
            Else
                DSSalary.Tables("EmployeesalaryDetails").Rows(0)("regime115BAC") = "N"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Plain numeric column with the DBNull-as-0 rule. The tax code in this class does not read it.
    ''' </summary>
    Public Property PrvEmpAmt() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PrvEmpAmt")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PrvEmpAmt")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PrvEmpAmt") = value
        End Set
    End Property


    Public Property TotTaxDed() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("TotTaxDed")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("TotTaxDed")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("TotTaxDed") = value
        End Set
    End Property
    Public Property Fld388A() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Fld388A")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Fld388A")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Fld388A") = value
        End Set
    End Property

    Public Property PrvTaxDed() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PrvTaxDed")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PrvTaxDed")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("PrvTaxDed") = value
        End Set
    End Property
    ''' <summary>
    ''' Writing fld6 also copies the same value into fld6II, so the two columns stay equal when set
    ''' through this property. Reading returns fld6 only.
    ''' </summary>
    Public Property fld6() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld6")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld6")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld6") = value
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld6II") = value
        End Set
    End Property
    Public Property fld7() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld7")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld7")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld7") = value
        End Set
    End Property
    Public Property fld8() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld8")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld8")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld8") = value
        End Set
    End Property
    Public Property fld10() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld10")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld10")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld10") = value
        End Set
    End Property
    Public Property fld11() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld11")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld11")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld11") = value
        End Set
    End Property
    Public Property fld12() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld12")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld12")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld12") = value
        End Set
    End Property
    Public Property surcharge() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("surcharge")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("surcharge")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("surcharge") = value
        End Set
    End Property
    Public Property Ecess() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Ecess")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Ecess")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Ecess") = value
        End Set
    End Property
    Public Property SHEC() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("SHEC")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("SHEC")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("SHEC") = value
        End Set
    End Property

    ''' <summary>
    ''' Numeric column read with the usual DBNull-as-0 rule. The tax code reads fld11 and writes
    ''' fld12, not this column.
    ''' </summary>
    Public Property fld13III() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld13III")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld13III")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld13III") = value
        End Set

    End Property
    Public Property fld15() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld15")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld15")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld15") = value
        End Set
    End Property
    Public Property fld16() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld16")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld16")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld16") = value
        End Set
    End Property
    ''' <summary>
    ''' Same DBNull-as-0 pattern. The setter writes the number as given, with no rounding.
    ''' </summary>
    Public Property fld17() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld17")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld17")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld17") = value
        End Set
    End Property
    Public Property RowNo() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("RowNo")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("RowNo")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("RowNo") = value
        End Set
    End Property
    Public Property CreatedBy() As String

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToString(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("CreatedBy"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("CreatedBy") = value
        End Set
    End Property
    ''' <summary>
    ''' With no row, the getter returns the text 01-01-1900 converted to a Date; day and month are
    ''' both 1, so either date order reads it as the same day. A stored DBNull makes
    ''' Convert.ToDateTime throw.
    ''' </summary>
    Public Property CreatedOn() As Date

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDateTime(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("CreatedOn"))
            Else
                Return "01-01-1900"
            End If
        End Get
        Set(ByVal value As Date)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("CreatedOn") = value
        End Set
    End Property
    Public Property LastUpdatedby() As String

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToString(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("LastUpdatedby"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("LastUpdatedby") = value
        End Set
    End Property
    ''' <summary>
    ''' Same defaults as CreatedOn. The first constructor's Revised query sorts on this column to
    ''' choose the record.
    ''' </summary>
    Public Property LastUpdatedon() As Date

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDateTime(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("LastUpdatedon"))
            Else
                Return "01-01-1900"
            End If
        End Get
        Set(ByVal value As Date)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("LastUpdatedon") = value
        End Set
    End Property
    Public Property fld16Edit() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld16Edit")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld16Edit")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld16Edit") = value
        End Set
    End Property
    Public Property ArrearsAdvancePaid157() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("ArrearsAdvancePaid157")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("ArrearsAdvancePaid157")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("ArrearsAdvancePaid157") = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to O when the table has no row, the same flag that new rows get in the
    ''' constructors.
    ''' </summary>
    Public Property RecordFlag() As String
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToString(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("RecordFlag"))

            Else
                Return "O"
            End If
        End Get
        Set(ByVal value As String)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("RecordFlag") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns O when there is no row, the same default as RecordFlag.
    ''' </summary>
    Public Property AcknowledgmentForm39() As String
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToString(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("AcknowledgmentForm39"))

            Else
                Return "O"
            End If
        End Get
        Set(ByVal value As String)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("AcknowledgmentForm39") = value
        End Set
    End Property

    Public Property Rebate87A() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Rebate87A")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Rebate87A")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("Rebate87A") = value
        End Set
    End Property

    Public Property fld337A() As Double
        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld337A")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld337A")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("fld337A") = value
        End Set
    End Property
    ''' <summary>
    ''' True only when the stored value converts to the text True; the setter stores a Boolean,
    ''' which does. With no row the getter returns True.
    ''' </summary>
    Public Property IsStandardDeduction() As Boolean

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return IIf(Convert.ToString(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("IsStandardDeduction")) = "True", True, False)
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("IsStandardDeduction") = value
        End Set

    End Property

    Public Property HPIncome() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("HPIncome")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("HPIncome")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("HPIncome") = value
        End Set
    End Property


    Public Property OtherSource1922B() As Double

        Get
            If DSSalary.Tables("EmployeesalaryDetails").Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DSSalary.Tables("EmployeesalaryDetails").Rows(0)("OtherSource1922B")), 0, DSSalary.Tables("EmployeesalaryDetails").Rows(0)("OtherSource1922B")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DSSalary.Tables("EmployeesalaryDetails").Rows(0)("OtherSource1922B") = value
        End Set
    End Property
    ''' <summary>
    ''' Opens a reader over the DeducteeMaster row for SalDeducteeId, falling back to this salary's
    ''' Empid. Returns Nothing when both are empty or the call throws. Both branches run the same
    ''' query, so Revised has no effect. The caller owns the reader and must close it.
    ''' </summary>
    Public Function getDeducteeDR(Optional ByVal SalDeducteeId As String = "", Optional ByVal Revised As Boolean = False) As OleDbDataReader
        Dim DR As OleDbDataReader
        Try
            DR = Nothing
            If SalDeducteeId = "" Then SalDeducteeId = Empid
            ' Exit Function returns the default Nothing, so a caller must test the result before
            ' reading from it.
            If SalDeducteeId = "" Then Exit Function
            If Revised = False Then

                DR = ClsDLDataManager.getDataReader("Select [FirstName],[DateofBirth],[Gender],[PAN],[DateofJoining],[RecState],[SpeciNonSpeci] from DeducteeMaster where deducteeId ='" & SalDeducteeId & "'")
            Else
                DR = ClsDLDataManager.getDataReader("Select [FirstName],[DateofBirth],[Gender],[PAN],[DateofJoining],[RecState],[SpeciNonSpeci] from DeducteeMaster where deducteeId ='" & SalDeducteeId & "'")
            End If
        Catch ex As Exception
            DR = Nothing
        End Try

        Return DR
    End Function
    ''' <summary>
    ''' Writes the header row and replaces every child row of this Salaryid inside one transaction,
    ''' then updates the employee's birth date and gender in DeducteeMaster. Returns True only when
    ''' the header save returned True and each of the six child deletes returned True. On an
    ''' exception the error is logged, the transaction is rolled back when it exists, and False is
    ''' returned.
    ''' </summary>
    Public Function Savesalary(ByVal id As String, ByVal currentuser As String) As Boolean
        Savesalary = True
        Dim Trans As OleDbTransaction = Nothing
        Dim DelRowsNo As New ArrayList
        Dim resetCounter As Int32

        Dim DtSavaSalary80C As DataTable = New DataTable
        Dim TransId As String = Guid.NewGuid().ToString
        Savesalary = False
        ' Decides between insert and update by checking whether a row with this Salaryid already
        ' exists in EmployeesalaryDetails. The reader is closed before the transaction starts.
        Dim salDr As OleDbDataReader = ClsDLDataManager.getDataReader("select * from EmployeesalaryDetails where salaryid='" & Salaryid & "'")
        salDr.Read()
        Dim hasRow As Boolean = salDr.HasRows
        salDr.Close()
        ' Trans is Nothing until this call. Every later statement and the final Commit or Rollback
        ' use it, so the call must leave an open transaction in it.
        ClsDLDataManager.attachTransaction(Trans)

        Try
            ' A new record goes through SaveObject; an existing one is updated by its Salaryid
            ' filter. Either result seeds the return value, which later steps can only turn to
            ' False.
            If hasRow = False Then
                Savesalary = ClsDLDataManager.SaveObject(DSSalary.Tables("EmployeesalaryDetails"), currentuser, 0, Trans, "")
            Else
                Savesalary = ClsDLDataManager.UpdateObject(DSSalary.Tables("EmployeesalaryDetails"), currentuser, " Salaryid='" & Salaryid & "' ", "Salaryid", Trans, 0, "")
            End If
            ' Marks every row in DSSalary as Unchanged after the header is written, before the
            ' child tables are pruned and reinserted.
            DSSalary.AcceptChanges()
            ' Collects the indexes of 80C rows that are missing any of Salaryid, Orgid, Rowid or
            ' Section; those rows are dropped before the reinsert and so are not saved.
            For I As Integer = 0 To DSSalary.Tables("SalaryDeduction80C").Rows.Count - 1

                If (Convert.ToString(DSSalary.Tables("SalaryDeduction80C").Rows(I).Item("Salaryid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeduction80C").Rows(I).Item("Orgid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeduction80C").Rows(I).Item("Rowid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeduction80C").Rows(I).Item("Section")) = "") Then
                    DelRowsNo.Add(I)
                End If


            Next

            If DelRowsNo.Count > 0 Then
                ' Indexes were collected in ascending order, so removal runs from the last one
                ' back. Removing index 1 first from rows 0 to 4 would move the old row 3 to index
                ' 2, and the second RemoveAt would take the wrong row.
                For resetCounter = DelRowsNo.Count - 1 To 0 Step -1
                    DSSalary.Tables("SalaryDeduction80C").Rows.RemoveAt(CInt(DelRowsNo(resetCounter)))
                Next
                ' Cleared so that the same list can collect indexes for the next table.
                DelRowsNo.Clear()
            End If


            ' The Others table is checked the same way, except that Section is not required.
            For I As Integer = 0 To DSSalary.Tables("SalaryDeductionOthers").Rows.Count - 1

                If (Convert.ToString(DSSalary.Tables("SalaryDeductionOthers").Rows(I).Item("Salaryid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeductionOthers").Rows(I).Item("Orgid")) = "" Or Convert.ToString(DSSalary.Tables("SalaryDeductionOthers").Rows(I).Item("Rowid")) = "") Then
                    DelRowsNo.Add(I)
                End If


            Next

            If DelRowsNo.Count > 0 Then
                For resetCounter = DelRowsNo.Count - 1 To 0 Step -1
                    DSSalary.Tables("SalaryDeductionOthers").Rows.RemoveAt(CInt(DelRowsNo(resetCounter)))
                Next
                DelRowsNo.Clear()
            End If

            ' Children are saved by delete and reinsert: every stored row for this Salaryid is
            ' removed from each child table, then the in-memory rows are inserted, so rows dropped
            ' in memory also disappear from the database. A failed delete sets the result to
            ' False, which leads to a rollback at the end.
            DSSalary.AcceptChanges()
            '' update other deduction  - list
            If Not ClsDLDataManager.executequery("Delete from EmployeeChapviaDetails where salaryid='" & Salaryid & "'", Trans) Then
                Savesalary = False
            End If
            If Not ClsDLDataManager.executequery("Delete from EmployeeAllowances where salaryid='" & Salaryid & "'", Trans) Then
                Savesalary = False
            End If
            If Not ClsDLDataManager.executequery("Delete from GratuityAllowances where salaryid='" & Salaryid & "'", Trans) Then
                Savesalary = False
            End If
            If Not ClsDLDataManager.executequery("Delete from EmployeeHRAWithLandLordPAN where salaryid='" & Salaryid & "'", Trans) Then
                Savesalary = False
            End If
            If Not ClsDLDataManager.executequery("Delete from EmployeeHousePropertyLenderPAN where salaryid='" & Salaryid & "'", Trans) Then
                Savesalary = False
            End If
            If Not ClsDLDataManager.executequery("Delete from EmployeeSuperAnnuationAdditional where salaryid='" & Salaryid & "'", Trans) Then
                Savesalary = False
            End If

            ' Both deduction tables name EmployeeChapVIADetails explicitly because their in-memory
            ' names differ from the database table. The other tables pass an empty target name.
            ClsDLDataManager.insertTable(DSSalary.Tables("SalaryDeduction80C"), "Rowid", currentuser, Trans, "EmployeeChapVIADetails")
            ClsDLDataManager.insertTable(DSSalary.Tables("SalaryDeductionOthers"), "Rowid", currentuser, Trans, "EmployeeChapVIADetails")
            ClsDLDataManager.insertTable(DSSalary.Tables("EmployeeAllowances"), "Rowid", currentuser, Trans, "")
            ' GratuityAllowances exists in DSSalary only when it was loaded at construction, so it
            ' is inserted only then. Its delete above runs in every case.
            If Not DSSalary.Tables("GratuityAllowances") Is Nothing Then
                ClsDLDataManager.insertTable(DSSalary.Tables("GratuityAllowances"), "Rowid", currentuser, Trans, "")
            End If
            ClsDLDataManager.insertTable(DSSalary.Tables("EmployeeHRAWithLandLordPAN"), "Rowid", currentuser, Trans, "")
            ClsDLDataManager.insertTable(DSSalary.Tables("EmployeeHousePropertyLenderPAN"), "Rowid", currentuser, Trans, "")
            ClsDLDataManager.insertTable(DSSalary.Tables("EmployeeSuperAnnuationAdditional"), "Rowid", currentuser, Trans, "")


            ' A DateOfBirth that was never set has year 1; adding 1899 years moves it to year 1900
            ' before it is formatted and stored.
            If DateOfBirth.Year = 1 Then
                DateOfBirth = DateOfBirth.AddYears(1899)
            End If
            ' Writes the date as dd-MMM-yyyy text and the raw GenderEmp value, not the clamped
            ' gender property, inside the same transaction. Its return value does not affect the
            ' result.
            ClsDLDataManager.executequery("Update DeducteeMaster set DateofBirth='" & Format(DateOfBirth, "dd-MMM-yyyy") & "' , Gender=" & GenderEmp & " where deducteeId='" & Empid & "'", Trans)
            ' Commits only while Savesalary is still True; otherwise the header write and all
            ' child deletes and inserts are rolled back together.
            If Savesalary = True Then
                Trans.Commit()
            Else
                Trans.Rollback()
            End If
        Catch ex As Exception
            ' Errors are logged through clsloggerDAL. The rollback is skipped if no transaction
            ' was ever attached.
            clsloggerDAL.getErrorMsg(ex)
            Savesalary = False
            If Trans IsNot Nothing Then Trans.Rollback()
        End Try
    End Function
    ''' <summary>
    ''' Computes the tax on fld11 for FinYear, stores it in fld12 and returns it, then sets
    ''' surcharge, Ecess and SHEC. With round True, amounts are rounded to whole units; otherwise
    ''' they are kept to two decimals. Returns 0 for years before 2009, or when anything throws.
    ''' </summary>
    Public Function calculateSalaryDetails(ByVal round As Boolean, Optional ByVal Recstate As String = "") As Double

        ' Pslab1, sal1V and SalSlab hold the three slab edges for the year and category. Pslab2,
        ' sal1VtoX20 and sal1Ab30 hold the tax of the lowest, middle and top band. sal1V is reused
        ' later for the amount above Pslab1.
        Dim Pslab1, Pslab2, Pslab3 As Double
        Dim TempStr, Category As String

        Dim ChitTaxable, ChitLess20, ChitLess20ToChit30, ChitChit30 As Double
        Dim sal1V, sal1VtoX20, sal1Xto30, sal1Ab30 As Double
        Dim SalSlab As Double
        Pslab1 = 0
        Pslab2 = 0
        Pslab3 = 0
        ChitTaxable = 0
        ChitLess20 = 0
        ChitLess20ToChit30 = 0
        ChitChit30 = 0
        sal1V = 0
        sal1VtoX20 = 0
        sal1Xto30 = 0
        sal1Ab30 = 0
        SalSlab = 0
        Try

            calculateSalaryDetails = 0
            ' Uses the DOBEmp field directly, so DateOfBirth must be set before this call.
            Dim OnDate As Date = DOBEmp

            If FinYear >= 2009 Then
                Dim Agectrl As Boolean = False

                ' Age counts calendar years only, FinYear minus the birth year, so birth month and
                ' day matter only in the boundary cases below.
                Dim Age As Int32 = FinYear - OnDate.Year

                ' At Age 59 the birth year is FinYear − 59, which is also the year of each cutoff
                ' literal below. The comparison therefore admits births from the start of that
                ' year up to the day before the cutoff's day, and births in January to March are
                ' admitted by the month test as well. Example: FinYear 2025 with a birth in
                ' February of 1966 gives Age 59 and Agectrl True.
                If Age = 59 Then
                    If FinYear >= 2025 Then
                        If OnDate < #4/2/1966# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear >= 2024 Then
                        If OnDate < #4/2/1965# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear >= 2023 Then
                        If OnDate < #4/2/1964# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear >= 2022 Then
                        If OnDate < #4/2/1963# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear >= 2021 Then
                        If OnDate < #4/2/1962# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear >= 2020 Then
                        If OnDate < #4/2/1961# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear >= 2019 Then
                        If OnDate < #4/2/1960# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear = 2018 Then
                        If OnDate < #4/2/1959# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear = 2017 Then
                        If OnDate < #4/2/1958# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If
                    ElseIf FinYear = 2016 Then
                        If OnDate < #4/2/1957# Then
                            Agectrl = True
                        Else
                            If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                Agectrl = True
                            Else
                                Agectrl = False
                            End If
                        End If

                    Else
                        ' Years before 2016 use the month test alone: a birth in January, February
                        ' or March of the boundary year counts in the older group.
                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                            Agectrl = True
                        Else
                            Agectrl = False
                        End If

                    End If
                ElseIf Age > 59 Then
                    ' Anyone above 59 is in the older group without a month check; for example,
                    ' FinYear 2020 and birth year 1950 give Age 70.
                    Agectrl = True
                Else
                    ' Under 59 the employee is in the younger group; for example, FinYear 2024 and
                    ' birth year 1970 give Age 54.
                    Agectrl = False
                End If
                If Agectrl = True Then
                    ' Older employees get G when the Recstate argument is the text "2". This is a
                    ' text comparison, so only "2" itself matches, while the year cases below test
                    ' Val(Recstate).
                    If Recstate = "2" Then
                        Category = "G"
                    Else
                        If FinYear >= 2011 Then
                            ' Age 79 uses the same boundary scheme as age 59, with cutoff years of
                            ' FinYear − 79, to separate VS from S.
                            If Age = 79 Then
                                If FinYear >= 2025 Then
                                    If OnDate < #4/2/1946# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                ElseIf FinYear >= 2024 Then
                                    If OnDate < #4/2/1945# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                ElseIf FinYear >= 2023 Then
                                    If OnDate < #4/2/1944# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                ElseIf FinYear >= 2022 Then
                                    If OnDate < #4/2/1943# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                ElseIf FinYear >= 2021 Then
                                    If OnDate < #4/2/1942# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                ElseIf FinYear >= 2020 Then
                                    If OnDate < #4/2/1941# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                ElseIf FinYear >= 2019 Then
                                    If OnDate < #4/2/1940# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                ElseIf FinYear = 2018 Then
                                    If OnDate < #4/2/1939# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                ElseIf FinYear = 2017 Then
                                    If OnDate < #4/2/1938# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If

                                ElseIf FinYear = 2016 Then
                                    If OnDate < #4/2/1937# Then
                                        Category = "VS"
                                    Else
                                        If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                            Category = "VS"
                                        Else
                                            Category = "S"
                                        End If
                                    End If
                                Else
                                    If OnDate.Month = 1 Or OnDate.Month = 2 Or OnDate.Month = 3 Then
                                        Category = "VS"
                                    Else
                                        Category = "S"
                                    End If
                                End If
                            ElseIf Age > 79 Then
                                ' Above 79 the category is VS, from FinYear 2011 on.
                                Category = "VS"
                            Else
                                Category = "S"
                            End If
                        Else
                            ' Before 2011 no VS category exists, so every older employee is S.
                            Category = "S"
                        End If
                    End If
                ElseIf gender = 1 Then
                    ' Under the age test, gender 1 gives W unless the Recstate argument is "2";
                    ' everyone else falls to G below.
                    If Recstate = "2" Then
                        Category = "G"
                    Else
                        Category = "W"
                    End If


                Else
                    Category = "G"
                End If
            Else
                ' Years before 2009 return 0 here without touching fld12, surcharge or the cess
                ' fields.
                calculateSalaryDetails = 0
                Exit Function
            End If

            ' Sets the slab edges for the year and category. Case order matters: Is >= 2024 is
            ' tested before Is >= 2014, so 2024 onward takes the first block, which holds the same
            ' numbers. FinYear 2009 and 2010 define no VS values, which the category code cannot
            ' produce for those years.
            Select Case FinYear
                Case 2009
                    If Category = "S" Then
                        Pslab1 = 240000
                        sal1V = 300000
                        SalSlab = 500000
                    ElseIf Category = "W" Then
                        Pslab1 = 190000
                        sal1V = 300000
                        SalSlab = 500000
                    ElseIf Category = "G" Then
                        Pslab1 = 160000
                        sal1V = 300000
                        SalSlab = 500000
                    End If
                Case 2010
                    If Category = "S" Then
                        Pslab1 = 240000
                        sal1V = 500000
                        SalSlab = 800000
                    ElseIf Category = "W" Then
                        Pslab1 = 190000
                        sal1V = 500000
                        SalSlab = 800000
                    ElseIf Category = "G" Then
                        Pslab1 = 160000
                        sal1V = 500000
                        SalSlab = 800000
                    End If
                Case 2011

                    ' Pslab1 is 0 for VS in 2011, but the lowest band is skipped for VS below, so
                    ' this value is never used.
                    If Category = "VS" Then
                        Pslab1 = 0
                        sal1V = 500000
                        SalSlab = 800000
                    ElseIf Category = "S" Then
                        Pslab1 = 250000
                        sal1V = 500000
                        SalSlab = 800000
                    ElseIf Category = "W" Then
                        Pslab1 = 190000
                        sal1V = 500000
                        SalSlab = 800000
                    ElseIf Category = "G" Then
                        Pslab1 = 180000
                        sal1V = 500000
                        SalSlab = 800000
                    End If
                Case 2012, 2013
                    If Category = "VS" Then

                        ' For VS, Pslab1 equals sal1V, so no tax arises below sal1V; the lowest
                        ' band is skipped for VS in any case.
                        Pslab1 = 500000
                        sal1V = 500000
                        SalSlab = 1000000

                    ElseIf Category = "S" Then
                        Pslab1 = 250000
                        sal1V = 500000
                        SalSlab = 1000000
                    ElseIf Category = "W" Then
                        Pslab1 = 200000
                        sal1V = 500000
                        SalSlab = 1000000
                    ElseIf Category = "G" Then
                        Pslab1 = 200000
                        sal1V = 500000
                        SalSlab = 1000000
                    End If
                    ' A Recstate value of 2 overrides the category with the G values. This test
                    ' uses Val, so text such as " 2" matches here but not in the text test above.
                    If Val(Recstate) = 2 Then
                        Pslab1 = 200000
                        sal1V = 500000
                        SalSlab = 1000000
                    End If
                ' Same edges as the 2014 block. With Category unset for a year outside these
                ' cases, all three edges stay 0 and the whole of fld11 falls in the top band.
                Case Is >= 2024
                    If Category = "VS" Then

                        Pslab1 = 500000
                        sal1V = 500000
                        SalSlab = 1000000

                    ElseIf Category = "S" Then
                        Pslab1 = 300000
                        sal1V = 500000
                        SalSlab = 1000000
                    ElseIf Category = "W" Then
                        Pslab1 = 250000
                        sal1V = 500000
                        SalSlab = 1000000
                    ElseIf Category = "G" Then
                        Pslab1 = 250000
                        sal1V = 500000
                        SalSlab = 1000000
                    End If
                    If Val(Recstate) = 2 Then
                        Pslab1 = 250000
                        sal1V = 500000
                        SalSlab = 1000000
                    End If
                Case Is >= 2014
                    If Category = "VS" Then

                        Pslab1 = 500000
                        sal1V = 500000
                        SalSlab = 1000000

                    ElseIf Category = "S" Then
                        Pslab1 = 300000
                        sal1V = 500000
                        SalSlab = 1000000
                    ElseIf Category = "W" Then
                        Pslab1 = 250000
                        sal1V = 500000
                        SalSlab = 1000000
                    ElseIf Category = "G" Then
                        Pslab1 = 250000
                        sal1V = 500000
                        SalSlab = 1000000
                    End If
                    If Val(Recstate) = 2 Then
                        Pslab1 = 250000
                        sal1V = 500000
                        SalSlab = 1000000
                    End If
            End Select


            ' Old-scheme tax is worked from the top down: each band taxes the part of ChitTaxable
            ' above its lower edge, then caps ChitTaxable at that edge. Example, FinYear 2020,
            ' category G, fld11 1200000: 200000 above 1000000 at 30% is 60000, 500000 between
            ' 500000 and 1000000 at 20% is 100000, and 250000 above 250000 at 5% is 12500, giving
            ' 172500 in all.
            ChitTaxable = fld11
            If ChitTaxable - SalSlab > 0 Then ' Top slab tax for the amount above SalSlab
                sal1Ab30 = (ChitTaxable - SalSlab)
                sal1Ab30 = (sal1Ab30 * 30) / 100
                ChitTaxable = SalSlab
            Else
                sal1Ab30 = 0
            End If
            ' Middle band at 20%, between sal1V and SalSlab; ChitTaxable is then capped at sal1V
            ' for the lowest band.
            If ChitTaxable - sal1V > 0 Then
                sal1VtoX20 = (ChitTaxable - sal1V)
                sal1VtoX20 = (sal1VtoX20 * 20) / 100
                ChitTaxable = sal1V

            Else
                sal1VtoX20 = 0
            End If
            ' Slab1
            If Category <> "VS" Then
                If ChitTaxable - Pslab1 > 0 Then
                    sal1V = (ChitTaxable - Pslab1)
                    ' The lowest band is 5% after 2016 and 10% up to 2016. For VS this band is
                    ' skipped, so nothing below sal1V is taxed.
                    If FinYear > 2016 Then
                        Pslab2 = sal1V * 0.05
                    Else
                        Pslab2 = (sal1V * 10) / 100
                    End If

                    ChitTaxable = Pslab1
                Else
                    Pslab2 = 0
                End If
            End If
            ' Both branches first put the tax in TempStr, from GetSalaryNewRegime2020 when
            ' regime115BAC reads True and from the bands above otherwise, then store it in fld12
            ' and as the return value before the year helper runs. Whatever the helper later
            ' writes to TempStr changes only the cess base, not fld12 or the result.
            If round Then
                If regime115BAC Then
                    TempStr = GetSalaryNewRegime2020()
                Else
                    TempStr = Math.Round(Pslab2 + sal1VtoX20 + sal1Ab30, 0)
                End If


                calculateSalaryDetails = Val(TempStr)
                fld12 = calculateSalaryDetails
                If FinYear >= 2009 Then
                    ' Each helper sets surcharge and may rewrite TempStr. Years 2009 to 2012 get
                    ' surcharge 0, and TempStr keeps the tax.
                    If FinYear >= 2013 Then
                        If FinYear >= 2025 Then
                            CalSurchargeAndRebate87A2025(Category, TempStr)
                        ElseIf FinYear >= 2024 Then
                            CalSurchargeAndRebate87A2024(Category, TempStr)
                        ElseIf FinYear >= 2023 Then
                            CalSurchargeAndRebate87A2023(Category, TempStr)
                        ElseIf FinYear >= 2019 Then
                            CalSurchargeAndRebate87A2019(Category, TempStr)
                        ElseIf FinYear >= 2017 Then
                            CalSurchargeAndRebate87A2017(Category, TempStr)
                        Else
                            CalSurchargeAndRebate87AUpto2016(Category, TempStr)
                        End If

                    Else
                        surcharge = 0
                    End If

                Else ' For 2008 year
                    TempStr = Math.Round(fld12 * 0.1, 0)
                    surcharge = Val(TempStr)
                End If
                ' The cess base is the surcharge plus the TempStr the helper returned, which may
                ' be the tax reduced in the helper's low band.
                Dim Educcem As Double = surcharge + Val(TempStr)
                ' From 2025, under the new scheme, with a Recstate argument below 2, the base is
                ' limited to the part of fld11 above 1200000. Example, fld11 1250000: tax 67500,
                ' Diff 67500 − 50000 = 17500, base 50000, cess 2000. Below 1200000 the base turns
                ' negative and is clamped to 0.
                If FinYear >= 2025 And regime115BAC = True And Val(Recstate) < 2 Then
                    Dim EductempStr As Double = 0
                    Dim Diff As Double = 0
                    Diff = Val(Educcem) - (Val(fld11) - 1200000)
                    If Diff < 0 Then Diff = 0
                    EductempStr = Educcem - Diff
                    EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                    ' RecState is read again from DeducteeMaster rather than taken from the
                    ' argument. Only values 0 and 1 use the limited base; other values pay 4% on
                    ' the whole of Educcem.
                    Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
                    If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                        TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                    Else
                        TempStr = Math.Round(Educcem * 0.04, 0, MidpointRounding.AwayFromZero)
                    End If

                    EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                    Ecess = Val(TempStr)
                    ' SHEC is set to 0 by multiplying by 0.
                    TempStr = Math.Round(EductempStr * 0, 0, MidpointRounding.AwayFromZero)
                    SHEC = Val(TempStr)
                ElseIf FinYear >= 2024 And regime115BAC = True And Val(Recstate) < 2 Then
                    ' For 2024 the limit applies only when fld11 is at most 722220, using the part
                    ' above 700000. Example, fld11 710000: tax 21000, base 10000, cess 400. Above
                    ' 722220 the full Educcem is the base.
                    Dim EductempStr As Double = 0
                    Dim Diff As Double = 0
                    If Val(fld11) <= 722220 Then
                        Diff = Val(Educcem) - (Val(fld11) - 700000)
                        EductempStr = Educcem - Diff
                        EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                        Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
                        If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                            TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                        Else
                            TempStr = Math.Round(Educcem * 0.04, 0, MidpointRounding.AwayFromZero)
                        End If

                    Else
                        EductempStr = Val(Educcem)
                        EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                        TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                    End If

                    EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                    Ecess = Val(TempStr)
                    TempStr = Math.Round(EductempStr * 0, 0, MidpointRounding.AwayFromZero)
                    SHEC = Val(TempStr)

                ElseIf FinYear >= 2023 And regime115BAC = True And Val(Recstate) < 2 Then
                    ' For 2023 the scheme is the same, with 727770 as the upper limit and 700000
                    ' as the edge.
                    Dim EductempStr As Double = 0
                    Dim Diff As Double = 0
                    If Val(fld11) <= 727770 Then
                        Diff = Val(Educcem) - (Val(fld11) - 700000)
                        EductempStr = Educcem - Diff
                        EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                        Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
                        If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                            TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                        Else
                            TempStr = Math.Round(Educcem * 0.04, 0, MidpointRounding.AwayFromZero)
                        End If

                    Else
                        EductempStr = Val(Educcem)
                        EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                        TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                    End If
                    EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                    Ecess = Val(TempStr)
                    TempStr = Math.Round(EductempStr * 0, 0, MidpointRounding.AwayFromZero)
                    SHEC = Val(TempStr)
                Else
                    ' In other cases the cess is 4% with SHEC 0 after 2017, and 2% plus 1% up to
                    ' 2017. Example, FinYear 2016 with Educcem 100000: Ecess 2000, SHEC 1000.
                    ' Midpoints round away from zero.
                    If FinYear > 2017 Then
                        TempStr = Math.Round(Educcem * 0.04, 0, MidpointRounding.AwayFromZero)
                        Ecess = Val(TempStr)
                        TempStr = Math.Round(Educcem * 0, 0, MidpointRounding.AwayFromZero)
                        SHEC = Val(TempStr)
                    Else
                        TempStr = Math.Round(Educcem * 0.02, 0, MidpointRounding.AwayFromZero)
                        Ecess = Val(TempStr)
                        TempStr = Math.Round(Educcem * 0.01, 0, MidpointRounding.AwayFromZero)
                        SHEC = Val(TempStr)
                    End If
                End If
            Else ' Not round
                ' The not-round path follows the same flow, but the band tax is formatted to two
                ' decimals. Years 2013 to 2023 use the NotRound helpers, while 2024 and later
                ' share the rounding ones.
                If regime115BAC Then
                    TempStr = GetSalaryNewRegime2020()
                Else
                    TempStr = Format(Pslab2 + sal1VtoX20 + sal1Ab30, "0.00")
                End If
                calculateSalaryDetails = Val(TempStr)
                fld12 = calculateSalaryDetails
                If FinYear >= 2009 Then
                    If FinYear >= 2013 Then
                        If FinYear >= 2025 Then
                            CalSurchargeAndRebate87A2025(Category, TempStr)
                        ElseIf FinYear >= 2024 Then
                            CalSurchargeAndRebate87A2024(Category, TempStr)
                        ElseIf FinYear >= 2023 Then
                            CalSurchargeAndRebate87A2023NotRound(Category, TempStr)
                        ElseIf FinYear >= 2019 Then
                            CalSurchargeAndRebate87A2019NotRound(Category, TempStr)
                        ElseIf FinYear >= 2017 Then
                            CalSurchargeAndRebate87A2017NotRound(Category, TempStr)
                        Else
                            CalSurchargeAndRebate87AUpto2016NotRound(Category, TempStr)
                        End If

                    Else
                        surcharge = 0
                    End If

                Else ' For 2008 year
                    TempStr = Format(fld12 * 0.1, "0.00")
                    surcharge = Val(TempStr)
                End If
                ' Same cess base as the rounded path: surcharge plus the TempStr left by the
                ' helper.
                Dim Educcem As Double = surcharge + Val(TempStr)
                If FinYear >= 2025 And regime115BAC = True And Val(Recstate) < 2 Then
                    Dim EductempStr As Double = 0
                    Dim Diff As Double = 0
                    ' Same limited-base rule as the rounded path; Ecess is still rounded to whole
                    ' units.
                    Diff = Val(Educcem) - (Val(fld11) - 1200000)
                    If Diff < 0 Then Diff = 0
                    EductempStr = Educcem - Diff
                    EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                    Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
                    If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                        TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                    Else
                        TempStr = Math.Round(Educcem * 0.04, 0, MidpointRounding.AwayFromZero)
                    End If

                    EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                    Ecess = Val(TempStr)
                    TempStr = Math.Round(EductempStr * 0, 0, MidpointRounding.AwayFromZero)
                    SHEC = Val(TempStr)
                ElseIf FinYear >= 2024 And regime115BAC = True And Val(Recstate) < 2 Then
                    Dim EductempStr As Double = 0
                    Dim Diff As Double = 0
                    ' Same 722220 limit and 700000 edge as in the rounded branch for 2024.
                    If Val(fld11) <= 722220 Then

                        Diff = Val(Educcem) - (Val(fld11) - 700000)
                        EductempStr = Educcem - Diff
                        EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                        Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
                        If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                            TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                        Else
                            TempStr = Math.Round(Educcem * 0.04, 0, MidpointRounding.AwayFromZero)
                        End If

                    Else
                        EductempStr = Val(Educcem)
                        EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                        TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                    End If

                    EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                    Ecess = Val(TempStr)
                    TempStr = Math.Round(EductempStr * 0, 0, MidpointRounding.AwayFromZero)
                    SHEC = Val(TempStr)
                ElseIf FinYear >= 2023 And regime115BAC = True And Val(Recstate) < 2 Then
                    Dim EductempStr As Double = 0
                    Dim Diff As Double = 0
                    ' Same 727770 limit and 700000 edge as in the rounded branch for 2023.
                    If Val(fld11) <= 727770 Then
                        Diff = Val(Educcem) - (Val(fld11) - 700000)
                        EductempStr = Educcem - Diff
                        EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                        Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
                        If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                            TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                        Else
                            TempStr = Math.Round(Educcem * 0.04, 0, MidpointRounding.AwayFromZero)
                        End If

                    Else
                        EductempStr = Val(Educcem)
                        EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                        TempStr = Math.Round(EductempStr * 0.04, 0, MidpointRounding.AwayFromZero)
                    End If

                    EductempStr = IIf(EductempStr < 0, 0, EductempStr)
                    Ecess = Val(TempStr)
                    TempStr = Math.Round(EductempStr * 0, 0, MidpointRounding.AwayFromZero)
                    SHEC = Val(TempStr)
                Else
                    If FinYear > 2017 Then
                        ' After 2017, Ecess and SHEC are written only when Educcem exceeds 12500
                        ' and gCurrentFinyear is after 2018, or whenever gCurrentFinyear is 2018
                        ' or earlier. In the remaining case both keep the values the row already
                        ' held.
                        TempStr = Format(Educcem * 0.04, "0.00")
                        If Educcem > 12500 And ClsDLDataManager.gCurrentFinyear > 2018 Then
                            Ecess = Val(TempStr)
                            TempStr = Format(Educcem * 0, "0.00")
                            SHEC = Val(TempStr)
                        ElseIf ClsDLDataManager.gCurrentFinyear <= 2018 Then
                            Ecess = Val(TempStr)
                            TempStr = Format(Educcem * 0, "0.00")
                            SHEC = Val(TempStr)
                        End If

                    Else
                        ' Up to 2017, the 2% and 1% amounts are kept to two decimals, unlike the
                        ' rounded path.
                        TempStr = Format(Educcem * 0.02, "0.00")
                        Ecess = Val(TempStr)
                        TempStr = Format(Educcem * 0.01, "0.00")
                        SHEC = Val(TempStr)
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any exception returns 0. fld12, surcharge and the cess fields keep whatever had been
            ' written before the failure.
            calculateSalaryDetails = 0

        End Try
    End Function

    ''' <summary>
    ''' Computes the new-scheme tax on fld11 as two-decimal text, or "0", with one slab table per
    ''' FinYear range. Each branch applies the rate to the part above the band's lower edge and adds
    ''' the fixed tax of the bands below. Example, FinYear 2025, fld11 1000000: (1000000 − 800000) ×
    ''' 10% + 20000 = 40000.00.
    ''' </summary>
    Public Function GetSalaryNewRegime2020() As String
        GetSalaryNewRegime2020 = ""
        If FinYear >= 2025 Then
            ' Bands overlap at their edges because both tests use >= and <=, and the first match
            ' wins. Both formulas give the same tax at an edge; for example, 800000 gives 20000
            ' either way.
            If Val(fld11) <= 400000 Then
                GetSalaryNewRegime2020 = "0"
            ElseIf Val(fld11) >= 400000 And Val(fld11) <= 800000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 400000) * (5 / 100)), "0.00")
            ElseIf Val(fld11) >= 800000 And Val(fld11) <= 1200000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 800000) * (10 / 100) + 20000), "0.00")
            ElseIf Val(fld11) >= 1200000 And Val(fld11) <= 1600000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1200000) * (15 / 100) + 60000), "0.00")
            ElseIf Val(fld11) >= 1600000 And Val(fld11) <= 2000000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1600000) * (20 / 100) + 120000), "0.00")
            ElseIf Val(fld11) >= 2000000 And Val(fld11) <= 2400000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 2000000) * (25 / 100) + 200000), "0.00")
            ElseIf Val(fld11) >= 2400000 Then
                ' Top band for 2025: fld11 2500000 gives 100000 × 30% + 300000 = 330000.00.
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 2400000) * (30 / 100) + 300000), "0.00")
            End If
        ElseIf FinYear >= 2024 Then
            ' FinYear 2024: fld11 1000000 gives (1000000 − 700000) × 10% + 20000 = 50000.00.
            If Val(fld11) <= 300000 Then
                GetSalaryNewRegime2020 = "0"
            ElseIf Val(fld11) > 300000 And Val(fld11) <= 700000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 300000) * (5 / 100)), "0.00")
            ElseIf Val(fld11) > 700000 And Val(fld11) <= 1000000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 700000) * (10 / 100) + 20000), "0.00")
            ElseIf Val(fld11) > 1000000 And Val(fld11) <= 1200000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1000000) * (15 / 100) + 50000), "0.00")
            ElseIf Val(fld11) > 1200000 And Val(fld11) <= 1500000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1200000) * (20 / 100) + 80000), "0.00")
            ElseIf Val(fld11) > 1500000 Then
                ' Above 1500000 in 2024: fld11 1600000 gives 100000 × 30% + 140000 = 170000.00.
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1500000) * (30 / 100) + 140000), "0.00")
            End If
        ElseIf FinYear >= 2023 Then
            ' FinYear 2023: fld11 1000000 gives (1000000 − 900000) × 15% + 45000 = 60000.00.
            If Val(fld11) <= 300000 Then
                GetSalaryNewRegime2020 = "0"
            ElseIf Val(fld11) > 300000 And Val(fld11) <= 600000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 300000) * (5 / 100)), "0.00")
            ElseIf Val(fld11) > 600000 And Val(fld11) <= 900000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 600000) * (10 / 100) + 15000), "0.00")
            ElseIf Val(fld11) > 900000 And Val(fld11) <= 1200000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 900000) * (15 / 100) + 45000), "0.00")
            ElseIf Val(fld11) > 1200000 And Val(fld11) <= 1500000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1200000) * (20 / 100) + 90000), "0.00")
            ElseIf Val(fld11) > 1500000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1500000) * (30 / 100) + 150000), "0.00")
            End If
        Else
            ' Before 2023: fld11 1300000 gives (1300000 − 1250000) × 25% + 125000 = 137500.00. The
            ' 1237500 used by the 2019 helpers equals this table at 5000000: 3500000 × 30% +
            ' 187500.
            If Val(fld11) <= 250000 Then
                GetSalaryNewRegime2020 = "0"
            ElseIf Val(fld11) > 250000 And Val(fld11) <= 500000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 250000) * (5 / 100)), "0.00")
            ElseIf Val(fld11) > 500000 And Val(fld11) <= 750000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 500000) * (10 / 100) + 12500), "0.00")
            ElseIf Val(fld11) > 750000 And Val(fld11) <= 1000000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 750000) * (15 / 100) + 37500), "0.00")
            ElseIf Val(fld11) > 1000000 And Val(fld11) <= 1250000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1000000) * (20 / 100) + 75000), "0.00")
            ElseIf Val(fld11) > 1250000 And Val(fld11) <= 1500000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1250000) * (25 / 100) + 125000), "0.00")
            ElseIf Val(fld11) > 1500000 Then
                GetSalaryNewRegime2020 = Format(IsLessthanZero((Val(fld11) - 1500000) * (30 / 100) + 187500), "0.00")
            End If
        End If
    End Function

    ''' <summary>
    ''' Clamps any value that Val reads as 0 or less to 0 and returns other values unchanged. It is
    ''' used on band taxes here and on fixed amounts in the surcharge helpers.
    ''' </summary>
    Public Function IsLessthanZero(ByVal value As Double) As Double
        If Val(value) <= 0 Then Return 0
        Return value
    End Function

    ''' <summary>
    ''' Sums TOtalTaxDeductedorCollected over this employee's transactions with section codes 92A,
    ''' 92B and 92C for the record's FinYear and Orgid. The source is DeducteeTransactionsRevised in
    ''' Revised mode, DeducteeTransactions2013 from FinYear 2013 on, and DeducteeTransactions before
    ''' that. A SQL SUM over no rows is NULL, which Convert.ToString makes empty and Val makes 0;
    ''' errors also give 0.
    ''' </summary>
    Public Function getTaxDeposit(Optional ByVal Revised As Boolean = False) As Double
        getTaxDeposit = 0
        Try
            getTaxDeposit = 0
            If Revised = True Then
                getTaxDeposit = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("Select Sum (TOtalTaxDeductedorCollected) from DeducteeTransactionsRevised where deducteeid='" & Empid & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & Orgid & "'")))
            Else
                Select Case FinYear
                    Case Is >= 2013
                        getTaxDeposit = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("Select Sum (TOtalTaxDeductedorCollected) from DeducteeTransactions2013 where deducteeid='" & Empid & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & Orgid & "'")))
                    Case Else
                        getTaxDeposit = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("Select Sum (TOtalTaxDeductedorCollected) from DeducteeTransactions where deducteeid='" & Empid & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & Orgid & "'")))
                End Select
            End If
        Catch ex As Exception
            getTaxDeposit = 0
        End Try
    End Function

    ''' <summary>
    ''' Same lookup and table choice as getTaxDeposit, summing PaymentAmount instead.
    ''' </summary>
    Public Function getAmountOfPayment(Optional ByVal Revised As Boolean = False) As Double
        getAmountOfPayment = 0
        Try
            getAmountOfPayment = 0
            If Revised = True Then
                getAmountOfPayment = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("Select Sum (PaymentAmount) from DeducteeTransactionsRevised where deducteeid='" & Empid & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & Orgid & "'")))
            Else
                Select Case FinYear
                    Case Is >= 2013
                        getAmountOfPayment = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("Select Sum (PaymentAmount) from DeducteeTransactions2013 where deducteeid='" & Empid & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & Orgid & "'")))
                    Case Else
                        getAmountOfPayment = Val(Convert.ToString(ClsDLDataManager.GetScalarValue("Select Sum (PaymentAmount) from DeducteeTransactions where deducteeid='" & Empid & "' and FinYear=" & FinYear & " and SectionCode in ('92A','92B','92C') and orgid='" & Orgid & "'")))
                End Select
            End If
        Catch ex As Exception
            getAmountOfPayment = 0
        End Try
    End Function
    ''' <summary>
    ''' Deletes one or more salaries and their child rows, then the 12BA rows of the employees they
    ''' belonged to for the given organisation and year. SalId is inserted as it stands into
    ''' IN(...), so it must already be a comma-separated list of quoted ids. Returns the result of
    ''' the first transaction; the 12BA step cannot change it.
    ''' </summary>
    Public Shared Function DeleteSalary2020(ByVal SalId As String, ByVal gCurrentOrgID As String,
                                        ByVal gCurrentFinancialYear As String, Optional ByVal Revised As Boolean = False) As Boolean
        Try
            If Len(SalId) > 0 Then
                Dim dtEmp As New DataTable
                ' The employee ids are read before the delete, since afterwards the rows would be
                ' gone. They come from the normal header table even in Revised mode.
                Dim StrSql As String = "Select Empid From EmployeesalaryDetails Where salaryid IN(" & SalId & ")"
                dtEmp = ClsDLDataManager.getTable(StrSql, True, False)
                Dim Separator As String = "','"
                Dim Quote As String = "'"
                ' Builds text of the form 'a','b' from the ids. With no rows it yields '', and the
                ' 12BA step below is then skipped.
                Dim EmpIdList As String = Quote & String.Join(Separator, (From dr As DataRow In dtEmp.Rows Select Convert.ToString(dr("Empid"))).ToList()) & Quote

                ' Holds seven statements, at indexes 0 to 6.
                Dim strDel(6) As String
                If Revised = False Then

                    strDel(0) = "DELETE FROM EmployeesalaryDetails WHERE salaryid IN(" & SalId & ")"
                    strDel(1) = "DELETE FROM EmployeeChapVIADetails WHERE salaryid IN(" & SalId & ")"
                    strDel(2) = "DELETE FROM EmployeeAllowances WHERE salaryid IN(" & SalId & ")"
                    strDel(3) = "DELETE FROM EmployeeHousePropertyLenderPAN WHERE salaryid IN(" & SalId & ")"
                    strDel(4) = "DELETE FROM EmployeeHRAWithLandLordPAN WHERE salaryid IN(" & SalId & ")"
                    strDel(5) = "DELETE FROM EmployeeSuperAnnuationAdditional WHERE salaryid IN(" & SalId & ")"
                    strDel(6) = "DELETE FROM GratuityAllowances WHERE salaryid IN(" & SalId & ")"

                Else
                    strDel(0) = "DELETE FROM EmployeesalaryDetailsRevised WHERE salaryid IN(" & SalId & ")"
                    strDel(1) = "DELETE FROM EmployeeChapVIADetailsRevised WHERE salaryid IN(" & SalId & ")"
                    strDel(2) = "DELETE FROM EmployeeAllowancesRevised WHERE salaryid IN(" & SalId & ")"
                    strDel(3) = "DELETE FROM EmployeeHousePropertyLenderPANRevised WHERE salaryid IN(" & SalId & ")"
                    strDel(4) = "DELETE FROM EmployeeHRAWithLandLordPANRevised WHERE salaryid IN(" & SalId & ")"
                    strDel(5) = "DELETE FROM EmployeeSuperAnnuationAdditionalRevised WHERE salaryid IN(" & SalId & ")"
                    strDel(6) = "DELETE FROM GratuityAllowancesRevised WHERE salaryid IN(" & SalId & ")"
                End If

                ' executeTransaction runs the seven deletes together. Only after it succeeds are
                ' the 12BA tables cleared for the same employees.
                If ClsDLDataManager.executeTransaction(strDel) Then
                    If dtEmp.Rows.Count > 0 Then
                        Try
                            ' Only slots 0 to 2 are overwritten here, so slots 3 to 6 still hold
                            ' the salary deletes and are passed to executeTransaction again with
                            ' the 12BA deletes.
                            strDel(0) = "delete from Employee12BADetails where EmpId IN(" & EmpIdList & ") AND Orgid= '" & gCurrentOrgID & "' AND Finyear=" & gCurrentFinancialYear & " "
                            strDel(1) = "delete from Employee12BAOthersBenefit where EmpId IN(" & EmpIdList & ") AND Orgid= '" & gCurrentOrgID & "' AND Finyear=" & gCurrentFinancialYear & " "
                            strDel(2) = "delete from Employee12BAOthers where EmpId IN(" & EmpIdList & ") AND Orgid= '" & gCurrentOrgID & "' AND Finyear=" & gCurrentFinancialYear & " "
                            If ClsDLDataManager.executeTransaction(strDel) Then

                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' Returns True once the salary deletes have succeeded, whatever the 12BA step
                    ' did.
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Deletes one salary set in a single executeTransaction call, using one statement per table
    ''' built by ReturnQueryStr with the DelSalary key. Returns False for an empty SalId, or on any
    ''' error, which is logged.
    ''' </summary>
    Public Shared Function DeleteSalary(ByVal SalId As String, Optional ByVal Revised As Boolean = False) As Boolean
        Try
            If Len(SalId) > 0 Then
                Dim strDel(7) As String
                If Revised = False Then
                    strDel(0) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeesalaryDetails", SalId, "", "", "", False, "")
                    strDel(1) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeChapVIADetails", SalId, "", "", "", False, "")
                    strDel(2) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeAllowances", SalId, "", "", "", False, "")
                    strDel(3) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeHousePropertyLenderPAN", SalId, "", "", "", False, "")
                    strDel(4) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeHRAWithLandLordPAN", SalId, "", "", "", False, "")
                    strDel(5) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeSuperAnnuationAdditional", SalId, "", "", "", False, "")
                    ' If building the pension statement throws, slot 6 stays Nothing and the other
                    ' statements are still passed on.
                    Try
                        strDel(6) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeePensionDetails", SalId, "", "", "", False, "")
                    Catch ex As Exception

                    End Try

                    strDel(7) = ClsDLDataManager.ReturnQueryStr("DelSalary", "GratuityAllowances", SalId, "", "", "", False, "")
                Else
                    strDel(0) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeesalaryDetailsRevised", SalId, "", "", "", False, "")
                    strDel(1) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeChapVIADetailsRevised", SalId, "", "", "", False, "")
                    strDel(2) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeAllowancesRevised", SalId, "", "", "", False, "")
                    strDel(3) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeHousePropertyLenderPANRevised", SalId, "", "", "", False, "")
                    strDel(4) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeHRAWithLandLordPANRevised", SalId, "", "", "", False, "")
                    strDel(5) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeeSuperAnnuationAdditionalRevised", SalId, "", "", "", False, "")
                    Try
                        strDel(6) = ClsDLDataManager.ReturnQueryStr("DelSalary", "EmployeePensionDetailsRevised", SalId, "", "", "", False, "")
                    Catch ex As Exception

                    End Try
                    strDel(7) = ClsDLDataManager.ReturnQueryStr("DelSalary", "GratuityAllowancesRevised", SalId, "", "", "", False, "")

                End If

                If ClsDLDataManager.executeTransaction(strDel) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes an employee's 12BA rows for one organisation and year from three tables, using
    ''' ReturnQueryStr statements in one transaction. Only the first three of the four slots are
    ''' filled; with Revised True none is, and the array is passed as it stands.
    ''' </summary>
    Public Shared Function DeleteSalary12BA(ByVal EmployeeId As String, ByVal orgid As String, ByVal finyear As Int32, Optional ByVal Revised As Boolean = False) As Boolean
        Try
            If Len(EmployeeId) > 0 Then
                Dim strDel(3) As String
                If Revised = False Then
                    strDel(0) = ClsDLDataManager.ReturnQueryStr("DelSalary12BA", "Employee12BADetails", EmployeeId, orgid, CStr(finyear), "", False, "")
                    strDel(1) = ClsDLDataManager.ReturnQueryStr("DelSalary12BA", "Employee12BAOthersBenefit", EmployeeId, orgid, CStr(finyear), "", False, "")
                    strDel(2) = ClsDLDataManager.ReturnQueryStr("DelSalary12BA", "Employee12BAOthers", EmployeeId, orgid, CStr(finyear), "", False, "")
                Else

                End If
                If ClsDLDataManager.executeTransaction(strDel) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Computes the surcharge for FinYear 2025 onward, with rounded amounts. fld11 picks one of
    ''' four bands above 5000000, with rates of 10%, 15%, 25% and 37% of the tax (25% in the top
    ''' band under regime115BAC). SalSlab is the tax at the band's lower edge plus the income above
    ''' it. When the tax is below SalSlab but the tax plus the full surcharge is above it, the
    ''' surcharge becomes SalSlab minus the tax.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87A2025(ByRef Category As String, ByRef TempStr As String)
        Dim sal1Ab50 As Double = 0
        Dim SalSlab As Double = 0
        Dim RetAmtSlabExces As Double = 0

        If fld11 > 5000000 And fld11 <= 10000000 Then
            sal1Ab50 = Math.Round(fld11 - 5000000, 0)
            SalSlab = 0
            ' 1080000 matches GetSalaryNewRegime2020 at 5000000 for 2025: (5000000 − 2400000) ×
            ' 30% + 300000. The old-scheme values 1300000, 1310000 and 1312500 match the slab code
            ' at 5000000 for VS, S and the other categories.
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(1080000.0)
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 1300000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 1310000 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 1312500 + Math.Round(sal1Ab50, 0)
                End If
            End If

            ' Example, new scheme, fld11 5050000: tax 1095000, full surcharge 109500, SalSlab
            ' 1130000, excess 1204500 − 1130000 = 74500. Since 74500 is below 109500, the
            ' surcharge is 109500 − 74500 = 35000, and tax plus surcharge equals SalSlab.
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            ' A negative excess means the full surcharge keeps the total under SalSlab; an excess
            ' of at least the full surcharge means the tax alone already reaches SalSlab. Both
            ' cases take the full amount.
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            ' TempStr is set back to the plain tax, so the caller's cess base becomes tax plus
            ' surcharge.
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
            sal1Ab50 = Math.Round(fld11 - 10000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' From this band on, the lower-edge amount includes the surcharge of the band
                ' below: 2580000, the new-scheme tax at 10000000, plus 10%. Example, fld11
                ' 10100000: tax 2610000, full 391500, SalSlab 2938000, excess 63500, surcharge
                ' 328000.
                Dim Applicable_Rebate = IsLessthanZero(2580000.0) + IsLessthanZero(2580000.0) * 0.1
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 3080000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 3091000 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 3093750 + Math.Round(sal1Ab50, 0)
                End If
            End If
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
            sal1Ab50 = Math.Round(fld11 - 20000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' 5580000 plus 15% is 6417000. Example, fld11 20100000: tax 5610000, full 1402500,
                ' SalSlab 6517000, excess 495500, surcharge 907000.
                Dim Applicable_Rebate = IsLessthanZero(5580000.0) + IsLessthanZero(5580000.0) * 0.15
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 6670000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 6681500 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 6684375 + Math.Round(sal1Ab50, 0)
                End If
            End If
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 50000000 Then

            sal1Ab50 = Math.Round(fld11 - 50000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' 14580000 plus 25% is 18225000. Example, fld11 50100000: tax 14610000, full
                ' 3652500 at 25%, SalSlab 18325000, excess −62500, so the full 3652500 applies.
                Dim Applicable_Rebate = IsLessthanZero(14580000.0) + IsLessthanZero(14580000.0) * 0.25
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 18500000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 18512500 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 18515625 + Math.Round(sal1Ab50, 0)
                End If
            End If

            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            ' FinYear is at least 2025 in this helper, so regime115BAC alone decides between 25%
            ' and 37%. Old-scheme example, category G, fld11 50100000: tax 14842500, full 5491725,
            ' SalSlab 18615625, excess 1718600, surcharge 3773100.
            If regime115BAC And FinYear >= 2023 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Else
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.37, 0)
            End If

            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        Else
            ' Below 5000000, RecState is read from DeducteeMaster. For RecState 0 or 1 with fld11
            ' above 0 and up to 500000, TempStr becomes the tax less 12500 when the rounded tax is
            ' at least 12500, and the rounded tax otherwise. Example, old scheme, category G,
            ' fld11 500000: tax 12500 gives a TempStr of 0. The surcharge is 0 in every path here.
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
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
    ''' Same as the 2025 helper but with the 2024 lower-edge amounts for the new scheme. It serves
    ''' FinYear 2024 in both the rounded and the not-rounded paths.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87A2024(ByRef Category As String, ByRef TempStr As String)
        Dim sal1Ab50 As Double = 0
        Dim SalSlab As Double = 0
        Dim RetAmtSlabExces As Double = 0

        If fld11 > 5000000 And fld11 <= 10000000 Then
            sal1Ab50 = Math.Round(fld11 - 5000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' 1190000 matches the 2024 new-scheme table at 5000000: (5000000 − 1500000) × 30%
                ' + 140000. Example, fld11 5050000: tax 1205000, full 120500, SalSlab 1240000,
                ' excess 85500, surcharge 35000.
                Dim Applicable_Rebate = IsLessthanZero(1190000.0)
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 1300000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 1310000 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 1312500 + Math.Round(sal1Ab50, 0)
                End If
            End If

            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
            sal1Ab50 = Math.Round(fld11 - 10000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' 2690000 is that table at 10000000, (8500000 × 30% + 140000), plus the 10% of the
                ' band below.
                Dim Applicable_Rebate = IsLessthanZero(2690000.0) + IsLessthanZero(2690000.0) * 0.1
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 3080000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 3091000 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 3093750 + Math.Round(sal1Ab50, 0)
                End If
            End If
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
            sal1Ab50 = Math.Round(fld11 - 20000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' 5690000 is that table at 20000000, plus the 15% of the band below.
                Dim Applicable_Rebate = IsLessthanZero(5690000.0) + IsLessthanZero(5690000.0) * 0.15
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 6670000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 6681500 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 6684375 + Math.Round(sal1Ab50, 0)
                End If
            End If
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 50000000 Then

            sal1Ab50 = Math.Round(fld11 - 50000000, 0)
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(14690000.0) + IsLessthanZero(14690000.0) * 0.25
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 18500000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 18512500 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 18515625 + Math.Round(sal1Ab50, 0)
                End If
            End If

            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            ' FinYear is 2024 here, so regime115BAC alone decides between 25% and 37%.
            If regime115BAC And FinYear >= 2023 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Else
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.37, 0)
            End If

            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        Else
            ' Low band as in the 2025 helper: the limit is 500000, the reduction 12500, and the
            ' surcharge 0.
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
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
    ''' Rounded surcharge helper for FinYear 2023. Its new-scheme lower-edge amounts come from the
    ''' 2023 table: 1200000 at 5000000, that is, 3500000 × 30% + 150000.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87A2023(ByRef Category As String, ByRef TempStr As String)
        Dim sal1Ab50 As Double = 0
        Dim SalSlab As Double = 0
        Dim RetAmtSlabExces As Double = 0

        If fld11 > 5000000 And fld11 <= 10000000 Then
            sal1Ab50 = Math.Round(fld11 - 5000000, 0)
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(1200000.0)
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 1300000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 1310000 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 1312500 + Math.Round(sal1Ab50, 0)
                End If
            End If

            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            ' Example, new scheme, fld11 5050000: tax 1215000, full 121500, SalSlab 1250000,
            ' excess 86500, so the surcharge is 35000.
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
            sal1Ab50 = Math.Round(fld11 - 10000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' 2700000 is 8500000 × 30% + 150000, the 2023 table at 10000000, plus 10%.
                Dim Applicable_Rebate = IsLessthanZero(2700000.0) + IsLessthanZero(2700000.0) * 0.1
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 3080000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 3091000 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 3093750 + Math.Round(sal1Ab50, 0)
                End If
            End If
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
            sal1Ab50 = Math.Round(fld11 - 20000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' 5700000 is the 2023 table at 20000000, plus the 15% of the band below.
                Dim Applicable_Rebate = IsLessthanZero(5700000.0) + IsLessthanZero(5700000.0) * 0.15
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 6670000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 6681500 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 6684375 + Math.Round(sal1Ab50, 0)
                End If
            End If
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 50000000 Then

            sal1Ab50 = Math.Round(fld11 - 50000000, 0)
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(14700000.0) + IsLessthanZero(14700000.0) * 0.25
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 18500000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 18512500 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 18515625 + Math.Round(sal1Ab50, 0)
                End If
            End If

            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            ' FinYear is 2023 here, so under regime115BAC the top band uses 25%; otherwise it uses
            ' 37%.
            If regime115BAC And FinYear >= 2023 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Else
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.37, 0)
            End If

            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        Else
            ' Low band as in the later helpers: RecState 0 or 1, fld11 above 0 and up to 500000.
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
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
    ''' Two-decimal variant of the 2023 helper. Tax, SalSlab and the excess keep their decimals, the
    ''' full surcharge is rounded to whole units, and the final surcharge is rounded once more after
    ''' formatting.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87A2023NotRound(ByRef Category As String, ByRef TempStr As String)
        Dim sal1Ab50 As Double = 0
        Dim SalSlab As Double = 0
        Dim RetAmtSlabExces As Double = 0

        If fld11 > 5000000 And fld11 <= 10000000 Then
            sal1Ab50 = fld11 - 5000000
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(1200000.0)
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 1300000 + sal1Ab50
                ElseIf Category = "S" Then
                    SalSlab = 1310000 + sal1Ab50
                Else
                    SalSlab = 1312500 + sal1Ab50
                End If
            End If

            ' Example, old scheme, category G, fld11 5100000: tax 1342500, full surcharge 134250,
            ' SalSlab 1412500, excess 64250, so the surcharge is 70000 and tax plus surcharge
            ' equals SalSlab.
            RetAmtSlabExces = fld12
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            ' TempStr holds two-decimal text here; it is converted back and rounded to whole units
            ' before it is stored.
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
            sal1Ab50 = fld11 - 10000000
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(2700000.0) + IsLessthanZero(2700000.0) * 0.1
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 3080000 + sal1Ab50
                ElseIf Category = "S" Then
                    SalSlab = 3091000 + sal1Ab50
                Else
                    SalSlab = 3093750 + sal1Ab50
                End If
            End If
            RetAmtSlabExces = fld12
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
            sal1Ab50 = fld11 - 20000000
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(5700000.0) + IsLessthanZero(5700000.0) * 0.15
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 6670000 + sal1Ab50
                ElseIf Category = "S" Then
                    SalSlab = 6681500 + sal1Ab50
                Else
                    SalSlab = 6684375 + sal1Ab50
                End If
            End If
            RetAmtSlabExces = fld12
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 50000000 Then
            sal1Ab50 = fld11 - 50000000
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(14700000.0) + IsLessthanZero(14700000.0) * 0.25
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 18500000 + sal1Ab50
                ElseIf Category = "S" Then
                    SalSlab = 18512500 + sal1Ab50
                Else
                    SalSlab = 18515625 + sal1Ab50
                End If
            End If

            RetAmtSlabExces = fld12
            Dim RetAmtTemp As Double = 0
            If regime115BAC And FinYear >= 2023 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Else
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.37, 0)
            End If

            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        Else
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                ' Here the test is fld12 > 12500, and the result is two-decimal text.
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
            ' The surcharge ends as 0 in the low band, whatever the branch above did.
            surcharge = 0
        End If
    End Sub
    ''' <summary>
    ''' Rounded helper for FinYear 2019 to 2022. The new-scheme lower-edge amounts follow the
    ''' pre-2023 table of GetSalaryNewRegime2020.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87A2019(ByRef Category As String, ByRef TempStr As String)
        Dim sal1Ab50 As Double = 0
        Dim SalSlab As Double = 0
        Dim RetAmtSlabExces As Double = 0

        If fld11 > 5000000 And fld11 <= 10000000 Then
            sal1Ab50 = Math.Round(fld11 - 5000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' Example, new scheme, fld11 6000000: tax 4500000 × 30% + 187500 = 1537500, full
                ' 153750, SalSlab 2237500, negative excess, so the full 153750 applies.
                Dim Applicable_Rebate = IsLessthanZero(1237500.0)
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 1300000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 1310000 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 1312500 + Math.Round(sal1Ab50, 0)
                End If
            End If

            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
            sal1Ab50 = Math.Round(fld11 - 10000000, 0)
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(2737500.0) + IsLessthanZero(2737500.0) * 0.1
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 3080000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 3091000 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 3093750 + Math.Round(sal1Ab50, 0)
                End If
            End If
            ' Example, old scheme, category G, fld11 10050000: tax 2827500, full 424125, SalSlab
            ' 3143750, excess 107875, surcharge 316250.
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
            sal1Ab50 = Math.Round(fld11 - 20000000, 0)
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(5737500.0) + IsLessthanZero(5737500.0) * 0.15
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 6670000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 6681500 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 6684375 + Math.Round(sal1Ab50, 0)
                End If
            End If
            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 50000000 Then

            sal1Ab50 = Math.Round(fld11 - 50000000, 0)
            SalSlab = 0
            If regime115BAC Then
                ' 14737500 plus 25% is the lower-edge amount. FinYear is below 2023 in this
                ' helper's years, so the top-band rate is 37% in both schemes.
                Dim Applicable_Rebate = IsLessthanZero(14737500.0) + IsLessthanZero(14737500.0) * 0.25
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 18500000 + Math.Round(sal1Ab50, 0)
                ElseIf Category = "S" Then
                    SalSlab = 18512500 + Math.Round(sal1Ab50, 0)
                Else
                    SalSlab = 18515625 + Math.Round(sal1Ab50, 0)
                End If
            End If

            RetAmtSlabExces = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            If regime115BAC And FinYear >= 2023 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Else
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.37, 0)
            End If

            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        Else
            ' Low band: RecState 0 or 1 and fld11 above 0 and up to 500000, with a reduction of
            ' 12500 when the rounded tax reaches it.
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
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
    ''' Two-decimal variant of the 2019 helper, used for FinYear 2019 to 2022 when round is False.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87A2019NotRound(ByRef Category As String, ByRef TempStr As String)
        Dim sal1Ab50 As Double = 0
        Dim SalSlab As Double = 0
        Dim RetAmtSlabExces As Double = 0

        If fld11 > 5000000 And fld11 <= 10000000 Then
            sal1Ab50 = fld11 - 5000000
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(1237500.0)
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 1300000 + sal1Ab50
                ElseIf Category = "S" Then
                    SalSlab = 1310000 + sal1Ab50
                Else
                    SalSlab = 1312500 + sal1Ab50
                End If
            End If

            ' Only the full surcharge is rounded before the comparison; tax, SalSlab and the
            ' excess keep their fractions, so a trimmed surcharge can have a fraction until the
            ' final rounding.
            RetAmtSlabExces = fld12
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 10000000 And fld11 <= 20000000 Then
            sal1Ab50 = fld11 - 10000000
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(2737500.0) + IsLessthanZero(2737500.0) * 0.1
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 3080000 + sal1Ab50
                ElseIf Category = "S" Then
                    SalSlab = 3091000 + sal1Ab50
                Else
                    SalSlab = 3093750 + sal1Ab50
                End If
            End If
            RetAmtSlabExces = fld12
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 20000000 And fld11 <= 50000000 Then
            sal1Ab50 = fld11 - 20000000
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(5737500.0) + IsLessthanZero(5737500.0) * 0.15
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 6670000 + sal1Ab50
                ElseIf Category = "S" Then
                    SalSlab = 6681500 + sal1Ab50
                Else
                    SalSlab = 6684375 + sal1Ab50
                End If
            End If
            RetAmtSlabExces = fld12
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 50000000 Then

            sal1Ab50 = fld11 - 50000000
            SalSlab = 0
            If regime115BAC Then
                Dim Applicable_Rebate = IsLessthanZero(14737500.0) + IsLessthanZero(14737500.0) * 0.25
                SalSlab = Applicable_Rebate + sal1Ab50
            Else
                If Category = "VS" Then
                    SalSlab = 18500000 + sal1Ab50
                ElseIf Category = "S" Then
                    SalSlab = 18512500 + sal1Ab50
                Else
                    SalSlab = 18515625 + sal1Ab50
                End If
            End If

            RetAmtSlabExces = fld12
            Dim RetAmtTemp As Double = 0
            If regime115BAC And FinYear >= 2023 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.25, 0)
            Else
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.37, 0)
            End If

            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        Else
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                If fld11 <= 500000 And fld11 > 0 Then
                    ' The test uses > 12500 on the unrounded tax and formats the result to two
                    ' decimals.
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
            ' The low-band surcharge is forced to 0 here as well.
            surcharge = 0
        End If
    End Sub
    ''' <summary>
    ''' Rounded helper for FinYear 2017 and 2018. It has two bands, 10% above 5000000 and 15% above
    ''' 10000000 with no band higher, and it has no new-scheme amounts.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87A2017(ByRef Category As String, ByRef TempStr As String)
        Dim ChitTaxable As Double = 0
        Dim SalSlab As Double = 0
        ' Example, category S, FinYear 2018, fld11 5200000: tax 4200000 × 30% + 100000 + 10000 =
        ' 1370000, full 137000, SalSlab 1510000, excess −3000, so the full 137000 applies.
        If fld11 > 5000000 And fld11 <= 10000000 Then
            ChitTaxable = Math.Round(fld11 - 5000000, 0)
            SalSlab = 0
            If Category = "VS" Then
                SalSlab = 1300000 + Math.Round(ChitTaxable, 0)
            ElseIf Category = "S" Then
                SalSlab = 1310000 + Math.Round(ChitTaxable, 0)
            Else
                SalSlab = 1312500 + Math.Round(ChitTaxable, 0)
            End If
            Dim RetAmtSlabExces As Double = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 10000000 Then
            ChitTaxable = Math.Round(fld11 - 10000000, 0)
            SalSlab = 0
            If Category = "VS" Then
                SalSlab = 3080000 + Math.Round(ChitTaxable, 0)
            ElseIf Category = "S" Then
                SalSlab = 3091000 + Math.Round(ChitTaxable, 0)
            Else
                SalSlab = 3093750 + Math.Round(ChitTaxable, 0)
            End If
            Dim RetAmtSlabExces As Double = Math.Round(fld12, 0)
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - SalSlab, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If
            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        Else
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                ' In these years the low band ends at 350000 and the reduction is 2500. Example,
                ' category G, fld11 340000: tax 4500 gives a TempStr of 2000.
                If fld11 <= 350000 And fld11 > 0 Then
                    If Math.Round(fld12) >= 2500 Then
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
    ''' Two-decimal variant of the 2017 helper. The band edges and rates are the same, and only the
    ''' full and the final surcharge are rounded.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87A2017NotRound(ByRef Category As String, ByRef TempStr As String)
        Dim ChitTaxable As Double = 0
        Dim SalSlab As Double = 0
        If fld11 > 5000000 And fld11 <= 10000000 Then
            ChitTaxable = fld11 - 5000000
            SalSlab = 0
            If Category = "VS" Then
                SalSlab = 1300000 + ChitTaxable
            ElseIf Category = "S" Then
                SalSlab = 1310000 + ChitTaxable
            Else
                SalSlab = 1312500 + ChitTaxable
            End If
            Dim RetAmtSlabExces As Double = fld12
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        ElseIf fld11 > 10000000 Then
            ChitTaxable = fld11 - 10000000
            SalSlab = 0
            If Category = "VS" Then
                SalSlab = 3080000 + ChitTaxable
            ElseIf Category = "S" Then
                SalSlab = 3091000 + ChitTaxable
            Else
                SalSlab = 3093750 + ChitTaxable
            End If
            Dim RetAmtSlabExces As Double = fld12
            Dim RetAmtTemp As Double = 0
            RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - SalSlab
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        Else
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                If fld11 <= 350000 And fld11 > 0 Then
                    If fld12 > 2500 Then
                        TempStr = Format(fld12 - 2500, "0.00")
                    Else
                        TempStr = Format(fld12, "0.00")
                    End If
                    surcharge = 0
                End If
            Else
                surcharge = 0
            End If
            ' The surcharge is 0 at the end of the low band in every branch.
            surcharge = 0
        End If
    End Sub
    ''' <summary>
    ''' Rounded helper for FinYear 2013 to 2016. It has one band above 10000000, whose rate is 15%
    ''' from 2016, 12% in 2015 and 10% before.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87AUpto2016(ByRef Category As String, ByRef TempStr As String)
        If fld11 > 10000000 Then
            Dim ChitTaxable As Double = Math.Round(fld11 - 10000000, 0)
            Dim RetAmt As Double = 0
            If Category = "VS" Then
                RetAmt = 2800000
                RetAmt = RetAmt + Math.Round(ChitTaxable, 0)
            ElseIf Category = "S" Then
                ' RetAmt is the tax at 10000000 plus the excess. S uses 2820000 from 2014 and
                ' 2825000 before; the other categories use 2825000 and 2830000. These match the
                ' slab code, where the lowest band at 10% covers 200000 or 250000 for S and 250000
                ' or 300000 for the others.
                If FinYear >= 2014 Then
                    RetAmt = 2820000
                    RetAmt = RetAmt + Math.Round(ChitTaxable, 0)
                Else
                    RetAmt = 2825000
                    RetAmt = RetAmt + Math.Round(ChitTaxable, 0)
                End If

            Else
                If FinYear >= 2014 Then
                    RetAmt = 2825000
                    RetAmt = RetAmt + Math.Round(ChitTaxable, 0)
                Else
                    RetAmt = 2830000
                    RetAmt = RetAmt + Math.Round(ChitTaxable, 0)
                End If

            End If
            Dim RetAmtSlabExces As Double = Math.Round(fld12, 0)

            Dim RetAmtTemp As Double = 0
            ' Example, FinYear 2016, category G, fld11 10100000: tax 2855000, full surcharge
            ' 428250, RetAmt 2925000, excess 358250, so the surcharge is 70000.
            If FinYear >= 2016 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            ElseIf FinYear >= 2015 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.12, 0)
            Else
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            End If

            Dim RetAmtDiff As Double = Math.Round(RetAmtSlabExces + RetAmtTemp, 0)
            Dim ResdiffAmt As Double = Math.Round(RetAmtDiff - RetAmt, 0)
            If ResdiffAmt < 0 Then
                TempStr = Math.Round(RetAmtTemp, 0)
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Math.Round(RetAmtTemp - ResdiffAmt, 0)
            Else
                TempStr = Math.Round(RetAmtTemp, 0)
            End If

            surcharge = Val(TempStr)
            TempStr = Format(fld12, "0.00")
        Else
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
                ' Low band: fld11 above 0 and up to 500000, with RecState 0 or 1. The reduction is
                ' 5000 for 2016 and 2000 for earlier years. Example, FinYear 2016, category G,
                ' fld11 500000: tax 25000 gives 20000.
                If fld11 <= 500000 And fld11 > 0 Then
                    If FinYear = 2016 Then
                        If Math.Round(fld12) >= 5000 Then
                            TempStr = Math.Round(fld12 - 5000, 0)
                        Else
                            TempStr = Math.Round(fld12, 0)
                        End If
                        surcharge = 0
                    Else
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
    ''' Two-decimal variant of the up-to-2016 helper. RetAmt and the excess keep their decimals, and
    ''' the low-band tests use &gt; on the unrounded tax instead of &gt;= on the rounded one.
    ''' </summary>
    Private Sub CalSurchargeAndRebate87AUpto2016NotRound(ByRef Category As String, ByRef TempStr As String)
        If fld11 > 10000000 Then
            Dim ChitTaxable As Double = fld11 - 10000000
            Dim RetAmt As Double = 0
            If Category = "VS" Then
                RetAmt = 2800000
                RetAmt = RetAmt + ChitTaxable
            ElseIf Category = "S" Then
                If FinYear >= 2014 Then
                    RetAmt = 2820000
                    RetAmt = RetAmt + ChitTaxable
                Else
                    RetAmt = 2825000
                    RetAmt = RetAmt + ChitTaxable
                End If

            Else
                If FinYear >= 2014 Then
                    RetAmt = 2825000
                    RetAmt = RetAmt + ChitTaxable
                Else
                    RetAmt = 2830000
                    RetAmt = RetAmt + ChitTaxable
                End If

            End If
            Dim RetAmtSlabExces As Double = fld12

            Dim RetAmtTemp As Double = 0
            If FinYear >= 2016 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.15, 0)
            ElseIf FinYear >= 2015 Then
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.12, 0)
            Else
                RetAmtTemp = Math.Round(RetAmtSlabExces * 0.1, 0)
            End If

            Dim RetAmtDiff As Double = RetAmtSlabExces + RetAmtTemp
            Dim ResdiffAmt As Double = RetAmtDiff - RetAmt
            If ResdiffAmt < 0 Then
                TempStr = Format(RetAmtTemp, "0.00")
            ElseIf ResdiffAmt < RetAmtTemp Then
                TempStr = Format(RetAmtTemp - ResdiffAmt, "0.00")
            Else
                TempStr = Format(RetAmtTemp, "0.00")
            End If

            ' The trimmed surcharge is rounded only at this point; for example, 70000.40 becomes
            ' 70000.
            surcharge = Math.Round(Val(TempStr), 0)
            TempStr = Format(fld12, "0.00")
        Else
            Dim RecstateDeductee As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Orgid & "' AND DeducteeID = '" & Empid & "'")
            If Val(RecstateDeductee) = Val("1") Or Val(RecstateDeductee) = Val("0") Then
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
                surcharge = 0
            End If
        End If
    End Sub
End Class
