' Wraps one deductee record from DeducteeMaster15GH or DeducteeMasterRevised in a DataTable, and
' offers shared helpers that list deductees and bulk-import them. Every D_ property reads or
' writes the first row of that table. The constructor loads or creates the row and then writes
' each column back through its property. Callers change properties and persist with save1,
' Update1, saveDeductee or UpdateDeductee. save1 stamps a PAN-based reference number and a new
' AutoNumber before saving, then empties the table, so later reads on the same instance see no
' record. The three shared importers build one INSERT per undeleted row of a DataSet, numbering
' codes and AutoNumbers upward from the current maxima, and hand the whole array to
' executeTransaction at the end, so an exception while building means no statement runs.
Imports System.Windows.Forms
Imports GenricClass

Public Class ClsDLDeductee15GH
    ''' <summary>
    ''' Second table used only on save1's revised path, where it holds a copy of DTDeductee reshaped
    ''' for DeducteeMaster; it starts empty and is cleared at the end of every successful save1.
    ''' </summary>
    Dim Dtd As New DataTable
    ''' <summary>
    ''' The working record: every property goes to row 0, so any method that replaces or clears this
    ''' table changes what the properties see. After the constructor it holds at least one row.
    ''' </summary>
    Dim DTDeductee As New DataTable
    ''' <summary>
    ''' Used only by UpdateDataTableOfDeductee to turn a state code read from the State table into
    ''' the syscode kept in the State column.
    ''' </summary>
    Dim stt As New GenricClass.StateRevised
    ''' <summary>
    ''' Revised chooses the source table, and the TableName set after loading records which one was
    ''' used. The same DeducteeID and Orgid filter applies to both, with single quotes doubled
    ''' before they go into the SQL literals.
    ''' </summary>
    Public Sub New(ByVal DeducteeID As String, ByVal Orgid As String, Optional ByVal Revised As Boolean = False)
        If Not Revised Then
            DTDeductee = ClsDLDataManager.getTable("Select * from DeducteeMaster15GH where DeducteeID='" & Replace(DeducteeID, "'", "''") & "' and orgid = '" & Replace(Orgid, "'", "''") & "'")
            DTDeductee.TableName = "DeducteeMaster15GH"
        Else
            DTDeductee = ClsDLDataManager.getTable("Select * from DeducteeMasterRevised where DeducteeID='" & Replace(DeducteeID, "'", "''") & "' and orgid = '" & Replace(Orgid, "'", "''") & "'")
            DTDeductee.TableName = "DeducteeMasterRevised"
        End If

        ' When nothing matches, a new row is added carrying the given Orgid and a freshly
        ' generated DeducteeId, not the DeducteeID argument. A later save therefore creates a new
        ' record, and most text properties read this row's unset columns as empty strings.
        If DTDeductee.Rows.Count = 0 Then
            Dim DR As DataRow = DTDeductee.NewRow
            DR("Orgid") = Orgid
            DR("DeducteeId") = Convert.ToString(Guid.NewGuid())
            DTDeductee.Rows.Add(DR)
        ElseIf DTDeductee.Rows.Count > 0 Then
            ' Each loaded column is read and assigned back through its own property, so the row
            ' itself is normalised in place: blank DeducteeType, null PinCode and null RecState
            ' become 0, and a null RecordFlag becomes O.
            D_DeducteeCode = Convert.ToString(DTDeductee.Rows(0)("DeducteeCode"))
            ' IIf evaluates both branches, so the conversion runs even when the column is blank. A
            ' blank DeducteeType is stored back as the number 0, while any other text is passed
            ' through unchanged.
            D_DeducteeType = IIf(Convert.ToString(DTDeductee.Rows(0)("DeducteeType")) = "", 0, Convert.ToString(DTDeductee.Rows(0)("DeducteeType")))
            D_LastName = Convert.ToString(DTDeductee.Rows(0)("LastName"))
            D_Name = Convert.ToString(DTDeductee.Rows(0)("FirstName"))
            D_MiddleName = Convert.ToString(DTDeductee.Rows(0)("MiddleName"))
            D_FlatNo = Convert.ToString(DTDeductee.Rows(0)("FlatNo"))
            D_Building = Convert.ToString(DTDeductee.Rows(0)("Premises"))
            D_Road = Convert.ToString(DTDeductee.Rows(0)("Road"))
            D_Area = Convert.ToString(DTDeductee.Rows(0)("Area"))
            D_Town = Convert.ToString(DTDeductee.Rows(0)("City"))
            D_State = Convert.ToString(DTDeductee.Rows(0)("State"))
            ' CInt on the IIf result means a null PinCode is written back as 0, and PinCode text
            ' that cannot be converted raises an exception out of the constructor.
            D_PinCode = CInt(IIf(IsDBNull(DTDeductee.Rows(0)("PinCode")), 0, DTDeductee.Rows(0)("PinCode"))) '**** change 08-sep-2005
            D_PAN = Convert.ToString(DTDeductee.Rows(0)("PAN"))
            ' Null date columns receive a fixed fallback date string, which the Date-typed setters
            ' convert before storing. After construction, these three columns of a loaded row are
            ' no longer DBNull.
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
            ' CreatedOn and LastUpdatedOn get the same fallback through CDate before their untyped
            ' setters store the Date value.
            D_CreatedOn = CDate(IIf(IsDBNull(DTDeductee.Rows(0)("CreatedOn")), "01/01/1900", DTDeductee.Rows(0)("CreatedOn")))
            D_LastUpdatedBy = Convert.ToString(DTDeductee.Rows(0)("LastUpdatedBy"))
            D_LastUpdatedOn = CDate(IIf(IsDBNull(DTDeductee.Rows(0)("LastUpdatedOn")), "01/01/1900", DTDeductee.Rows(0)("LastUpdatedOn")))
            ' A null RecState falls back to 0 and a null RecordFlag to the letter O, the same flag
            ' save1 gives revised rows.
            D_RecState = IIf(IsDBNull(DTDeductee.Rows(0)("RecState")), 0, DTDeductee.Rows(0)("RecState"))
            D_RecordFlag = IIf(IsDBNull(DTDeductee.Rows(0)("RecordFlag")), "O", DTDeductee.Rows(0)("RecordFlag"))
            D_DedAddress = Convert.ToString(DTDeductee.Rows(0)("DedAddress"))
            D_DedContact = Convert.ToString(DTDeductee.Rows(0)("DedContact"))
            D_DedTIN = Convert.ToString(DTDeductee.Rows(0)("DedTIN"))
            D_DedSTDCode = Convert.ToString(DTDeductee.Rows(0)("STDCode"))
            D_DedTelephone = Convert.ToString(DTDeductee.Rows(0)("Telephone"))
            D_DedMobileNo = Convert.ToString(DTDeductee.Rows(0)("MobileNo"))
            D_DedForm15Type = Convert.ToString(DTDeductee.Rows(0)("FormType"))
        End If
    End Sub

    ''' <summary>
    ''' Inside each Get, assigning to the property's own name sets the return value rather than
    ''' recursing. Of the setters, only this one, D_RecordFlag and the D_Ded setters check for a row
    ''' first. The rest index row 0 directly and throw IndexOutOfRangeException once the table is
    ''' empty, as it is after save1.
    ''' </summary>
    Public Property D_DeducteeCode()
        Get
            If DTDeductee.Rows.Count > 0 Then
                ' Properties declared without a type are Object, so a setter passes whatever the
                ' caller supplies straight into the DataRow, and the column's own type governs any
                ' conversion.
                D_DeducteeCode = DTDeductee.Rows(0)("DeducteeCode").ToString
            Else
                D_DeducteeCode = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("DeducteeCode") = Value
            End If
        End Set
    End Property
    Public Property D_DeducteeType() 'Individual , HUF , Partnership Firm , LLP(Limited Liability Partnership), Company , Trust , AOP , BOI , AJP , GOV , LOC , ARJ
        Get
            If DTDeductee.Rows.Count > 0 Then
                ' The getter hands back text, yet the constructor may have stored the number 0
                ' here when the column was blank.
                D_DeducteeType = DTDeductee.Rows(0)("DeducteeType").ToString
            Else
                D_DeducteeType = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("DeducteeType") = Value
        End Set
    End Property
    Public Property D_LastName()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_LastName = DTDeductee.Rows(0)("LastName").ToString
            Else
                D_LastName = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("LastName") = Value
        End Set
    End Property
    Public Property D_Name()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_Name = DTDeductee.Rows(0)("FirstName").ToString
            Else
                D_Name = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("FirstName") = Value
        End Set
    End Property
    Public Property D_MiddleName()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_MiddleName = DTDeductee.Rows(0)("MiddleName").ToString
            Else
                D_MiddleName = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("MiddleName") = Value
        End Set
    End Property
    Public Property D_FlatNo()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_FlatNo = DTDeductee.Rows(0)("FlatNo").ToString
            Else
                D_FlatNo = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("FlatNo") = Value
        End Set
    End Property


    ''' <summary>
    ''' Exposed as D_Building but stored in the Premises column.
    ''' </summary>
    Public Property D_Building()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_Building = DTDeductee.Rows(0)("Premises").ToString
            Else
                D_Building = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("Premises") = Value
        End Set
    End Property


    Public Property D_Road()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_Road = DTDeductee.Rows(0)("Road").ToString
            Else
                D_Road = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("Road") = Value
        End Set
    End Property
    Public Property D_Area()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_Area = DTDeductee.Rows(0)("Area").ToString
            Else
                D_Area = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("Area") = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposed as D_Town but stored in the City column.
    ''' </summary>
    Public Property D_Town()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_Town = DTDeductee.Rows(0)("City").ToString
            Else
                D_Town = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("City") = Value
        End Set
    End Property
    ''' <summary>
    ''' State holds a numeric code. GetStateOrder places this value unquoted into its SQL, so it
    ''' must stay numeric for that lookup to work.
    ''' </summary>
    Public Property D_State()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_State = DTDeductee.Rows(0)("State").ToString
            Else
                D_State = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("State") = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike most getters, this one returns the raw column value without ToString. A new row's
    ''' PinCode therefore comes back as DBNull and a loaded row's as the stored number.
    ''' </summary>
    Public Property D_PinCode()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_PinCode = DTDeductee.Rows(0)("PinCode") '********change 08-sep-2005
            Else
                D_PinCode = "" '********change 08-sep-2005
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("PinCode") = Value
        End Set
    End Property
    Public Property D_PAN()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_PAN = DTDeductee.Rows(0)("PAN").ToString
            Else
                D_PAN = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("PAN") = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter implicitly converts the column value to Date, which is why the constructor
    ''' replaces DBNull with the fallback date first.
    ''' </summary>
    Public Property D_DateofJoining() As Date
        'Date of Joining with the Organisation in the previous assessment year
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DateofJoining = DTDeductee.Rows(0)("DateofJoining")
            Else
                D_DateofJoining = ""
            End If
        End Get
        Set(ByVal Value As Date)
            DTDeductee.Rows(0)("DateofJoining") = Value
        End Set
    End Property
    Public Property D_RetirementDate() As Date
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_RetirementDate = DTDeductee.Rows(0)("RetirementDate")
            Else
                D_RetirementDate = ""
            End If
        End Get
        Set(ByVal Value As Date)
            DTDeductee.Rows(0)("RetirementDate") = Value
        End Set
    End Property
    Public Property D_DateofBirth() As Date
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DateofBirth = DTDeductee.Rows(0)("DateofBirth")
            Else
                D_DateofBirth = ""
            End If
        End Get
        Set(ByVal Value As Date)
            DTDeductee.Rows(0)("DateofBirth") = Value
        End Set

    End Property
    Public Property D_Gender()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_Gender = DTDeductee.Rows(0)("Gender").ToString
            Else
                D_Gender = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("Gender") = Value
        End Set
    End Property
    Public Property D_FatherName()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_FatherName = DTDeductee.Rows(0)("FatherName").ToString
            Else
                D_FatherName = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("FatherName") = Value
        End Set
    End Property
    Public Property D_EmailId()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_EmailId = DTDeductee.Rows(0)("EmailId").ToString
            Else
                D_EmailId = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("EmailId") = Value
        End Set
    End Property
    Public Property D_Designation()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_Designation = DTDeductee.Rows(0)("Designation").ToString
            Else
                D_Designation = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("Designation") = Value
        End Set
    End Property
    Public Property D_Occupation()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_Occupation = DTDeductee.Rows(0)("Occupation").ToString
            Else
                D_Occupation = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("Occupation") = Value
        End Set
    End Property

    Public Property D_RecptType()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_RecptType = DTDeductee.Rows(0)("RecptType").ToString
            Else
                D_RecptType = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("RecptType") = Value
        End Set
    End Property
    Public Property D_CreatedBy()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_CreatedBy = DTDeductee.Rows(0)("CreatedBy").ToString
            Else
                D_CreatedBy = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("CreatedBy") = Value
        End Set
    End Property
    ''' <summary>
    ''' Untyped and read through ToString, so CreatedOn comes back as culture-formatted text rather
    ''' than a Date; the same holds for LastUpdatedOn.
    ''' </summary>
    Public Property D_CreatedOn()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_CreatedOn = DTDeductee.Rows(0)("CreatedOn").ToString
            Else
                D_CreatedOn = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("CreatedOn") = Value
        End Set
    End Property
    Public Property D_LastUpdatedBy()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_LastUpdatedBy = DTDeductee.Rows(0)("LastUpdatedBy").ToString
            Else
                D_LastUpdatedBy = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("LastUpdatedBy") = Value
        End Set
    End Property
    Public Property D_LastUpdatedOn()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_LastUpdatedOn = DTDeductee.Rows(0)("LastUpdatedOn").ToString
            Else
                D_LastUpdatedOn = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("LastUpdatedOn") = Value
        End Set
    End Property
    ''' <summary>
    ''' RecState is returned as the raw column value, not as text.
    ''' </summary>
    Public Property D_RecState()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_RecState = DTDeductee.Rows(0)("RecState")
            Else
                D_RecState = ""
            End If
        End Get
        Set(ByVal Value)
            DTDeductee.Rows(0)("RecState") = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter checks for a row, so assigning RecordFlag on an emptied table is silently ignored
    ''' rather than throwing.
    ''' </summary>
    Public Property D_RecordFlag()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_RecordFlag = DTDeductee.Rows(0)("RecordFlag").ToString
            Else
                D_RecordFlag = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("RecordFlag") = Value
            End If
        End Set
    End Property

    Public Property D_DedAddress()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DedAddress = DTDeductee.Rows(0)("DedAddress").ToString
            Else
                D_DedAddress = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("DedAddress") = Value
            End If
        End Set
    End Property
    Public Property D_DedContact()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DedContact = DTDeductee.Rows(0)("DedContact").ToString
            Else
                D_DedContact = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("DedContact") = Value
            End If
        End Set
    End Property
    Public Property D_DedTIN()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DedTIN = DTDeductee.Rows(0)("DedTIN").ToString
            Else
                D_DedTIN = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("DedTIN") = Value
            End If
        End Set
    End Property
    Public Property D_DedSTDCode()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DedSTDCode = DTDeductee.Rows(0)("STDCode").ToString
            Else
                D_DedSTDCode = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("STDCode") = Value
            End If
        End Set
    End Property
    Public Property D_DedTelephone()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DedTelephone = DTDeductee.Rows(0)("Telephone").ToString
            Else
                D_DedTelephone = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("Telephone") = Value
            End If
        End Set
    End Property
    Public Property D_DedMobileNo()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DedMobileNo = DTDeductee.Rows(0)("MobileNo").ToString
            Else
                D_DedMobileNo = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("MobileNo") = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Maps to the FormType column, which the 15G/15H importer fills with the sFtype value it is
    ''' given.
    ''' </summary>
    Public Property D_DedForm15Type()
        Get
            If DTDeductee.Rows.Count > 0 Then
                D_DedForm15Type = DTDeductee.Rows(0)("FormType").ToString
            Else
                D_DedForm15Type = ""
            End If
        End Get
        Set(ByVal Value)
            If DTDeductee.Rows.Count > 0 Then
                DTDeductee.Rows(0)("FormType") = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Revised chooses between writing DeducteeMaster15GH alone, or DeducteeMasterRevised and then
    ''' DeducteeMaster. True is returned only when a loop completes. An early Exit Function leaves
    ''' the result False and skips the clearing at the end, so the record stays loaded.
    ''' </summary>
    Public Function save1(ByVal id As String, Optional ByVal SaveAnotherTrans As Boolean = False, Optional ByVal Revised As Boolean = False, Optional ByVal rvQtr As String = "", Optional ByVal Finyear As Short = 0) As Boolean
        Dim i As Integer

        If Not Revised Then
            ' Runs before the loop while i is still 0, so it reads the first row's Orgid together
            ' with Finyear, which is 0 unless the caller passes a year.
            Dim showFlag As String = ClsDLDataManager.GetScalarValue("select ShowAll from DeducteeActive where Orgid='" & DTDeductee.Rows(i)("Orgid").ToString & "' and ActiveYear=" & Finyear & "")
            For i = 0 To DTDeductee.Rows.Count - 1
                ' A blank PAN on the first row ends the method with False and nothing saved, since
                ' the reference number is built from the PAN.
                If DTDeductee.Rows(0)("PAN").ToString = "" Then
                    Exit Function
                End If
                ' Takes five characters from position i; for the usual single row i is 0, giving
                ' the PAN's first five characters. A PAN shorter than i + 5 characters makes
                ' Substring throw, and this method does not catch it.
                Dim PanShort As String = DTDeductee.Rows(0)("PAN").ToString.Substring(i, 5)
                Dim AutNum As String
                ' The next AutoNumber is one more than the largest in all of DeducteeMaster15GH,
                ' with no organisation filter. An empty result becomes 1 before the increment, so
                ' the first number issued is 2.
                AutNum = ClsDLDataManager.GetScalarValue("select max(autonumber) from deducteemaster15GH")
                AutNum = IIf(Len(AutNum) < 1, "1", AutNum)
                AutNum = CInt(AutNum) + 1
                ' Pads the number with zeros up to five digits. For example, PAN ABCDE1234F with a
                ' stored maximum of 41 gives AutNum 42, LenAutNum 3 and PanRefNumber ABCDE00042.
                ' Numbers of five or more digits get no padding, because the loop runs zero times.
                Dim LenAutNum = 5 - Len(AutNum)
                For iNo As Integer = 0 To LenAutNum - 1
                    PanShort = PanShort & "0"
                Next
                PanShort = PanShort & AutNum

                DTDeductee.Rows(i)("PanRefNumber") = PanShort
                ' The column at ordinal 1 receives a new GUID string, replacing whatever the
                ' constructor loaded there. Which column that is depends on the table's column
                ' order.
                DTDeductee.Rows(i)(1) = Convert.ToString(Guid.NewGuid())
                DTDeductee.Rows(i)("AutoNumber") = AutNum
            Next
            ClsDLDataManager.SaveDT(DTDeductee, "select * from DeducteeMaster15GH where deducteeID = ''")
        Else
            For i = 0 To DTDeductee.Rows.Count - 1
                ' This path tests the PAN's length instead of blankness: a PAN shorter than i + 5
                ' characters ends the method with False before anything is saved.
                If DTDeductee.Rows(0)("PAN").ToString.Length < i + 5 Then
                    Exit Function
                End If
                Dim PanShort As String = DTDeductee.Rows(0)("PAN").ToString.Substring(i, 5)
                Dim AutNum As String
                ' The maximum is taken from DeducteeMaster rather than the revised table, and the
                ' same AutoNumber is later written to both DeducteeMasterRevised and
                ' DeducteeMaster.
                AutNum = ClsDLDataManager.GetScalarValue("select max(autonumber) from deducteemaster")
                AutNum = IIf(Len(AutNum) < 1, "1", AutNum)
                AutNum = CInt(AutNum) + 1
                Dim LenAutNum = 5 - Len(AutNum)
                For iNo As Integer = 0 To LenAutNum - 1
                    PanShort = PanShort & "0"
                Next
                PanShort = PanShort & AutNum

                DTDeductee.Rows(i)("PanRefNumber") = PanShort
                DTDeductee.Rows(i)(1) = Convert.ToString(Guid.NewGuid())
                DTDeductee.Rows(i)("AutoNumber") = AutNum
                ' Revised rows are flagged O and tagged with the quarter. rvQtr defaults to an
                ' empty string, which CInt cannot convert, so callers must pass a number on this
                ' path.
                DTDeductee.Rows(i)("RecordFlag") = "O"
                DTDeductee.Rows(i)("Quarter") = CInt(rvQtr)
            Next
            ' The copy is taken before the first SaveDT, so Dtd carries the same new GUID,
            ' AutoNumber and PanRefNumber into DeducteeMaster.
            Dtd = DTDeductee.Copy
            ClsDLDataManager.SaveDT(DTDeductee, "select *  from DeducteeMasterRevised where deducteeID = ''")

            ' The copy is reshaped before saving to DeducteeMaster: two columns it may lack are
            ' added and left DBNull, and the Quarter column is dropped.
            Dtd.TableName = "DeducteeMaster"
            If Not Dtd.Columns.Contains("flagPanverify") Then
                Dtd.Columns.Add("flagPanverify", Type.GetType("System.Int32"))
            End If
            If Not Dtd.Columns.Contains("TraceDBName") Then
                Dtd.Columns.Add("TraceDBName", Type.GetType("System.String"))
            End If

            If Dtd.Columns.Contains("Quarter") Then
                Dtd.Columns.Remove("Quarter")
            End If


            ClsDLDataManager.SaveDT(Dtd, "select * from DeducteeMaster where deducteeID = ''")
        End If


        ' Both tables are cleared only after a complete run. The instance then has no rows, so
        ' getters return empty strings and the unguarded setters throw.
        save1 = True


        DTDeductee.Clear()
        Dtd.Clear()
    End Function
    ''' <summary>
    ''' The id serves both as the WHERE filter and, through SQLQ, as UpdateDT's third argument.
    ''' ForDelete is passed on as UpdateDT's final flag, choosing its delete or update mode.
    ''' </summary>
    Public Function Update1(ByVal id As String, Optional ForDelete As Boolean = False) As Boolean
        Dim SQLQ As String

        SQLQ = id
        If ForDelete Then
            ' Deletion goes ahead only when no DeducteeTransactions row references this id, which
            ' GetScalarValue signals by returning an empty string. Otherwise a message is logged
            ' and the function returns False.
            If ClsDLDataManager.GetScalarValue("select DeducteeId from DeducteeTransactions where deducteeid = '" & Replace(id, "'", "''") & "'") = "" Then
                ClsDLDataManager.UpdateDT(DTDeductee, "select * from deducteemaster15GH where deducteeID = '" & Replace(id, "'", "''") & "'", SQLQ, True)
            Else
                clsloggerDAL.getErrorMsg("Deductee data has been found in the Transaction" & vbCrLf & "First delete the data from transaction to delete the deductee")
                Exit Function
            End If
        Else
            ClsDLDataManager.UpdateDT(DTDeductee, "select * from deducteemaster15GH where deducteeID = '" & Replace(id, "'", "''") & "'", SQLQ, False)
        End If
        Update1 = True
    End Function
    ''' <summary>
    ''' Hands the whole table to SaveObject under the name DeducteeMaster, whichever table the
    ''' constructor loaded from. Any exception is logged through Err.Description, and the result
    ''' then stays False.
    ''' </summary>
    Public Function saveDeductee(ByVal currentuser As String) As Boolean

        Try
            saveDeductee = False


            saveDeductee = ClsDLDataManager.SaveObject(DTDeductee, currentuser, 0, Nothing, "DeducteeMaster")
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(Err.Description)
        End Try

    End Function
    ''' <summary>
    ''' The WHERE clause uses row 0's DeducteeId, so the table must hold a row. True is set whenever
    ''' UpdateObject returns without an exception.
    ''' </summary>
    Public Function UpdateDeductee(ByVal currentuser As String) As Boolean

        Try
            UpdateDeductee = False


            ClsDLDataManager.UpdateObject(DTDeductee, currentuser, " Deducteeid='" & DTDeductee.Rows(0)("DeducteeId").ToString & "'", "Deducteeid")
            UpdateDeductee = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns a grid-ready list of an organisation's deductees from DeducteeMaster15GH, leaving
    ''' out archived organisations. ActiveFinYear switches between two filters, and WhereClause is
    ''' extra SQL inserted as given.
    ''' </summary>
    Public Shared Function ReturnDeductee(ByVal OrgID As String, Optional ByVal WhereClause As String = "", Optional ByVal ActiveFinYear As String = "") As DataTable
        Dim DT As DataTable = Nothing
        If ActiveFinYear = "" Then
            If WhereClause = "" Then
                ' The fragment from GetDeActiveUserQuery sits directly before the ordering, and on
                ' this branch it is asked for with an empty year.
                DT = ClsDLDataManager.getTable("Select d.DeducteeCode, d.FirstName as [Name],d.PAN as [Permanent Account Number], d.deducteeID, d.FormType as [Form Type] from Deducteemaster15GH d inner join OrganizationMaster org on org.orgid = d.orgid  where org.orgid = '" & Replace(OrgID, "'", "''") & "' and org.ArchiveOrg = 0" & GetDeActiveUserQuery(OrgID, ActiveFinYear) & "order by d.deducteecode")
            ElseIf WhereClause <> "" Then
                ' Once wrapped in parentheses, the trimmed clause is never empty, so the IIf below
                ' always takes its first branch and appends both the clause and the ordering.
                WhereClause = "(" & WhereClause & ")"
                DT = ClsDLDataManager.getTable("Select d.DeducteeCode, d.FirstName as [Name],d.PAN as [Permanent Account Number], d.deducteeID, d.FormType as [Form Type] from Deducteemaster15GH d inner join OrganizationMaster org on org.orgid = d.orgid where org.orgid = '" & Replace(OrgID, "'", "''") & "' and org.ArchiveOrg = 0  " & IIf(Trim(WhereClause) <> "", " and " & Trim(WhereClause) & " " & GetDeActiveUserQuery(OrgID, ActiveFinYear) & "order by d.deducteecode", ""))

            End If
        Else
            If WhereClause = "" Then
                ' With a year given, deductees already listed in Deducteeactive for that year are
                ' left out. Val turns a non-numeric year into 0.
                DT = ClsDLDataManager.getTable("Select d.DeducteeCode , d.FirstName as [Name],d.PAN as [Permanent Account Number], d.deducteeID, d.FormType as [Form Type] from Deducteemaster15GH d inner join OrganizationMaster org on org.orgid = d.orgid  where org.orgid = '" & Replace(OrgID, "'", "''") & "' and org.ArchiveOrg = 0 and d.deducteeid not in(select distinct DeduteeId from Deducteeactive where orgid=D.orgid and deducteeid=d.deducteeid and activeyear=" & Val(ActiveFinYear) & ") order by d.deducteecode")
            ElseIf WhereClause <> "" Then
                WhereClause = "(" & WhereClause & ")"
                ' This variant names the code column [Sr No], while the other three branches name
                ' it DeducteeCode, so callers reading it by name must handle both names.
                DT = ClsDLDataManager.getTable("Select d.DeducteeCode as [Sr No], d.FirstName as [Name],d.PAN as [Permanent Account Number], d.deducteeID, d.FormType as [Form Type] from Deducteemaster15GH d inner join OrganizationMaster org on org.orgid = d.orgid where org.orgid = '" & Replace(OrgID, "'", "''") & "' and org.ArchiveOrg = 0  and d.deducteeid not in(select distinct DeduteeId from Deducteeactive where orgid=D.orgid and deducteeid=d.deducteeid and activeyear=" & Val(ActiveFinYear) & ") " & IIf(Trim(WhereClause) <> "", " and " & Trim(WhereClause) & " order by d.deducteecode", ""))

            End If
        End If


        ReturnDeductee = DT
    End Function
    ''' <summary>
    ''' D_State goes into the SQL unquoted, so it must hold a numeric syscode. The scalar result is
    ''' converted implicitly to Integer.
    ''' </summary>
    Public Function GetStateOrder() As Integer
        GetStateOrder = ClsDLDataManager.GetScalarValue("select order1 from getStateOrder where syscode=" & D_State & "")
    End Function
    ''' <summary>
    ''' Same order lookup as GetStateOrder, for a state syscode supplied directly instead of read
    ''' from the record.
    ''' </summary>
    Public Shared Function GetStateOrderForExport(ByVal SteteID As Integer) As Integer
        GetStateOrderForExport = ClsDLDataManager.GetScalarValue("select order1 from getStateOrder where syscode=" & SteteID & "")
    End Function


    ''' <summary>
    ''' Rebuilds this instance from a PANMaster entry and saves it as a new deductee. DeducteeID is
    ''' PANMaster's numeric ID and orgID selects the source organisation. NewOrgID, DeducteeCode and
    ''' a fresh GUID become the new record's keys.
    ''' </summary>
    Public Sub UpdateDataTableOfDeductee(ByVal DeducteeID As String, ByVal orgID As String, ByVal DeducteeCode As Integer, ByVal NewOrgID As String, ByVal CurrentUser As String)
        Try
            ' The old table is disposed and replaced, so any row loaded by the constructor is
            ' dropped before the new one is built.
            DTDeductee.Dispose()
            DTDeductee = New DataTable()
            Dim newdeducteeid As String = Convert.ToString(Guid.NewGuid())

            Dim dtdedfromPANMaster As DataTable = New DataTable()
            Dim dtdedfromTempDB As DataTable = New DataTable()
            Dim dtActive As DataTable = New DataTable()
            Dim blnexists As Boolean = False
            Dim iCount As Integer = 0

            ' PANMaster's Address1 to Address5 fill FlatNo, Premises, Road, Area and city, and the
            ' State join matches on the state's name. Every remaining column is a literal default,
            ' including fixed dates and 'NOT AVAILABLE' for Designation.
            DTDeductee = ClsDLDataManager.ReturnOldDT("select '" & Replace(NewOrgID, "'", "''") & "' as OrgID,'" & newdeducteeid & "' as DeducteeID," & DeducteeCode & " as DeducteeCode,'' as LastName,EmployeeName as FirstName,'' as MiddleName,Address1 as FlatNo,Address2 as Premises,Address3 as Road,Address4 as Area,Address5 as city,Cint(S.state_code) as State,CLNG(0) as PinCode,PAnNo as PAN,CDate('12/12/1960') as DateofJoining,CDate('12/12/1960') as RetirementDate,CDate('12/12/1960') as DateofBirth,Clng(0) as Gender,'' as FatherName,'' as EmailId,'NOT AVAILABLE' as Designation,'' as Occupation,CByte(0) as RecptType,'' as CreatedBy,Cdate('12/12/2009') as CreatedOn,'' as LastUpdatedBy,Cdate('12/12/2009') as LastUpdatedOn,Cint(0) as RecState,CLng(0) as DeducteeType from PANMaster P inner join State S on P.State = S.state_name where org = '" & Replace(orgID, "'", "''") & "' and ID = " & Val(DeducteeID) & "")

            ' Everything through the save sits inside this If. An ID with no PANMaster match
            ' leaves the table empty and returns without saving or raising an error.
            If DTDeductee.Rows.Count > 0 Then
                ' The state_code carried over from the State table is translated into the syscode
                ' that the State column holds.
                DTDeductee.Rows(0)("State") = stt.GetSysCode(DTDeductee.Rows(0)("State"))

            'For New Changes on Date 05-05-2020
            DTDeductee.Rows(0)("FirstName") = Left(DTDeductee.Rows(0)("FirstName"), 75)
            ' Text is cut to fixed widths, 75 characters for the name and 25 for FlatNo, Premises,
            ' Road and city; Area is kept as read.
            DTDeductee.Rows(0)("FlatNo") = Left(DTDeductee.Rows(0)("FlatNo"), 25)
            DTDeductee.Rows(0)("Premises") = Left(DTDeductee.Rows(0)("Premises"), 25)
            DTDeductee.Rows(0)("Road") = Left(DTDeductee.Rows(0)("Road"), 25)
            DTDeductee.Rows(0)("city") = Left(DTDeductee.Rows(0)("city"), 25)

            ' The audit columns get the given user and the current time, even though saveDeductee
            ' below is called with an empty user name.
            DTDeductee.Rows(0)("CreatedBy") = CurrentUser
            DTDeductee.Rows(0)("CreatedOn") = Now
            DTDeductee.Rows(0)("LastUpdatedBy") = CurrentUser
            DTDeductee.Rows(0)("LastUpdatedOn") = Now
            ' saveDeductee catches its own exceptions and returns False, so this check turns any
            ' save failure into an exception. The Catch logs it and rethrows it to the caller.
            If Not Me.saveDeductee("") Then
                Throw New ApplicationException("Deductee could not be saved.")
            End If
            End If
        Catch ex As Exception
            clsloggerDAL.Clslogger.LogInfo(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Imports a DataSet of deductees into DeducteeMaster as one transaction, moving the progress
    ''' bar once per row. Codes continue from the organisation's highest DeducteeCode, and
    ''' AutoNumbers continue from the highest across the whole table.
    ''' </summary>
    Public Shared Function saveDedDataToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByRef pbr As System.Windows.Forms.ProgressBar) As Boolean
        saveDedDataToDB = False
        Dim i As Integer
        Dim CurrentOrgid As String
        Dim DId As String
        ' VB array bounds are inclusive, so this holds Rows.Count + 1 slots. Slots past totalday,
        ' including any left unused by deleted rows, stay Nothing and go to executeTransaction
        ' with the rest.
        Dim str12(DTDeductee.Tables(0).Rows.Count) As String
        Dim totalday As Integer
        Dim STR2 As String
        Dim lvarDid As Double
        Dim Lgender As Integer = 0, PanNo As String
        Dim Day_Month_Year As Integer = 0, DOJ As String
        Dim State As String
        Dim RecepientType As String

        ' Quotes in the organisation and user are doubled once here, because both are placed into
        ' every INSERT.
        CurrentOrgid = Replace(currentOrg, "'", "''")
        currentuser = Replace(currentuser, "'", "''")
        Dim txtvvar As String = ""

        txtvvar = ClsDLDataManager.GetScalarValue("Select max(deducteeCode) from DeducteeMaster where OrgID='" & CurrentOrgid & "'")
        ' lvarDid starts at the current maximum code and is incremented before use. The first
        ' imported row therefore gets the maximum plus 1, or 1 when the organisation has no
        ' deductees.
        If txtvvar = "" Then lvarDid = 0 Else lvarDid = Convert.ToDouble(txtvvar)
        Try
            pbr.Minimum = 0
            ' Value is set to each row index, deleted rows included, so the bar reaches Maximum on
            ' the last row.
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1

            ' Val turns an empty result into 0, so with no AutoNumbers stored yet the first
            ' imported row receives 1.
            Dim Recno As Integer = Val(ClsDLDataManager.GetScalarValue("select max(AutoNumber) from DeducteeMaster"))

            Dim drDist As DataTable = New DataTable()
            ' State names in the import are turned into syscodes using pick list 4 before they are
            ' written.
            drDist = ClsDLDataManager.getTable("select syscode,text from pickcode where pickcode = 4")
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If DTDeductee.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                    DId = Guid.NewGuid.ToString()
                    lvarDid = lvarDid + 1
                    ' Select returns an empty array for an unknown state name, so indexing it
                    ' throws. The Catch then logs the error and returns False before any INSERT
                    ' has run.
                    State = drDist.Select("text = '" & DTDeductee.Tables(0).Rows(i)("State") & "'")(0).ItemArray(0)
                    ' Every row gets 2 here; RecepientType fills the DeducteeType column, and
                    ' RecptType is written as a literal 0.
                    RecepientType = 2

                    ' Only the exact text Male gives 0; anything else, including a blank, gives 1.
                    If getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Gender"))) = "Male" Then
                        Lgender = 0
                    Else
                        Lgender = 1
                    End If

                    Dim DOJT As String = ""

                    ' A blank or unparsable joining date falls back to a fixed date string, and a
                    ' valid one is reformatted as dd-MMM-yyyy.
                    If getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DateofJoining"))) = "" Then
                        DOJT = "01/01/1900"
                    Else
                        If IsDate(DTDeductee.Tables(0).Rows(i)("DateofJoining")) = True Then
                            DOJT = Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateofJoining")), "dd-MMM-yyyy")
                        Else
                            DOJT = "01/01/1900"
                        End If
                    End If
                    Recno = Recno + 1
                    Day_Month_Year = 0
                    Day_Month_Year = Len(Trim(Recno))
                    ' The first five PAN characters, upper-cased, start the reference number. A
                    ' PAN under five characters throws, which aborts the whole batch.
                    PanNo = UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))).Substring(0, 5)
                    Dim strzero = ""
                    ' The zeros bring Recno up to five digits. For example, Recno 7 gets 0000, so
                    ' ABCDE becomes ABCDE00007; from 10000 upward, no zeros are added.
                    If Day_Month_Year = 1 Then strzero = "0000"
                    If Day_Month_Year = 2 Then strzero = "000"
                    If Day_Month_Year = 3 Then strzero = "00"
                    If Day_Month_Year = 4 Then strzero = "0"
                    PanNo = PanNo & strzero & Trim(Recno).ToString
                    ' Name has its quotes removed, while the other text columns go through
                    ' getText, which doubles them. DateofBirth passes through Convert.ToDateTime,
                    ' so a blank birth date throws and aborts the batch.
                    str12(totalday) = "Insert into DeducteeMaster (OrgID, DeducteeID, DeducteeCode, FirstName, FlatNo, Premises, Road, Area, city, State, PinCode, PAN, DateofBirth, DateofJoining, Gender, FatherName, EmailId, Designation, RecptType, DeducteeType,CreatedBy,LastUpdatedBy,AutoNumber,PanRefNumber) values ('" & CurrentOrgid & "','" & DId & "'," & lvarDid & ",'" & getText(Convert.ToString(Replace(DTDeductee.Tables(0).Rows(i)("Name"), "'", ""))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("FlatNo"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Premises"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Road"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Area"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("city"))) & "'," & State & "," & Val(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PinCode")))) & ",'" & UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))) & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateofBirth")), "dd-MMM-yyyy") & "','" & DOJT & "'," & Lgender & ",'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("FatherName"))) & "','" & getText(DTDeductee.Tables(0).Rows(i)("EmailId").ToString) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Designation"))) & "',0," & RecepientType & ",'" & currentuser & "', '" & currentuser & "'," & Trim(Recno) & ",'" & PanNo & "')"
                    totalday = totalday + 1

                End If
                pbr.Value = i
            Next

            ' The whole statement array is submitted at once, and the method's result follows
            ' executeTransaction's result.
            If ClsDLDataManager.executeTransaction(str12) = True Then
                Return True

            Else
                saveDedDataToDB = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveDedDataToDB = False
        End Try
    End Function
    ''' <summary>
    ''' Imports Form 15G or 15H deductees into DeducteeMaster15GH the same way. sFtype chooses the
    ''' column set and is also stored as FormType.
    ''' </summary>
    Public Shared Function saveDed15GHDataToDB(currentuser As String, currentOrg As String, DTDeductee As DataSet, ByRef pbr As System.Windows.Forms.ProgressBar, ByVal sFtype As String) As Boolean
        saveDed15GHDataToDB = False
        Dim i As Integer
        Dim CurrentOrgid As String
        Dim DId As String
        Dim str12(DTDeductee.Tables(0).Rows.Count) As String
        Dim totalday As Integer
        Dim STR2 As String
        Dim lvarDid As Double
        Dim Lgender As Integer = 0, PanNo As String
        Dim Day_Month_Year As Integer = 0, DOJ As String
        Dim State As String
        Dim RecepientType As String
        Dim ResidentialStatus As Integer
        Dim RecptStatus As String

        ''''''''''''''''''''''''
        Dim ResidentialStatusDataType As Integer = 0
        Dim RecepientTypeDataType As Integer = 0
        Dim GOrB As String
        '''''''''''''''''''''''''
        Dim DOBT As String = ""

        CurrentOrgid = Replace(currentOrg, "'", "''")
        currentuser = Replace(currentuser, "'", "''")
        Dim txtPvtvvar As String = ""
        Dim txtvvar As String = ""

        ' Codes continue from the organisation's maximum in DeducteeMaster15GH, and AutoNumbers
        ' continue from that table's overall maximum.
        txtvvar = ClsDLDataManager.GetScalarValue("Select max(deducteeCode) from DeducteeMaster15GH where OrgID='" & CurrentOrgid & "'")
        If txtvvar = "" Then lvarDid = 0 Else lvarDid = Convert.ToDouble(txtvvar)
        Try
            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            Dim Recno As Integer = Val(ClsDLDataManager.GetScalarValue("select max(AutoNumber) from DeducteeMaster15GH"))
            Dim drDist As DataTable = New DataTable()
            Dim drQtr As DataTable = New DataTable()
            ' Pick list 35 maps Status text to its Order1 value, and pick list 4 is the state
            ' list.
            drDist = ClsDLDataManager.getTable("select Order1,text from pickcode where pickcode = 35")
            drQtr = ClsDLDataManager.getTable("select Order1,syscode,text from pickcode where pickcode = 4")

            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1

                If DTDeductee.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                    DId = Guid.NewGuid.ToString()
                    lvarDid = lvarDid + 1
                    ' Column 0 of drQtr is Order1, so State receives the state's Order1 value from
                    ' pick list 4. The other two importers take syscode from the same list.
                    State = drQtr.Select("text = '" & DTDeductee.Tables(0).Rows(i)("State") & "'")(0).ItemArray(0)
                    RecepientType = 2

                    If getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Gender"))) = "Male" Then
                        Lgender = 0
                    Else
                        Lgender = 1
                    End If
                    ' The joining date is always the fixed fallback on this path, and only the 15H
                    ' statement writes it.
                    Dim DOJT As String = "01/01/1900"
                    Recno = Recno + 1
                    Day_Month_Year = 0
                    Day_Month_Year = Len(Trim(Recno))
                    PanNo = UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))).Substring(0, 5)
                    Dim strzero = ""
                    If Day_Month_Year = 1 Then strzero = "0000"
                    If Day_Month_Year = 2 Then strzero = "000"
                    If Day_Month_Year = 3 Then strzero = "00"
                    If Day_Month_Year = 4 Then strzero = "0"
                    PanNo = PanNo & strzero & Trim(Recno).ToString

                    ' 15G rows store the Status order value in RecptType and the residential code
                    ' in RecState, and write no birth or joining date.
                    If sFtype = "15G" Then
                        ResidentialStatus = drDist.Select("text = '" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("Status")) & "'")(0).ItemArray(0)

                        '**************************change on 14-Jul-2020
                        ResidentialStatusDataType = 0

                        ' The comparison ignores case: Resident gives 0, Non Resident 1 and
                        ' Resident but not Ordinarily resident 2. Any other text leaves 0.
                        If Convert.ToString(DTDeductee.Tables(0).Rows(i)("Residential Status")).ToUpper = "Resident".ToUpper Then
                            ResidentialStatusDataType = 0
                        ElseIf Convert.ToString(DTDeductee.Tables(0).Rows(i)("Residential Status")).ToUpper = "Non Resident".ToUpper Then
                            ResidentialStatusDataType = 1
                        ElseIf Convert.ToString(DTDeductee.Tables(0).Rows(i)("Residential Status")).ToUpper = "Resident but not Ordinarily resident".ToUpper Then
                            ResidentialStatusDataType = 2
                        End If

                        '*********************************************************************

                        str12(totalday) = "Insert into DeducteeMaster15GH (OrgID, "
                        str12(totalday) &= "DeducteeID, DeducteeCode, FirstName, "
                        str12(totalday) &= "FlatNo, Premises, Road, Area, city, "
                        str12(totalday) &= "State, PinCode, PAN, "
                        str12(totalday) &= "Gender, FatherName, EmailId, "
                        str12(totalday) &= "STDCode, Telephone, FormType, MobileNo, "
                        str12(totalday) &= "Designation, "
                        str12(totalday) &= "RecptType, RecState,"
                        str12(totalday) &= "DeducteeType,"
                        str12(totalday) &= "CreatedBy,LastUpdatedBy,AutoNumber,PanRefNumber) "
                        str12(totalday) &= "values ('" & CurrentOrgid & "',"
                        str12(totalday) &= "'" & DId & "'," & lvarDid & ",'" & getText(Convert.ToString(Replace(DTDeductee.Tables(0).Rows(i)("Name"), "'", ""))) & "',"
                        ' The import's column names differ from the table's: Flat Door Block, Road
                        ' Street Lane, Area Locality and Town City District fill FlatNo, Road,
                        ' Area and city.
                        str12(totalday) &= "'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Flat Door Block"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Premises"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Road Street Lane"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Area Locality"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Town City District"))) & "', "
                        str12(totalday) &= "" & State & "," & Val(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PIN")))) & ",'" & UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))) & "', "
                        str12(totalday) &= "" & Lgender & ",'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("FatherName"))) & "','" & getText(DTDeductee.Tables(0).Rows(i)("Email").ToString) & "', "
                        str12(totalday) &= "'" & getText(DTDeductee.Tables(0).Rows(i)("STD Code").ToString) & "','" & getText(DTDeductee.Tables(0).Rows(i)("Telephone").ToString) & "','" & sFtype & "','" & getText(DTDeductee.Tables(0).Rows(i)("Mobile").ToString) & "', "
                        str12(totalday) &= "'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Designation"))) & "', "
                        str12(totalday) &= "" & ResidentialStatus & ", " & ResidentialStatusDataType & " ,"
                        str12(totalday) &= "" & RecepientType & ", "
                        str12(totalday) &= "'" & currentuser & "', '" & currentuser & "'," & Trim(Recno) & ",'" & PanNo & "')"

                    End If

                    ' 15H rows carry Date of Birth as dd-MMM-yyyy, RecptType 0 and RecState -1.
                    ' When sFtype is neither 15G nor 15H, no statement is written, yet totalday,
                    ' the code and the AutoNumber still advance and leave a Nothing slot behind.
                    If sFtype = "15H" Then

                        str12(totalday) = "Insert into DeducteeMaster15GH (OrgID, "
                        str12(totalday) &= "DeducteeID, DeducteeCode, FirstName, "
                        str12(totalday) &= "FlatNo, Premises, Road, Area, city, "
                        str12(totalday) &= "State, PinCode, PAN, "
                        str12(totalday) &= "DateofBirth, DateofJoining, "
                        str12(totalday) &= "Gender, FatherName, EmailId, "
                        str12(totalday) &= "STDCode, Telephone, FormType, MobileNo, "
                        str12(totalday) &= "Designation, "
                        str12(totalday) &= "RecptType, RecState,"
                        str12(totalday) &= "DeducteeType,"
                        str12(totalday) &= "CreatedBy,LastUpdatedBy,AutoNumber,PanRefNumber) "
                        str12(totalday) &= "values ('" & CurrentOrgid & "',"
                        str12(totalday) &= "'" & DId & "'," & lvarDid & ",'" & getText(Convert.ToString(Replace(DTDeductee.Tables(0).Rows(i)("Name"), "'", ""))) & "',"
                        str12(totalday) &= "'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Flat Door Block"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Premises"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Road Street Lane"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Area Locality"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Town City District"))) & "', "
                        str12(totalday) &= "" & State & "," & Val(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PIN")))) & ",'" & UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))) & "', "
                        ' A blank Date of Birth makes Convert.ToDateTime throw, which aborts the
                        ' whole import through the Catch.
                        str12(totalday) &= "'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("Date of Birth")), "dd-MMM-yyyy") & "','" & DOJT & "', "
                        str12(totalday) &= "" & Lgender & ",'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("FatherName"))) & "','" & getText(DTDeductee.Tables(0).Rows(i)("Email").ToString) & "', "
                        str12(totalday) &= "'" & getText(DTDeductee.Tables(0).Rows(i)("STD Code").ToString) & "','" & getText(DTDeductee.Tables(0).Rows(i)("Telephone").ToString) & "','" & sFtype & "','" & getText(DTDeductee.Tables(0).Rows(i)("Mobile").ToString) & "', "
                        str12(totalday) &= "'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Designation"))) & "', "
                        str12(totalday) &= "0, -1,"
                        str12(totalday) &= "" & RecepientType & ", "
                        str12(totalday) &= "'" & currentuser & "', '" & currentuser & "'," & Trim(Recno) & ",'" & PanNo & "')"

                    End If

                    totalday = totalday + 1

                End If
                pbr.Value = i
            Next

            If ClsDLDataManager.executeTransaction(str12) = True Then
                Return True

            Else
                saveDed15GHDataToDB = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveDed15GHDataToDB = False
        End Try
    End Function

    ''' <summary>
    ''' Imports deductees that carry a RecptType name into DeducteeMaster, mapping that name through
    ''' pick list 18. Address, contact and TIN are stored only for some types.
    ''' </summary>
    Public Shared Function saveOtherDataToDB(currentuser As String, currentOrg As String, DTDeductee As DataSet, ByRef pbr As System.Windows.Forms.ProgressBar) As Boolean
        saveOtherDataToDB = False
        Dim i As Integer
        Dim CurrentOrgid As String
        Dim DId As String
        Dim str12(DTDeductee.Tables(0).Rows.Count) As String
        Dim totalday As Integer
        Dim STR2 As String
        Dim lvarDid As Double
        Dim Lgender As Integer = 0, PanNo As String
        Dim Day_Month_Year As Integer = 0, DOJ As String
        Dim State As String
        Dim RecepientType As String
        Dim Address As String = "", Phone As String = "", TIN As String = ""

        CurrentOrgid = Replace(currentOrg, "'", "''")
        currentuser = Replace(currentuser, "'", "''")
        Dim txtPvtvvar As String = ""
        Dim txtvvar As String = ""

        txtvvar = ClsDLDataManager.GetScalarValue("Select max(deducteeCode) from DeducteeMaster where OrgID='" & CurrentOrgid & "'")
        If txtvvar = "" Then lvarDid = 0 Else lvarDid = Convert.ToDouble(txtvvar)
        Try
            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            Dim Recno As Integer = Val(ClsDLDataManager.GetScalarValue("select max(AutoNumber) from DeducteeMaster"))
            Dim drDist As DataTable = New DataTable()
            Dim drRcptType As DataTable = New DataTable()


            drDist = ClsDLDataManager.getTable("select syscode,text from pickcode where pickcode = 4")
            drRcptType = ClsDLDataManager.getTable("select order1,text from pickcode where pickcode = 18")

            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If DTDeductee.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                    DId = Guid.NewGuid.ToString()
                    lvarDid = lvarDid + 1
                    State = drDist.Select("text = '" & DTDeductee.Tables(0).Rows(i)("State") & "'")(0).ItemArray(0)

                    ' A blank or null RecptType is written back into the caller's DataSet row as
                    ' Individual before the lookup, so this call changes its input.
                    If IsDBNull(DTDeductee.Tables(0).Rows(i)("RecptType")) Or DTDeductee.Tables(0).Rows(i)("RecptType").ToString = "" Then
                        DTDeductee.Tables(0).Rows(i)("RecptType") = "Individual"
                    End If

                    ' A RecptType text with no pick-list match finds no row and throws, which
                    ' aborts the batch through the Catch.
                    RecepientType = drRcptType.Select("text = '" & DTDeductee.Tables(0).Rows(i)("RecptType") & "'")(0).ItemArray(0)

                    ' Types whose order value is 1, 2 or 3 store an empty address, contact and
                    ' TIN. Other types copy address, ContactNo and TIN from the import.
                    Select Case RecepientType
                        Case 1, 2, 3
                            Address = "" : Phone = "" : TIN = ""

                        Case Else

                            Address = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("address")))
                            Phone = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ContactNo")))
                            TIN = getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TIN")))

                    End Select
                    ' The stored RecptType is one less than the pick-list order value; for
                    ' example, order 4 is saved as 3.
                    RecepientType = CInt(RecepientType) - 1
                    ' Lgender is fixed at 1 and goes into the DeducteeType column.
                    Lgender = 1

                    Recno = Recno + 1
                    Day_Month_Year = 0
                    Day_Month_Year = Len(Trim(Recno))
                    PanNo = UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))).Substring(0, 5)
                    Dim strzero = ""
                    If Day_Month_Year = 1 Then strzero = "0000"
                    If Day_Month_Year = 2 Then strzero = "000"
                    If Day_Month_Year = 3 Then strzero = "00"
                    If Day_Month_Year = 4 Then strzero = "0"
                    PanNo = PanNo & strzero & Trim(Recno).ToString
                    ' Here Name keeps its quotes, doubled by getText, and no dates, gender or
                    ' father's name are written.
                    str12(totalday) = "Insert into DeducteeMaster (OrgID, DeducteeID, DeducteeCode, FirstName, FlatNo, Premises, Road, Area, city, State, PinCode, PAN, EmailId, RecptType, DeducteeType,CreatedBy,LastUpdatedBy,AutoNumber,PanRefNumber, DedAddress, DedContact, DedTIN) values ('" & CurrentOrgid & "','" & DId & "'," & lvarDid & ",'" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Name"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("FlatNo"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Premises"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Road"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Area"))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("city"))) & "'," & State & "," & Val(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PinCode")))) & ",'" & UCase(getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PAN")))) & "','" & getText(Convert.ToString(DTDeductee.Tables(0).Rows(i)("EmailId"))) & "'," & RecepientType & "," & Lgender & ",'" & currentuser & "', '" & currentuser & "'," & Trim(Recno) & ",'" & PanNo & "','" & Address & "','" & Phone & "','" & TIN & "')"
                    totalday = totalday + 1

                End If
                pbr.Value = i
            Next

            If ClsDLDataManager.executeTransaction(str12) = True Then
                Return True

            Else
                saveOtherDataToDB = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            saveOtherDataToDB = False
        End Try
    End Function
    ''' <summary>
    ''' Doubles single quotes and trims, ready for a SQL string literal. Callers pass
    ''' Convert.ToString or ToString results, so a DBNull arrives as an empty string, but a Nothing
    ''' argument would throw.
    ''' </summary>
    Public Shared Function getText(ByVal str As String) As String
        getText = str.Replace("'", "''").Trim
    End Function
    ''' <summary>
    ''' Returns the organisation's highest DeducteeCode in DeducteeMaster15GH, or 0 when it has
    ''' none. IIf evaluates both arguments, so the query always runs twice.
    ''' </summary>
    Public Function MaxRecptCode(ByVal OrgId As String) As Long
        MaxRecptCode = IIf(ClsDLDataManager.GetScalarValue("Select max(DeducteeCode) from DeducteeMaster15GH where OrgId = '" & Replace(OrgId, "'", "''") & "'") = "", 0, ClsDLDataManager.GetScalarValue("Select max(DeducteeCode) from DeducteeMaster15GH where OrgId = '" & Replace(OrgId, "'", "''") & "'"))
    End Function
End Class
