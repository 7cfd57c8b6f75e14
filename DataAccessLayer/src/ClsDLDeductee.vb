' Loads, edits and saves one deductee record from DeducteeMaster or DeducteeMasterRevised,
' bulk-imports deductee rows from a DataSet, and builds the deductee list used by grids. An
' instance holds a DataTable that the constructor fills with one row. The D_ properties read and
' write that row's columns, and save1, Update1, saveDeductee and UpdateDeductee pass the whole
' table to ClsDLDataManager. The shared import functions build one INSERT per incoming row and run
' them all through a single executeTransaction call. In those inserts, DeducteeCode continues from
' the organisation's maximum and AutoNumber continues from the maximum across the whole table.
' Text placed inside SQL literals goes through SqlText or getText, which double single quotes.
Imports System.Data.OleDb
Imports GenricClass
Imports Telerik.WinControls
Imports System.Windows.Forms
Imports System.IO
Public Class ClsDLDeductee
    ''' <summary>
    ''' Second table used only by the revised branch of save1: a copy of the rows that are also
    ''' written to DeducteeMaster. It is cleared again at the end of save1.
    ''' </summary>
    Dim Dtd As New DataTable
    ''' <summary>
    ''' Working table for the instance. After the constructor it normally holds one row, and every
    ''' D_ property reads or writes Rows(0).
    ''' </summary>
    Dim DTDeductee As New DataTable
    ''' <summary>
    ''' Used only by UpdateDataTableOfDeductee, to turn a state code taken from PANMaster into the
    ''' syscode stored in DeducteeMaster.
    ''' </summary>
    Dim stt As New StateRevised
    ''' <summary>
    ''' Loads the deductee matching DeducteeID and Orgid, or prepares a new blank one. Revised
    ''' chooses between the master table and the revised table.
    ''' </summary>
    Sub New(ByVal DeducteeID As String, ByVal Orgid As String, Optional ByVal Revised As Boolean = False)
        ' With On Error Resume Next, any statement that fails (for example a column the selected
        ' table lacks) is skipped silently. The object can therefore come out partly filled
        ' without any error being raised.
        On Error Resume Next
        If Not Revised Then
            ' The IDs are quote-escaped with SqlText before being embedded. TableName records
            ' which of the two tables the row came from.
            DTDeductee = ClsDLDataManager.getTable("Select * from DeducteeMaster where DeducteeID='" & SqlText(DeducteeID) & "' and orgid = '" & SqlText(Orgid) & "'", True, False)
            DTDeductee.TableName = "DeducteeMaster"
        Else
            DTDeductee = ClsDLDataManager.getTable("Select * from DeducteeMasterRevised where DeducteeID='" & SqlText(DeducteeID) & "' and orgid = '" & SqlText(Orgid) & "'", True, False)
            DTDeductee.TableName = "DeducteeMasterRevised"
        End If

        ' When nothing matches, a blank row is added carrying only the org and a fresh GUID. The
        ' property setters then have a row to write into, and a later save inserts it as a new
        ' deductee.
        If DTDeductee.Rows.Count = 0 Then
            Dim R As DataRow = DTDeductee.NewRow
            R("Orgid") = Orgid
            R("DeducteeId") = Convert.ToString(System.Guid.NewGuid)
            DTDeductee.Rows.Add(R)
        Else
            If DTDeductee.Rows.Count > 0 Then
                ' Every property below is assigned from its own column, and each setter writes
                ' straight back into the same Rows(0). The net effect is to normalise the loaded
                ' row: DBNull text columns become "" through Convert.ToString. The DeducteeCode
                ' setter may also copy the code into EMPCODE.
                D_DeducteeCode = Convert.ToString(DTDeductee.Rows(0)("DeducteeCode"))
                D_DeducteeType = Convert.ToString(DTDeductee.Rows(0)("DeducteeType"))
                D_LastName = Convert.ToString(DTDeductee.Rows(0)("LastName"))
                D_Name = Convert.ToString(DTDeductee.Rows(0)("FirstName"))
                D_MiddleName = Convert.ToString(DTDeductee.Rows(0)("MiddleName"))
                D_FlatNo = Convert.ToString(DTDeductee.Rows(0)("FlatNo"))
                D_Building = Convert.ToString(DTDeductee.Rows(0)("Premises"))
                D_Road = Convert.ToString(DTDeductee.Rows(0)("Road"))
                D_Area = Convert.ToString(DTDeductee.Rows(0)("Area"))
                D_Town = Convert.ToString(DTDeductee.Rows(0)("City"))
                D_State = Convert.ToString(DTDeductee.Rows(0)("State"))
                ' Worked case: a DBNull PinCode is read as 0 and written back, so the row holds 0
                ' rather than DBNull afterwards.
                D_PinCode = CInt(IIf(IsDBNull(DTDeductee.Rows(0)("PinCode")), 0, DTDeductee.Rows(0)("PinCode")))
                D_PAN = Convert.ToString(DTDeductee.Rows(0)("PAN"))
                ' The sentinel string "01/01/1900" is converted to Date by the As Date setter. Day
                ' and month are both 01, so the result does not depend on the culture's day/month
                ' order.
                D_DateofJoining = IIf(IsDBNull(DTDeductee.Rows(0)("DateofJoining")), "01/01/1900", DTDeductee.Rows(0)("DateofJoining"))
                D_RetirementDate = IIf(IsDBNull(DTDeductee.Rows(0)("RetirementDate")), "01/01/1900", DTDeductee.Rows(0)("RetirementDate"))
                D_DateofBirth = IIf(IsDBNull(DTDeductee.Rows(0)("DateofBirth")), "01/01/1900", DTDeductee.Rows(0)("DateofBirth"))
                D_Gender = Convert.ToString(DTDeductee.Rows(0)("Gender"))
                D_FatherName = Convert.ToString(DTDeductee.Rows(0)("FatherName"))
                D_EmailId = Convert.ToString(DTDeductee.Rows(0)("EmailId"))
                D_Designation = Convert.ToString(DTDeductee.Rows(0)("Designation"))
                D_Occupation = Convert.ToString(DTDeductee.Rows(0)("Occupation"))
                D_RecptType = Convert.ToString(DTDeductee.Rows(0)("RecptType"))
                D_CreatedBy = Convert.ToString(DTDeductee.Rows(0)("CreatedBy"))
                ' D_CreatedOn is untyped, so CDate converts the sentinel or the stored value
                ' explicitly before it is written back.
                D_CreatedOn = CDate(IIf(IsDBNull(DTDeductee.Rows(0)("CreatedOn")), "01/01/1900", DTDeductee.Rows(0)("CreatedOn")))
                D_LastUpdatedBy = Convert.ToString(DTDeductee.Rows(0)("LastUpdatedBy"))
                D_LastUpdatedOn = CDate(IIf(IsDBNull(DTDeductee.Rows(0)("LastUpdatedOn")), "01/01/1900", DTDeductee.Rows(0)("LastUpdatedOn")))
                ' A DBNull RecState becomes 0 and a DBNull RecordFlag becomes "O", the same flag
                ' save1 gives revised rows.
                D_RecState = IIf(IsDBNull(DTDeductee.Rows(0)("RecState")), 0, DTDeductee.Rows(0)("RecState"))
                D_RecordFlag = IIf(IsDBNull(DTDeductee.Rows(0)("RecordFlag")), "O", DTDeductee.Rows(0)("RecordFlag"))
                D_DedAddress = Convert.ToString(DTDeductee.Rows(0)("DedAddress"))
                D_DedContact = Convert.ToString(DTDeductee.Rows(0)("DedContact"))
                D_DedTIN = Convert.ToString(DTDeductee.Rows(0)("DedTIN"))
                D_PermanentEstablishment = Convert.ToString(DTDeductee.Rows(0)("PermanentEstablishment"))
                D_IsDeducteeResident = Convert.ToString(DTDeductee.Rows(0)("IsDeducteeResident"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Untyped property over DeducteeCode. The getter returns "" when the table has no rows.
    ''' </summary>
    Public Property D_DeducteeCode()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("DeducteeCode").ToString Else Return ""
        End Get
        Set(ByVal value)
            ' A deductee without an employee code of its own (EMPCODE, which the data bank import fills) is known by its Sr. No.: the
            ' Annexure II export writes DeducteeCode as EMP CODE and the import finds the employee by EMPCODE.
            If DTDeductee.Rows.Count > 0 AndAlso (IsDBNull(DTDeductee.Rows(0)("EMPCODE")) OrElse Convert.ToString(DTDeductee.Rows(0)("EMPCODE")) = Convert.ToString(DTDeductee.Rows(0)("DeducteeCode"))) Then DTDeductee.Rows(0)("EMPCODE") = value
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("DeducteeCode") = value
        End Set
    End Property
    ''' <summary>
    ''' From here to D_RecState, setters index Rows(0) without a row check. On an empty table, such
    ''' as after save1 has cleared it, they raise an exception, while the getters return "".
    ''' </summary>
    Public Property D_DeducteeType()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("DeducteeType").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("DeducteeType") = value
        End Set
    End Property
    Public Property D_LastName()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("LastName").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("LastName") = value
        End Set
    End Property
    Public Property D_Name()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("FirstName").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("FirstName") = value
        End Set
    End Property
    Public Property D_MiddleName()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("MiddleName").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("MiddleName") = value
        End Set
    End Property
    Public Property D_FlatNo()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("FlatNo").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("FlatNo") = value
        End Set
    End Property
    Public Property D_Building()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("Premises").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("Premises") = value
        End Set
    End Property
    Public Property D_Road()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("Road").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("Road") = value
        End Set
    End Property
    Public Property D_Area()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("Area").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("Area") = value
        End Set
    End Property
    ''' <summary>
    ''' Maps to a column literally named D_EmpRefNumPPO. The constructor does not load it, so it
    ''' holds whatever the select returned.
    ''' </summary>
    Public Property D_EmpRefNumPPO()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("D_EmpRefNumPPO").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("D_EmpRefNumPPO") = value
        End Set
    End Property

    Public Property D_Town()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("City").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("City") = value
        End Set
    End Property
    Public Property D_State()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("State").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("State") = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the text getters, this returns the raw column value rather than a string. It can only
    ''' be DBNull if the constructor's normalising assignment did not run.
    ''' </summary>
    Public Property D_PinCode()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("PinCode") Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("PinCode") = value
        End Set
    End Property
    Public Property D_PAN()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("PAN").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("PAN") = value
        End Set
    End Property
    ''' <summary>
    ''' Typed as Date, so the value passes through Date conversion both ways. The constructor's
    ''' "01/01/1900" sentinel is stored as a real date.
    ''' </summary>
    Public Property D_DateofJoining() As Date
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("DateofJoining") Else Return ""
        End Get
        Set(ByVal value As Date)
            DTDeductee.Rows(0)("DateofJoining") = value
        End Set
    End Property
    Public Property D_RetirementDate() As Date
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("RetirementDate") Else Return ""
        End Get
        Set(ByVal value As Date)
            DTDeductee.Rows(0)("RetirementDate") = value
        End Set
    End Property
    Public Property D_DateofBirth() As Date
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("DateofBirth") Else Return ""
        End Get
        Set(ByVal value As Date)
            DTDeductee.Rows(0)("DateofBirth") = value
        End Set
    End Property
    Public Property D_Gender()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("Gender").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("Gender") = value
        End Set
    End Property
    Public Property D_FatherName()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("FatherName").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("FatherName") = value
        End Set
    End Property
    Public Property D_EmailId()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("EmailId").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("EmailId") = value
        End Set
    End Property
    Public Property D_Designation()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("Designation").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("Designation") = value
        End Set
    End Property
    Public Property D_Occupation()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("Occupation").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("Occupation") = value
        End Set
    End Property
    Public Property D_RecptType()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("RecptType").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("RecptType") = value
        End Set
    End Property
    Public Property D_CreatedBy()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("CreatedBy").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("CreatedBy") = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the ToString form of the stored date, so the text follows the current
    ''' culture's date format.
    ''' </summary>
    Public Property D_CreatedOn()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("CreatedOn").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("CreatedOn") = value
        End Set
    End Property
    Public Property D_LastUpdatedBy()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("LastUpdatedBy").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("LastUpdatedBy") = value
        End Set
    End Property
    Public Property D_LastUpdatedOn()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("LastUpdatedOn").ToString Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("LastUpdatedOn") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the raw stored value, which the constructor sets to 0 when the column was DBNull.
    ''' </summary>
    Public Property D_RecState()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("RecState") Else Return ""
        End Get
        Set(ByVal value)
            DTDeductee.Rows(0)("RecState") = value
        End Set
    End Property
    ''' <summary>
    ''' From this property onward, setters check for a row first, so writes to an empty table are
    ''' silently ignored instead of failing.
    ''' </summary>
    Public Property D_RecordFlag()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("RecordFlag").ToString Else Return ""
        End Get
        Set(ByVal value)
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("RecordFlag") = value
        End Set
    End Property

    Public Property D_DedAddress()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("DedAddress").ToString Else Return ""
        End Get
        Set(ByVal value)
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("DedAddress") = value
        End Set
    End Property
    Public Property D_DedContact()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("DedContact").ToString Else Return ""
        End Get
        Set(ByVal value)
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("DedContact") = value
        End Set
    End Property
    ''' <summary>
    ''' Not assigned by the constructor; it reads and writes DedISDCode directly.
    ''' </summary>
    Public Property D_DedISDCode()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("DedISDCode").ToString Else Return ""
        End Get
        Set(ByVal value)
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("DedISDCode") = value
        End Set
    End Property
    Public Property D_DedTIN()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("DedTIN").ToString Else Return ""
        End Get
        Set(ByVal value)
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("DedTIN") = value
        End Set
    End Property
    Public Property D_PermanentEstablishment()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("PermanentEstablishment").ToString Else Return ""
        End Get
        Set(ByVal value)
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("PermanentEstablishment") = value
        End Set
    End Property
    Public Property D_IsDeducteeResident()
        Get
            If DTDeductee.Rows.Count > 0 Then Return DTDeductee.Rows(0)("IsDeducteeResident").ToString Else Return ""
        End Get
        Set(ByVal value)
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("IsDeducteeResident") = value
        End Set
    End Property
    ''' <summary>
    ''' Inserts the working rows as new deductees. On the plain path they go to DeducteeMaster; on
    ''' the revised path they go to DeducteeMasterRevised with a quarter, and a copy goes to
    ''' DeducteeMaster. Each row gets a PAN reference number, a new GUID and the next AutoNumber.
    ''' The table is emptied afterwards.
    ''' </summary>
    Public Function save1(ByVal id As String, Optional ByVal SaveAnotherTrans As Boolean = False, Optional ByVal Revised As Boolean = False, Optional ByVal rvQtr As String = "", Optional ByVal Finyear As Short = 0) As Boolean
        Dim i As Int32
        If Not Revised Then
            Dim sqlshowall As String = ClsDLDataManager.GetScalarValue("select ShowAll from DeducteeActive where Orgid='" & SqlText(DTDeductee.Rows(i)("Orgid").ToString) & "' and ActiveYear=" & Finyear & "")
            ' For each row, PanRefNumber is the first five characters of the PAN plus the next
            ' AutoNumber zero-padded to five digits.
            For i = 0 To DTDeductee.Rows.Count - 1
                Dim s As String = DTDeductee.Rows(0)("PAN").ToString.Substring(i, 5)
                ' On this path the maximum AutoNumber is taken across all organisations.
                Dim nextCode As String = ClsDLDataManager.GetScalarValue("select max(autonumber) from deducteemaster")
                ' An empty result becomes "1", so the first code handed out is 2. Otherwise the
                ' code is the maximum plus one, e.g. 41 gives 42.
                nextCode = IIf(Len(nextCode) < 1, "1", nextCode)
                nextCode = CInt(nextCode) + 1
                ' Padding example: nextCode "42" has length 2, so three zeros are added and PAN
                ' prefix "ABCDE" gives "ABCDE00042". With six or more digits Len5 is negative, the
                ' loop does not run, and no zeros are added.
                Dim Len5 As Integer = 5 - Len(nextCode)
                For idx As Integer = 0 To Len5 - 1
                    s = s & "0"
                Next
                s = s & nextCode

                DTDeductee.Rows(i)("PanRefNumber") = s
                ' The column at position 1, addressed by index rather than name, gets a brand-new
                ' GUID. The saved row therefore does not keep the ID created in the constructor.
                DTDeductee.Rows(i)(1) = Convert.ToString(System.Guid.NewGuid)
                DTDeductee.Rows(i)("AutoNumber") = (nextCode)
            Next
            ' The rows are handed to SaveDT with a select on DeducteeMaster that names the target
            ' table.
            ClsDLDataManager.SaveDT(DTDeductee, "select * from DeducteeMaster where deducteeID = ''", "")
        Else
            ' The double negative is true only when the Quarter column is absent. It is added so
            ' the revised table's quarter can be stored.
            If Not DTDeductee.Columns.IndexOf("Quarter") <> -1 Then
                DTDeductee.Columns.Add("Quarter")
            End If
            For i = 0 To DTDeductee.Rows.Count - 1
                Dim s As String = DTDeductee.Rows(0)("PAN").ToString.Substring(i, 5)
                ' Unlike the plain path, the maximum AutoNumber here is limited to the deductee's
                ' own organisation.
                Dim nextCode As String = ClsDLDataManager.GetScalarValue("select max(autonumber) from deducteemaster where orgid='" & SqlText(DTDeductee.Rows(0)("OrgId").ToString) & "'")
                nextCode = IIf(Len(nextCode) < 1, "1", nextCode)
                nextCode = CInt(nextCode) + 1
                Dim Len5 As Integer = 5 - Len(nextCode)
                For idx As Integer = 0 To Len5 - 1
                    s = s & "0"
                Next
                s = s & nextCode
                DTDeductee.Rows(i)("PanRefNumber") = s
                DTDeductee.Rows(i)(1) = Convert.ToString(System.Guid.NewGuid)
                DTDeductee.Rows(i)("AutoNumber") = (nextCode)
                ' Revised rows are flagged "O" regardless of the flag they were loaded with.
                DTDeductee.Rows(i)("RecordFlag") = "O"
                ' An empty quarter defaults to "4". CInt means a non-numeric rvQtr raises an
                ' exception here.
                If rvQtr = "" Then rvQtr = "4"
                DTDeductee.Rows(i)("Quarter") = CInt(rvQtr)
            Next

            ' The copy is taken after numbering, so the DeducteeMaster row shares the revised
            ' row's DeducteeID, AutoNumber and PanRefNumber.
            Dtd = DTDeductee.Copy()
            ClsDLDataManager.SaveDT(DTDeductee, "select *  from DeducteeMasterRevised where deducteeID = ''", "")
            Dtd.TableName = "DeducteeMasterRevised"


            ' flagPanverify and TraceDBName are added only if missing. Quarter is removed because
            ' it was added only for the revised table.
            If Not Dtd.Columns.Contains("flagPanverify") Then Dtd.Columns.Add("flagPanverify", System.Type.GetType("System.Int32"))
            If Not Dtd.Columns.Contains("TraceDBName") Then Dtd.Columns.Add("TraceDBName", System.Type.GetType("System.String"))
            If Dtd.Columns.Contains("Quarter") Then Dtd.Columns.Remove("Quarter")
            ClsDLDataManager.SaveDT(Dtd, "select * from DeducteeMaster where deducteeID = ''", "")
        End If
        ' The function returns True once both saves have been called; it has no False path of its
        ' own.
        save1 = True

        ' Both tables are left with zero rows. Afterwards getters return "", guarded setters do
        ' nothing and unguarded setters fail, so a new instance is needed to keep editing.
        DTDeductee.Clear()
        Dtd.Clear()
    End Function
    ''' <summary>
    ''' Writes the working table back to DeducteeMaster for the given id, or deletes it when
    ''' ForDelete is set. Returns True when the update call was made.
    ''' </summary>
    Public Function Update1(ByVal id As String, Optional ByVal ForDelete As Boolean = False) As Boolean
        Dim _id As String
        _id = id
        If ForDelete Then
            ' A deletion goes ahead only when no DeducteeTransactions row references the id, which
            ' the scalar reports as "".
            If ClsDLDataManager.GetScalarValue("select DeducteeId from DeducteeTransactions where deducteeid = '" & SqlText(id) & "'") = "" Then
                ClsDLDataManager.UpdateDT(DTDeductee, "select * from DeducteeMaster where deducteeID = '" & SqlText(id) & "'", _id, True)
            Else
                ' A deductee that still has transactions is refused with a message. The early exit
                ' leaves the function returning its default, False.
                clsloggerDAL.getErrorMsg("Deductee data has been found in the Transaction" & vbCrLf & "First delete the data from transaction to delete the deductee")
                Exit Function
            End If
        Else
            ' The id is passed both inside the select and as the key argument.
            ClsDLDataManager.UpdateDT(DTDeductee, "select * from DeducteeMaster where deducteeID = '" & SqlText(id) & "'", _id, False)
        End If
        Update1 = True
    End Function
    ''' <summary>
    ''' Inserts the working table into DeducteeMaster through SaveObject, under the given user. Any
    ''' exception is logged and the function returns False.
    ''' </summary>
    Public Function saveDeductee(ByVal currentuser As String) As Boolean
        Try
            saveDeductee = False
            saveDeductee = ClsDLDataManager.SaveObject(DTDeductee, currentuser, 0, Nothing, "DeducteeMaster")
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(Err.Description)
        End Try
    End Function
    '*****Update Deductee*****
    Public Function UpdateDeductee(ByVal currentuser As String) As Boolean
        Try
            UpdateDeductee = False
            ' The record is identified only by the DeducteeId of Rows(0), with DeducteeId named as
            ' the key column. True is returned only if UpdateObject does not raise an exception.
            ClsDLDataManager.UpdateObject(DTDeductee, currentuser, " Deducteeid='" & SqlText(DTDeductee.Rows(0)("DeducteeId").ToString) & "'", "Deducteeid", Nothing, 0, "")
            UpdateDeductee = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns the deductee list of one non-archived organisation, optionally narrowed by an extra
    ''' SQL condition. Then, in memory, it rewrites three columns for display.
    ''' </summary>
    Shared Function ReturnDeductee(ByVal OrgID As String, Optional ByVal WhereClause As String = "", Optional ByVal ActiveFinYear As String = "") As DataTable
        ReturnDeductee = Nothing

        ' Without ActiveFinYear the list is ordered by deductee code. With it, deductees listed in
        ' Deducteeactive for that year are excluded.
        If ActiveFinYear = "" Then
            If WhereClause = "" Then
                ' The SQL iif turns deducteeType 0, 1 and 2 into Both, Others and Employee; any
                ' other value gives an empty text. The fragment from GetDeActiveUserQuery is
                ' appended to the where clause.
                ReturnDeductee = ClsDLDataManager.getTable("Select d.DeducteeCode AS [Serial Number], DeducteeCode as [Deductee Code], d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee Type],d.deducteeID, Cast(d.RecptType as nvarchar(40)) as [Recpt Type] from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  where org.orgid = '" & SqlText(OrgID) & "' and org.ArchiveOrg = 0" & GetDeActiveUserQuery(OrgID, CInt(ActiveFinYear)) & "order by d.deducteecode", True, False)
            ElseIf WhereClause <> "" Then
                ' The caller's condition is wrapped in parentheses so that an OR inside it cannot
                ' break out of the org and archive filters it is ANDed with.
                WhereClause = "(" & WhereClause & ")"
                ReturnDeductee = ClsDLDataManager.getTable("Select d.DeducteeCode AS [Serial Number], DeducteeCode as [Deductee Code], d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee Type],d.deducteeID, Cast(d.RecptType as nvarchar(40)) as [Recpt Type] from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid where org.orgid = '" & SqlText(OrgID) & "' and org.ArchiveOrg = 0  " & _
                                 IIf(Trim(WhereClause) <> "", " and " & Trim(WhereClause) & " " & GetDeActiveUserQuery(OrgID, CInt(ActiveFinYear)) & "order by d.deducteecode", ""), True, False)
            End If
        Else
            If WhereClause = "" Then
                ' The NOT IN subquery drops deductees that have a Deducteeactive row for the given
                ' year. This unfiltered branch orders by AutoNumber rather than by code.
                ReturnDeductee = ClsDLDataManager.getTable("Select d.DeducteeCode AS [Serial Number], DeducteeCode as [Deductee Code], d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee Type],d.deducteeID, Cast(d.RecptType as nvarchar(40)) as [Recpt Type] from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  where org.orgid = '" & SqlText(OrgID) & "' and org.ArchiveOrg = 0 and d.deducteeid not in(select distinct DeduteeId from Deducteeactive where orgid=D.orgid and deducteeid=d.deducteeid and activeyear=" & CInt(ActiveFinYear) & ") order by d.AutoNumber", True, False)
            ElseIf WhereClause <> "" Then
                WhereClause = "(" & WhereClause & ")"
                ' The filtered branch with a year orders by deducteecode.
                ReturnDeductee = ClsDLDataManager.getTable("Select d.DeducteeCode AS [Serial Number], DeducteeCode as [Deductee Code], d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee Type],d.deducteeID, Cast(d.RecptType as nvarchar(40)) as [Recpt Type] from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid where org.orgid = '" & SqlText(OrgID) & "' and org.ArchiveOrg = 0  and d.deducteeid not in(select distinct DeduteeId from Deducteeactive where orgid=D.orgid and deducteeid=d.deducteeid and activeyear=" & CInt(ActiveFinYear) & ") " & _
                             IIf(Trim(WhereClause) <> "", " and " & Trim(WhereClause) & " order by d.deducteecode", ""), True, False)
            End If
        End If

        If ReturnDeductee.Rows.Count > 0 Then

            For J As Integer = 0 To ReturnDeductee.Rows.Count - 1
                Try
                    ' The aliased columns are made writable so the loop can overwrite them. Doing
                    ' it for every row is repeated but harmless.
                    ReturnDeductee.Columns("Recpt Type").ReadOnly = False
                    ReturnDeductee.Columns("Deductee Code").ReadOnly = False
                    ReturnDeductee.Columns("Serial Number").ReadOnly = False
                    Try
                        ' Serial Number is replaced by the 1-based row position, so the third row
                        ' shows 3 whatever its stored code. A failure here is ignored and the
                        ' value from SQL stays.
                        ReturnDeductee.Rows(J)("Serial Number") = Convert.ToInt64(J + 1)
                    Catch ex As Exception
                    End Try
                    Try
                        ' Order matters: the code is computed from the raw Recpt Type value before
                        ' the next line replaces that value with its display text. If the lookup
                        ' fails, the row keeps its SQL values.
                        ReturnDeductee.Rows(J)("Deductee Code") = General.RecipientTypeCode(ReturnDeductee.Rows(J)("Recpt Type"))
                        ReturnDeductee.Rows(J)("Recpt Type") = General.RecipientType(ReturnDeductee.Rows(J)("Recpt Type"))
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            Next
        End If

        ReturnDeductee = ReturnDeductee
    End Function
    ''' <summary>
    ''' Looks up the order1 value for this deductee's state. D_State is concatenated unquoted, so it
    ''' must hold a numeric syscode. If no row is found, CInt of the empty scalar raises an
    ''' exception.
    ''' </summary>
    Function GetStateOrder() As Integer
        GetStateOrder = CInt(ClsDLDataManager.GetScalarValue("select order1 from getStateOrder where syscode=" & Me.D_State() & ""))
        GetStateOrder = GetStateOrder
    End Function
    ''' <summary>
    ''' Same lookup as GetStateOrder, but for any state syscode passed in, without needing an
    ''' instance.
    ''' </summary>
    Shared Function GetStateOrderForExport(ByVal SteteID As Integer) As Integer
        GetStateOrderForExport = CInt(ClsDLDataManager.GetScalarValue("select order1 from getStateOrder where syscode=" & SteteID & ""))
        GetStateOrderForExport = GetStateOrderForExport
    End Function
    'in the condition of deductee are from other and not present in organisation it will create new deductee in another organisation
    Sub UpdateDataTableOfDeductee(ByVal DeducteeID As String, ByVal orgID As String, ByVal DeducteeCode As Integer, ByVal NewOrgID As String, ByVal CurrentUser As String)
        Try
            ' Whatever the constructor loaded is discarded. The new row gets a fresh GUID, so the
            ' source record is not touched.
            DTDeductee.Dispose()
            DTDeductee = New DataTable()
            Dim NewDeducteeID As String = Convert.ToString(System.Guid.NewGuid)
            Dim DtpanMaster As New DataTable
            Dim DtDed As New DataTable
            Dim Dtresult1 As New DataTable
            Dim IsPanMasterExe As Boolean = False
            Dim DtPanSize As Integer = 0
            ' Fields PANMaster lacks get fixed values: 12/12/1960 for the three dates, 12/12/2009
            ' for the audit dates, NOT AVAILABLE as designation, and zeros for codes. The state
            ' comes from a join on state name.
            DTDeductee = ClsDLDataManager.ReturnOldDT("select '" & SqlText(NewOrgID) & "' as OrgID,'" & NewDeducteeID & "' as DeducteeID," & DeducteeCode & " as DeducteeCode,'' as LastName,EmployeeName as FirstName,'' as MiddleName,Address1 as FlatNo,Address2 as Premises,Address3 as Road,Address4 as Area,Address5 as city,Cint(S.state_code) as State,CLNG(0) as PinCode,PAnNo as PAN,CDate('12/12/1960') as DateofJoining,CDate('12/12/1960') as RetirementDate,CDate('12/12/1960') as DateofBirth,Clng(0) as Gender,'' as FatherName,'' as EmailId,'NOT AVAILABLE' as Designation,'' as Occupation,CByte(0) as RecptType,'' as CreatedBy,Cdate('12/12/2009') as CreatedOn,'' as LastUpdatedBy,Cdate('12/12/2009') as LastUpdatedOn,Cint(0) as RecState,CLng(0) as DeducteeType from PANMaster P inner join State S on P.State = S.state_name where org = '" & SqlText(orgID) & "' and ID = " & CLng(DeducteeID) & "", "", "", "", "")
            ' Converts the joined state_code into the syscode that DeducteeMaster stores.
            If DTDeductee.Rows.Count > 0 Then DTDeductee.Rows(0)("State") = stt.GetSysCode(DTDeductee.Rows(0)("State"))
            ' The following lines index Rows(0) without a check. If PANMaster returned nothing,
            ' the exception is caught and logged, and nothing is saved. Text is cut to 75
            ' characters for the name and 25 for the address parts.
            DTDeductee.Rows(0)("FirstName") = Left(DTDeductee.Rows(0)("FirstName"), 75)
            DTDeductee.Rows(0)("FlatNo") = Left(DTDeductee.Rows(0)("FlatNo"), 25)
            DTDeductee.Rows(0)("Premises") = Left(DTDeductee.Rows(0)("Premises"), 25)
            DTDeductee.Rows(0)("Road") = Left(DTDeductee.Rows(0)("Road"), 25)
            DTDeductee.Rows(0)("city") = Left(DTDeductee.Rows(0)("city"), 25)
            DTDeductee.Rows(0)("CreatedBy") = CurrentUser
            DTDeductee.Rows(0)("CreatedOn") = Now
            DTDeductee.Rows(0)("LastUpdatedBy") = CurrentUser
            DTDeductee.Rows(0)("LastUpdatedOn") = Now
            ' The audit fields were already set above to the real user, so the empty user passed
            ' here only matters to SaveObject itself.
            saveDeductee("")
        Catch ex As Exception
            clsloggerDAL.Clslogger.LogInfo(ex)
        End Try
    End Sub
    'deducteetype 0 = Both
    Shared Function saveDedDataToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByRef pbr As ProgressBar) As Boolean
        saveDedDataToDB = False
        Dim i As Integer
        Dim OrgID As String
        Dim DeducteeID As String
        ' VB arrays are sized by upper bound, so this gives one slot more than there are rows.
        ' Slots for skipped rows stay Nothing at the end of the array.
        Dim cmd(DTDeductee.Tables(0).Rows.Count) As String
        Dim I1 As Integer = 0
        Dim DeducteeCode As Double
        Dim GenderCode As Integer = 0
        OrgID = SqlText(currentOrg)
        Dim state As String
        Dim Recpttype As String
        Dim DedMaxCode As String = ""
        'OLD FILE IMPORT START FOR DEDUCTEE IMPORT
        DedMaxCode = ClsDLDataManager.GetScalarValue("Select max(deducteeCode) from DeducteeMaster where OrgID='" & OrgID & "'")
        ' An organisation with no deductees starts at 0, so its first imported row gets code 1.
        If DedMaxCode = "" Then DeducteeCode = 0 Else DeducteeCode = Convert.ToDouble(DedMaxCode)

        Try
            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            ' AutoNumber continues from the highest value across all organisations. Val turns an
            ' empty scalar into 0.
            Dim CurrnetAutono As Integer = Val(ClsDLDataManager.GetScalarValue("select max(AutoNumber) from DeducteeMaster"))

            Dim dtpickcode As New DataTable
            ' Lookup table used to turn each row's state name into its syscode.
            dtpickcode = ClsDLDataManager.getTable("select syscode,text from pickcode where pickcode = 4", True, False)
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                ' Deleted rows are skipped without using up a DeducteeCode or an AutoNumber, but
                ' the progress bar still advances.
                If DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then GoTo LoopEnd
                DeducteeID = System.Guid.NewGuid.ToString
                DeducteeCode = DeducteeCode + 1

                ' Select(...)(0) raises an exception when the state text has no match. The catch
                ' then logs it, and no insert from the batch is executed.
                state = dtpickcode.Select("text = '" & SqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("State"))) & "'")(0).ItemArray(0)

                ' This 2 is written into the DeducteeType column, which ReturnDeductee shows as
                ' Employee. The RecptType column gets a literal 0 in the insert.
                Recpttype = 2

                ' Only the exact text Male, after trimming, gives 0. Any other value, including
                ' empty, gives 1.
                If getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Gender"))) = "Male" Then
                    GenderCode = 0
                Else
                    GenderCode = 1
                End If

                Dim DateofJoining As String
                ' A missing or unparseable joining date falls back to 01/01/1900. A valid one is
                ' written as dd-MMM-yyyy text.
                If getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DateofJoining"))) = "" Then
                    DateofJoining = "01/01/1900"
                Else
                    If IsDate(DTDeductee.Tables(0).Rows(i)("DateofJoining")) Then
                        DateofJoining = Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateofJoining")), "dd-MMM-yyyy")
                    Else
                        DateofJoining = "01/01/1900"
                    End If

                End If
                CurrnetAutono = CurrnetAutono + 1
                Dim PanSrNoLen As Integer = 0
                ' Padding example: CurrnetAutono 7 has length 1, so "0000" is added and the
                ' reference becomes prefix & "00007". Values of five or more digits get no
                ' padding.
                PanSrNoLen = Len(Trim(CurrnetAutono))


                ' Substring(0, 5) raises an exception for a PAN shorter than five characters,
                ' which aborts the whole batch through the catch.
                Dim PanNo As String = UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))).Substring(0, 5)
                Dim MaxPanAuto As String = ""
                If PanSrNoLen = 1 Then
                    MaxPanAuto = "0000"
                End If
                If PanSrNoLen = 2 Then
                    MaxPanAuto = "000"
                End If
                If PanSrNoLen = 3 Then
                    MaxPanAuto = "00"
                End If
                If PanSrNoLen = 4 Then
                    MaxPanAuto = "0"
                End If
                PanNo = PanNo & MaxPanAuto & Trim(CurrnetAutono).ToString

                ' In the name, apostrophes are removed rather than doubled. DateofBirth is
                ' converted without an IsDate check, so an unparseable value raises an exception
                ' and aborts the batch.
                cmd(I1) = "Insert into DeducteeMaster (OrgID, DeducteeID, DeducteeCode, FirstName, FlatNo, Premises, Road, Area, city, State, PinCode, PAN, DateofBirth, DateofJoining, Gender, FatherName, EmailId, Designation, RecptType, DeducteeType,CreatedBy,LastUpdatedBy,AutoNumber,PanRefNumber) values ('" & OrgID & "','" & DeducteeID & "'," & DeducteeCode & ",'" & getText(Convert.ToString(Replace(DTDeductee.Tables(0).Rows(i)("Name"), "'", ""))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("FlatNo"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Premises"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Road"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Area"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("city"))) & "'," & state & "," & Val(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PinCode")))) & ",'" & UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))) & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateofBirth")), "dd-MMM-yyyy") & "','" & DateofJoining & "'," & GenderCode & ",'" & getText((Convert.ToString(DTDeductee.Tables(0).Rows(i)("FatherName")))) & "','" & getText(DTDeductee.Tables(0).Rows(i)("EmailId").ToString) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Designation"))) & "',0," & Recpttype & ",'" & SqlText(currentuser) & "', '" & SqlText(currentuser) & "'," & Trim(CurrnetAutono) & ",'" & PanNo & "')"
                I1 = I1 + 1
