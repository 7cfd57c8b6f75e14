' Holds deductee records as plain in-memory objects nested inside the etdsFvuDataSet class. A
' partial DeducteeMaster gains flag, trace and foreign-deductee properties. DeducteeMaster15GH is
' a standalone record with personal, address, audit, PAN-status and contact fields, and
' DeducteeMasterRevised carries a small set of identity fields with an Integer code. Every
' property returns or stores its backing field directly, with no validation, conversion or change
' notification, so whatever a caller assigns is exactly what the next reader gets. The three
' classes share no base type, so moving a record between them means copying each property by hand
' and converting the types that differ.
Imports System.Data.SqlClient

Partial Public Class etdsFvuDataSet

    Partial Public Class DeducteeMaster

        ''' <summary>
        ''' Like every property added to DeducteeMaster here, this reads and writes the class's
        ''' backing field directly, and accepts any flag text a caller assigns because no set of
        ''' allowed values is checked.
        ''' </summary>
        Public Property RecordFlag() As String
            Get
                Return _RecordFlag
            End Get
            Set(ByVal value As String)
                _RecordFlag = value
            End Set
        End Property
        ''' <summary>
        ''' PanUpdateFlag and DNameFlag are String flags. Visual Basic's = operator treats Nothing
        ''' as equal to an empty string, so either form reads as unset in such a test, but calling
        ''' an instance method such as .Trim() on a Nothing value throws.
        ''' </summary>
        Public Property PanUpdateFlag() As String
            Get
                Return _PanUpdateFlag
            End Get
            Set(ByVal value As String)
                _PanUpdateFlag = value
            End Set
        End Property
        Public Property DNameFlag() As String
            Get
                Return _DNameFlag
            End Get
            Set(ByVal value As String)
                _DNameFlag = value
            End Set
        End Property
        Public Property PanvalidFlag() As Boolean
            Get
                Return _PanvalidFlag
            End Get
            Set(ByVal value As Boolean)
                _PanvalidFlag = value
            End Set
        End Property
        ''' <summary>
        ''' Typed as Double, so assigning an Integer count widens with no loss. Reading the value
        ''' back into an Integer needs a narrowing conversion such as CInt, which rounds halves to
        ''' even: 2.5 becomes 2 and 3.5 becomes 4.
        ''' </summary>
        Public Property PanCountUpdate() As Double
            Get
                Return _PanCountUpdate
            End Get
            Set(ByVal value As Double)
                _PanCountUpdate = value
            End Set
        End Property
        Public Property FlagPanVerify() As Double
            Get
                Return _FlagPanVerify
            End Get
            Set(ByVal value As Double)
                _FlagPanVerify = value
            End Set
        End Property
        ''' <summary>
        ''' The name is only stored and returned here; nothing in this class opens a connection with
        ''' it.
        ''' </summary>
        Public Property TraceDBName() As String
            Get
                Return _TraceDBName
            End Get
            Set(ByVal value As String)
                _TraceDBName = value
            End Set
        End Property
        Public Property DedAddress() As String
            Get
                Return _DedAddress
            End Get
            Set(ByVal value As String)
                _DedAddress = value
            End Set
        End Property

        Public Property DedContact() As String
            Get
                Return _DedContact
            End Get
            Set(ByVal value As String)
                _DedContact = value
            End Set
        End Property

        Public Property DedTIN() As String
            Get
                Return _DedTIN
            End Get
            Set(ByVal value As String)
                _DedTIN = value
            End Set
        End Property
        ''' <summary>
        ''' PermanentEstablishment and IsDeducteeResident are Strings, not Booleans, so the meaning
        ''' of each text value rests with callers. DeducteeMaster15GH has no properties with these
        ''' names, so copying a record into it drops both values.
        ''' </summary>
        Public Property PermanentEstablishment() As String
            Get
                Return _PermanentEstablishment
            End Get
            Set(ByVal value As String)
                _PermanentEstablishment = value
            End Set
        End Property
        Public Property IsDeducteeResident() As String
            Get
                Return _IsDeducteeResident
            End Get
            Set(ByVal value As String)
                _IsDeducteeResident = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A standalone record class, not derived from DeducteeMaster. Properties with matching names,
    ''' such as RecordFlag or DedTIN, are separate fields here and must be copied one by one.
    ''' </summary>
    Public Class DeducteeMaster15GH

        ''' <summary>
        ''' The class declares no constructor, so each backing field starts at its type's default:
        ''' Strings at Nothing, Doubles at 0 and the Boolean at False.
        ''' </summary>
        Private _OrgId As String
        Private _DeducteeID As String
        Private _DeducteeCode As String
        Private _LastName As String
        Private _FirstName As String
        Private _MiddleName As String
        Private _FlatNo As String
        Private _Premises As String
        Private _Road As String
        Private _Area As String
        Private _city As String
        ''' <summary>
        ''' State and Gender are numeric codes held as Double. Which number stands for which state
        ''' or gender is not defined in this class.
        ''' </summary>
        Private _State As Double
        ''' <summary>
        ''' As a Double, PinCode holds whole numbers exactly, so a six-digit code such as 560001
        ''' round-trips. Any leading zeros or spacing in the source text are lost once the value is
        ''' stored.
        ''' </summary>
        Private _PinCode As Double
        Private _PAN As String
        ''' <summary>
        ''' Dates are kept as text with no parsing, so the format, such as dd/MM/yyyy versus
        ''' yyyy-MM-dd, is whatever the caller wrote. Sorting or comparing these strings orders them
        ''' character by character, not by date, so "02/01/2020" sorts before "15/12/2019".
        ''' </summary>
        Private _DateofJoining As String
        Private _RetirementDate As String
        Private _DateofBirth As String
        Private _Gender As Double
        Private _FatherName As String
        Private _EmailId As String
        Private _Designation As String
        Private _Occupation As String
        Private _RecptType As Double
        Private _CreatedBy As String
        Private _CreatedOn As String
        Private _LastUpdatedBy As String
        Private _LastUpdatedOn As String
        Private _RecState As Double
        Private _DeducteeType As Double
        Private _PanRefNumber As String
        ''' <summary>
        ''' AutoNumber is returned exactly as assigned. No numbering or increment happens inside
        ''' this class.
        ''' </summary>
        Private _AutoNumber As Double
        Private _RecordFlag As String
        Private _PanUpdateFlag As String
        Private _DNameFlag As String
        ''' <summary>
        ''' Defaults to False, so a record whose flag was never set reads as not valid rather than
        ''' unknown.
        ''' </summary>
        Private _PanvalidFlag As Boolean
        Private _PanCountUpdate As Double
        Private _FlagPanVerify As Double
        Private _TraceDBName As String
        Private _DedAddress As String
        Private _DedContact As String
        Private _DedTIN As String
        Private _STDCode As String
        Private _Telephone As String
        Private _MobileNo As String
        ''' <summary>
        ''' STDCode, Telephone, MobileNo and FormType are not among the properties this file gives
        ''' DeducteeMaster or DeducteeMasterRevised, so a record copied into those classes drops
        ''' these values.
        ''' </summary>
        Private _FormType As String

        Public Property OrgId() As String
            Get
                Return _OrgId
            End Get
            Set(ByVal value As String)
                _OrgId = value
            End Set
        End Property
        Public Property DeducteeID() As String
            Get
                Return _DeducteeID
            End Get
            Set(ByVal value As String)
                _DeducteeID = value
            End Set
        End Property
        Public Property DeducteeCode() As String
            Get
                Return _DeducteeCode
            End Get
            Set(ByVal value As String)
                _DeducteeCode = value
            End Set
        End Property
        Public Property LastName() As String
            Get
                Return _LastName
            End Get
            Set(ByVal value As String)
                _LastName = value
            End Set
        End Property
        Public Property FirstName() As String
            Get
                Return _FirstName
            End Get
            Set(ByVal value As String)
                _FirstName = value
            End Set
        End Property
        Public Property MiddleName() As String
            Get
                Return _MiddleName
            End Get
            Set(ByVal value As String)
                _MiddleName = value
            End Set
        End Property
        Public Property FlatNo() As String
            Get
                Return _FlatNo
            End Get
            Set(ByVal value As String)
                _FlatNo = value
            End Set
        End Property
        Public Property Premises() As String
            Get
                Return _Premises
            End Get
            Set(ByVal value As String)
                _Premises = value
            End Set
        End Property
        Public Property Road() As String
            Get
                Return _Road
            End Get
            Set(ByVal value As String)
                _Road = value
            End Set
        End Property
        Public Property Area() As String
            Get
                Return _Area
            End Get
            Set(ByVal value As String)
                _Area = value
            End Set
        End Property
        ''' <summary>
        ''' Declared in lower case. Visual Basic identifiers are case-insensitive, so callers
        ''' writing City reach this same property.
        ''' </summary>
        Public Property city() As String
            Get
                Return _city
            End Get
            Set(ByVal value As String)
                _city = value
            End Set
        End Property
        Public Property State() As Double
            Get
                Return _State
            End Get
            Set(ByVal value As Double)
                _State = value
            End Set
        End Property
        Public Property PinCode() As Double
            Get
                Return _PinCode
            End Get
            Set(ByVal value As Double)
                _PinCode = value
            End Set
        End Property
        Public Property PAN() As String
            Get
                Return _PAN
            End Get
            Set(ByVal value As String)
                _PAN = value
            End Set
        End Property
        Public Property DateofJoining() As String
            Get
                Return _DateofJoining
            End Get
            Set(ByVal value As String)
                _DateofJoining = value
            End Set
        End Property
        Public Property RetirementDate() As String
            Get
                Return _RetirementDate
            End Get
            Set(ByVal value As String)
                _RetirementDate = value
            End Set
        End Property
        Public Property DateofBirth() As String
            Get
                Return _DateofBirth
            End Get
            Set(ByVal value As String)
                _DateofBirth = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the stored Double unchanged. Assigning 1.5 keeps 1.5, because nothing limits
        ''' Gender to whole-number codes.
        ''' </summary>
        Public Property Gender() As Double
            Get
                Return _Gender
            End Get
            Set(ByVal value As Double)
                _Gender = value
            End Set
        End Property
        Public Property FatherName() As String
            Get
                Return _FatherName
            End Get
            Set(ByVal value As String)
                _FatherName = value
            End Set
        End Property
        Public Property EmailId() As String
            Get
                Return _EmailId
            End Get
            Set(ByVal value As String)
                _EmailId = value
            End Set
        End Property
        Public Property Designation() As String
            Get
                Return _Designation
            End Get
            Set(ByVal value As String)
                _Designation = value
            End Set
        End Property
        Public Property Occupation() As String
            Get
                Return _Occupation
            End Get
            Set(ByVal value As String)
                _Occupation = value
            End Set
        End Property
        ''' <summary>
        ''' Like Gender, RecptType, RecState and DeducteeType are codes held as Double with no range
        ''' check. A value of 0 may mean a record that was never set or a real code of 0.
        ''' </summary>
        Public Property RecptType() As Double
            Get
                Return _RecptType
            End Get
            Set(ByVal value As Double)
                _RecptType = value
            End Set
        End Property
        Public Property CreatedBy() As String
            Get
                Return _CreatedBy
            End Get
            Set(ByVal value As String)
                _CreatedBy = value
            End Set
        End Property
        Public Property CreatedOn() As String
            Get
                Return _CreatedOn
            End Get
            Set(ByVal value As String)
                _CreatedOn = value
            End Set
        End Property
        Public Property LastUpdatedBy() As String
            Get
                Return _LastUpdatedBy
            End Get
            Set(ByVal value As String)
                _LastUpdatedBy = value
            End Set
        End Property
        Public Property LastUpdatedOn() As String
            Get
                Return _LastUpdatedOn
            End Get
            Set(ByVal value As String)
                _LastUpdatedOn = value
            End Set
        End Property
        Public Property RecState() As Double
            Get
                Return _RecState
            End Get
            Set(ByVal value As Double)
                _RecState = value
            End Set
        End Property
        Public Property DeducteeType() As Double
            Get
                Return _DeducteeType
            End Get
            Set(ByVal value As Double)
                _DeducteeType = value
            End Set
        End Property
        Public Property PanRefNumber() As String
            Get
                Return _PanRefNumber
            End Get
            Set(ByVal value As String)
                _PanRefNumber = value
            End Set
        End Property
        Public Property AutoNumber() As Double
            Get
                Return _AutoNumber
            End Get
            Set(ByVal value As Double)
                _AutoNumber = value
            End Set
        End Property
        ''' <summary>
        ''' Matches DeducteeMaster.RecordFlag by name and type only. Changing one object's flag
        ''' never touches the other.
        ''' </summary>
        Public Property RecordFlag() As String
            Get
                Return _RecordFlag
            End Get
            Set(ByVal value As String)
                _RecordFlag = value
            End Set
        End Property
        Public Property PanUpdateFlag() As String
            Get
                Return _PanUpdateFlag
            End Get
            Set(ByVal value As String)
                _PanUpdateFlag = value
            End Set
        End Property
        Public Property DNameFlag() As String
            Get
                Return _DNameFlag
            End Get
            Set(ByVal value As String)
                _DNameFlag = value
            End Set
        End Property
        Public Property PanvalidFlag() As Boolean
            Get
                Return _PanvalidFlag
            End Get
            Set(ByVal value As Boolean)
                _PanvalidFlag = value
            End Set
        End Property
        ''' <summary>
        ''' Adding 1 to a whole-number count stays exact as long as the count is below 2^53, so
        ''' repeated increments here do not drift.
        ''' </summary>
        Public Property PanCountUpdate() As Double
            Get
                Return _PanCountUpdate
            End Get
            Set(ByVal value As Double)
                _PanCountUpdate = value
            End Set
        End Property
        Public Property FlagPanVerify() As Double
            Get
                Return _FlagPanVerify
            End Get
            Set(ByVal value As Double)
                _FlagPanVerify = value
            End Set
        End Property
        Public Property TraceDBName() As String
            Get
                Return _TraceDBName
            End Get
            Set(ByVal value As String)
                _TraceDBName = value
            End Set
        End Property
        ''' <summary>
        ''' DedAddress and DedContact sit alongside the split address fields and STDCode, Telephone
        ''' and MobileNo. Nothing here keeps the combined and split forms in step, so updating one
        ''' leaves the other as it was.
        ''' </summary>
        Public Property DedAddress() As String
            Get
                Return _DedAddress
            End Get
            Set(ByVal value As String)
                _DedAddress = value
            End Set
        End Property
        Public Property DedContact() As String
            Get
                Return _DedContact
            End Get
            Set(ByVal value As String)
                _DedContact = value
            End Set
        End Property
        Public Property DedTIN() As String
            Get
                Return _DedTIN
            End Get
            Set(ByVal value As String)
                _DedTIN = value
            End Set
        End Property
        Public Property STDCode() As String
            Get
                Return _STDCode
            End Get
            Set(ByVal value As String)
                _STDCode = value
            End Set
        End Property
        Public Property Telephone() As String
            Get
                Return _Telephone
            End Get
            Set(ByVal value As String)
                _Telephone = value
            End Set
        End Property
        Public Property MobileNo() As String
            Get
                Return _MobileNo
            End Get
            Set(ByVal value As String)
                _MobileNo = value
            End Set
        End Property
        ''' <summary>
        ''' FormType is free text, and nothing here limits it to particular form names.
        ''' </summary>
        Public Property FormType() As String
            Get
                Return _FormType
            End Get
            Set(ByVal value As String)
                _FormType = value
            End Set
        End Property

    End Class
    Partial Public Class DeducteeMasterRevised

        ''' <summary>
        ''' OrgID is spelled with a capital D. Visual Basic treats it as the same identifier as
        ''' OrgId, so code written against either spelling compiles.
        ''' </summary>
        Private _OrgID As String
        Private _DeducteeID As String
        ''' <summary>
        ''' DeducteeCode is an Integer here but a String in DeducteeMaster15GH, so copying across
        ''' needs a conversion. A code like "00042" becomes 42 and loses its zeros, and non-numeric
        ''' text makes CInt or Integer.Parse throw.
        ''' </summary>
        Private _DeducteeCode As Integer
        Private _LastName As String
        Private _FirstName As String
        Private _MiddleName As String
        Private _FlatNo As String

        Public Property OrgID() As String
            Get
                Return _OrgID
            End Get
            Set(ByVal value As String)
                _OrgID = value
            End Set
        End Property

        Public Property DeducteeID() As String
            Get
                Return _DeducteeID
            End Get
            Set(ByVal value As String)
                _DeducteeID = value
            End Set
        End Property

        ''' <summary>
        ''' Reads 0 when never set, which cannot be told apart from a real code of 0.
        ''' </summary>
        Public Property DeducteeCode() As Integer
            Get
                Return _DeducteeCode
            End Get
            Set(ByVal value As Integer)
                _DeducteeCode = value
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return _LastName
            End Get
            Set(ByVal value As String)
                _LastName = value
            End Set
        End Property

        Public Property FirstName() As String
            Get
                Return _FirstName
            End Get
            Set(ByVal value As String)
                _FirstName = value
            End Set
        End Property

        Public Property MiddleName() As String
            Get
                Return _MiddleName
            End Get
            Set(ByVal value As String)
                _MiddleName = value
            End Set
        End Property

        Public Property FlatNo() As String
            Get
                Return _FlatNo
            End Get
            Set(ByVal value As String)
                _FlatNo = value
            End Set
        End Property


    End Class

End Class