LoopEnd:
                pbr.Value = i
            Next
            ' All inserts are committed or rejected together by executeTransaction, whose result
            ' becomes the return value.
            If ClsDLDataManager.executeTransaction(cmd) Then
                saveDedDataToDB = True
            Else
                saveDedDataToDB = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

            saveDedDataToDB = False
        End Try

    End Function

    ''' <summary>
    ''' Imports non-employee deductees, following the same flow as saveDedDataToDB. Here the text
    ''' recipient type is mapped to a stored number and DeducteeType is 1.
    ''' </summary>
    Shared Function saveOtherDataToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByRef pbr As ProgressBar) As Boolean

        saveOtherDataToDB = False
        Dim i As Integer
        Dim OrgID As String
        Dim DeducteeID As String
        Dim cmd(DTDeductee.Tables(0).Rows.Count) As String
        Dim I1 As Integer = 0
        Dim DeducteeCode As Double
        Dim GenderCode As Integer = 0
        Dim RecipientId As String
        Dim Recpttype As String
        Dim State As String
        Dim deductionaddress As String = ""
        Dim deductioncontact As String = ""
        Dim deductionTin As String = ""
        OrgID = SqlText(currentOrg)
        Dim DedMaxCode As String = ""
        'OLD FILE IMPORT START FOR DEDUCTEE IMPORT
        DedMaxCode = ClsDLDataManager.GetScalarValue("Select max(deducteeCode) from DeducteeMaster where OrgID='" & OrgID & "'")
        If DedMaxCode = "" Then DeducteeCode = 0 Else DeducteeCode = Convert.ToDouble(DedMaxCode)

        Try
            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1

            Dim CurrnetAutono As Integer = Val(ClsDLDataManager.GetScalarValue("select max(AutoNumber) from DeducteeMaster"))

            Dim dtpickcode As New DataTable
            dtpickcode = ClsDLDataManager.getTable("select syscode,text from pickcode where pickcode = 4", True, False)
            Dim dtRecepient As New DataTable
            dtRecepient = ClsDLDataManager.getTable("select order1,text from pickcode where pickcode = 18", True, False)
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then GoTo LoopEnd
                DeducteeID = System.Guid.NewGuid.ToString
                DeducteeCode = DeducteeCode + 1

                State = dtpickcode.Select("text = '" & SqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("State"))) & "'")(0).ItemArray(0)
                ' An empty recipient type defaults to Individual. The default is written back into
                ' the caller's DataSet row.
                If IsDBNull(DTDeductee.Tables(0).Rows(i)("RecptType")) Or DTDeductee.Tables(0).Rows(i)("RecptType").ToString = "" Then DTDeductee.Tables(0).Rows(i)("RecptType") = "Individual"
                Dim RecptTypeText As Object = DTDeductee.Tables(0).Rows(i)("RecptType")
                ' Two AOP labels are rewritten to the wording used in the recipient-type lookup,
                ' so that the lookup below can match them.
                Select Case RecptTypeText
                    Case "AOP (except consisting companies as members)"
                        RecptTypeText = "AOP (except companies as members)"
                    Case "AOP (consisting companies as members)"
                        RecptTypeText = "AOP (companies as members)"
                End Select

                ' The recipient type text is matched against the pickcode 18 rows to get their
                ' order1 value. No match raises an exception and the batch is not executed.
                RecipientId = dtRecepient.Select("text = '" & SqlText(Convert.ToString(RecptTypeText)) & "'")(0).ItemArray(0)

                ' For order1 1, 2 or 3, the address, contact and TIN are blanked. Any other type
                ' takes them from the address, ContactNo and TIN columns.
                Select Case RecipientId
                    Case 1, 2, 3
                        deductionaddress = "" : deductioncontact = "" : deductionTin = ""
                    Case Else
                        deductionaddress = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("address")))
                        deductioncontact = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ContactNo")))
                        deductionTin = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TIN")))
                End Select
                'removing the sequence by 1
                RecipientId = CInt(RecipientId) - 1
                ' RecipientId was shifted down by one just above, e.g. order1 3 is stored as
                ' RecptType 2. This 1 goes into DeducteeType, shown as Others by ReturnDeductee.
                Recpttype = 1
                CurrnetAutono = CurrnetAutono + 1
                Dim PanSrNoLen1 As Integer = 0
                PanSrNoLen1 = Len(Trim(CurrnetAutono))


                ' Builds the same five-character PAN prefix plus zero-padded AutoNumber reference
                ' as in saveDedDataToDB.
                Dim PanNo As String = UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))).Substring(0, 5)
                Dim MaxPanAuto As String = ""
                If PanSrNoLen1 = 1 Then
                    MaxPanAuto = "0000"
                End If
                If PanSrNoLen1 = 2 Then
                    MaxPanAuto = "000"
                End If
                If PanSrNoLen1 = 3 Then
                    MaxPanAuto = "00"
                End If
                If PanSrNoLen1 = 4 Then
                    MaxPanAuto = "0"
                End If
                PanNo = PanNo & MaxPanAuto & Trim(CurrnetAutono).ToString

                ' Unlike the employee import, the name's apostrophes are doubled by getText rather
                ' than removed. The extra address, contact and TIN values were already escaped
                ' when they were read.
                cmd(I1) = "Insert into DeducteeMaster (OrgID, DeducteeID, DeducteeCode, FirstName, FlatNo, Premises, Road, Area, city, State, PinCode, PAN, EmailId, RecptType, DeducteeType,CreatedBy,LastUpdatedBy,AutoNumber,PanRefNumber, DedAddress, DedContact, DedTIN) values ('" & OrgID & "','" & DeducteeID & "'," & DeducteeCode & ",'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Name"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("FlatNo"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Premises"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Road"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Area"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("city"))) & "'," & State & "," & Val(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PinCode")))) & ",'" & UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("EmailId"))) & "'," & RecipientId & "," & Recpttype & ",'" & SqlText(currentuser) & "', '" & SqlText(currentuser) & "'," & Trim(CurrnetAutono) & ",'" & PanNo & "','" & deductionaddress & "','" & deductioncontact & "','" & deductionTin & "')"
                I1 = I1 + 1
LoopEnd:
                pbr.Value = i
            Next
            ' As in the employee import, all rows commit or fail together.
            If ClsDLDataManager.executeTransaction(cmd) Then
                saveOtherDataToDB = True
            Else
                saveOtherDataToDB = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveOtherDataToDB = False
        End Try
    End Function

    ''' <summary>
    ''' Same import as saveOtherDataToDB, with IsDeducteeResident and PermanentEstablishment also
    ''' copied from the input row.
    ''' </summary>
    Shared Function saveOtherDataToDB2017(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByRef pbr As ProgressBar) As Boolean
        'To provide a facility to import TIN,Address and other details from the sample excel
        saveOtherDataToDB2017 = False
        Dim i As Integer
        Dim OrgID As String
        Dim DeducteeID As String
        Dim cmd(DTDeductee.Tables(0).Rows.Count) As String
        Dim I1 As Integer = 0
        Dim DeducteeCode As Double
        Dim GenderCode As Integer = 0
        Dim RecipientId As String
        Dim Recpttype As String
        Dim State As String
        Dim deductionaddress As String = ""
        Dim deductioncontact As String = ""
        Dim deductionTin As String = ""
        OrgID = SqlText(currentOrg)
        Dim DedMaxCode As String = ""
        'OLD FILE IMPORT START FOR DEDUCTEE IMPORT
        DedMaxCode = ClsDLDataManager.GetScalarValue("Select max(deducteeCode) from DeducteeMaster where OrgID='" & OrgID & "'")
        If DedMaxCode = "" Then DeducteeCode = 0 Else DeducteeCode = Convert.ToDouble(DedMaxCode)

        Try
            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1

            Dim CurrnetAutono As Integer = Val(ClsDLDataManager.GetScalarValue("select max(AutoNumber) from DeducteeMaster"))

            Dim dtpickcode As New DataTable
            dtpickcode = ClsDLDataManager.getTable("select syscode,text from pickcode where pickcode = 4", True, False)
            Dim dtRecepient As New DataTable
            dtRecepient = ClsDLDataManager.getTable("select order1,text from pickcode where pickcode = 18", True, False)
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then GoTo LoopEnd
                DeducteeID = System.Guid.NewGuid.ToString
                DeducteeCode = DeducteeCode + 1

                ' State lookup: no match raises an exception and leaves the batch unexecuted.
                State = dtpickcode.Select("text = '" & SqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("State"))) & "'")(0).ItemArray(0)
                If IsDBNull(DTDeductee.Tables(0).Rows(i)("RecptType")) Or DTDeductee.Tables(0).Rows(i)("RecptType").ToString = "" Then DTDeductee.Tables(0).Rows(i)("RecptType") = "Individual"
                Dim RecptTypeText As Object = DTDeductee.Tables(0).Rows(i)("RecptType")
                Select Case RecptTypeText
                    Case "AOP (except consisting companies as members)"
                        RecptTypeText = "AOP (except companies as members)"
                    Case "AOP (consisting companies as members)"
                        RecptTypeText = "AOP (companies as members)"
                End Select

                ' The recipient type text is matched against the pickcode 18 rows to get their
                ' order1 value. A missing match aborts the batch through the catch.
                RecipientId = dtRecepient.Select("text = '" & SqlText(Convert.ToString(RecptTypeText)) & "'")(0).ItemArray(0)
                Select Case RecipientId
                    Case 1, 2, 3
                        deductionaddress = "" : deductioncontact = "" : deductionTin = ""
                    Case Else
                        deductionaddress = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("address")))
                        deductioncontact = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ContactNo")))
                        deductionTin = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TIN")))
                End Select
                'removing the sequence by 1
                RecipientId = CInt(RecipientId) - 1
                ' DeducteeType 1 again; RecptType receives the shifted RecipientId.
                Recpttype = 1
                CurrnetAutono = CurrnetAutono + 1
                Dim PanSrNoLen1 As Integer = 0
                PanSrNoLen1 = Len(Trim(CurrnetAutono))


                Dim PanNo As String = UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))).Substring(0, 5)
                Dim MaxPanAuto As String = ""
                If PanSrNoLen1 = 1 Then
                    MaxPanAuto = "0000"
                End If
                If PanSrNoLen1 = 2 Then
                    MaxPanAuto = "000"
                End If
                If PanSrNoLen1 = 3 Then
                    MaxPanAuto = "00"
                End If
                If PanSrNoLen1 = 4 Then
                    MaxPanAuto = "0"
                End If
                PanNo = PanNo & MaxPanAuto & Trim(CurrnetAutono).ToString

                ' The two extra columns are inserted as escaped, trimmed text exactly as they
                ' appear in the input.
                cmd(I1) = "Insert into DeducteeMaster (OrgID, DeducteeID, DeducteeCode, FirstName, FlatNo, Premises, Road, Area, city, State, PinCode, PAN, EmailId, RecptType, DeducteeType,CreatedBy,LastUpdatedBy,AutoNumber,PanRefNumber, DedAddress, DedContact, DedTIN,IsDeducteeResident,PermanentEstablishment) values ('" & OrgID & "','" & DeducteeID & "'," & DeducteeCode & ",'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Name"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("FlatNo"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Premises"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Road"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Area"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("city"))) & "'," & State & "," & Val(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PinCode")))) & ",'" & UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("EmailId"))) & "'," & RecipientId & "," & Recpttype & ",'" & SqlText(currentuser) & "', '" & SqlText(currentuser) & "'," & Trim(CurrnetAutono) & ",'" & PanNo & "','" & deductionaddress & "','" & deductioncontact & "','" & deductionTin & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsDeducteeResident"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PermanentEstablishment"))) & "')"
                I1 = I1 + 1
LoopEnd:
                pbr.Value = i
            Next
            If ClsDLDataManager.executeTransaction(cmd) Then
                saveOtherDataToDB2017 = True
            Else
                saveOtherDataToDB2017 = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveOtherDataToDB2017 = False
        End Try
    End Function

    ''' <summary>
    ''' Doubles single quotes and trims spaces. A Nothing argument raises an exception, which the
    ''' calling import's catch turns into a False result.
    ''' </summary>
    Shared Function getText(ByVal str As String) As String
        getText = str.Replace("'", "''").Trim
    End Function
    ''' <summary>
    ''' Doubles single quotes without trimming, so a value can be embedded in a quoted SQL literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
    ''' <summary>
    ''' Returns the highest DeducteeCode in the organisation, or 0 when it has none. The same query
    ''' is run twice, once for the test and once for the value.
    ''' </summary>
    Function MaxRecptCode(ByVal OrgId As String) As Int64
        MaxRecptCode = IIf(ClsDLDataManager.GetScalarValue("Select max(DeducteeCode) from DeducteeMaster where OrgId = '" & SqlText(OrgId) & "'") = "", 0, ClsDLDataManager.GetScalarValue("Select max(DeducteeCode) from DeducteeMaster where OrgId = '" & SqlText(OrgId) & "'"))
        MaxRecptCode = MaxRecptCode
    End Function
End Class
