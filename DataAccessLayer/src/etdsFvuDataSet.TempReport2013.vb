' Adds plain properties to nested row classes of the etdsFvuDataSet partial class and defines a
' small standalone DeducteeActive holder. Each property wraps one private field: the getter
' returns the field and the setter stores the incoming value unchanged, with no validation, no
' rounding and no update of any other member. Because no property reads or writes another, they
' can be assigned in any order, and any totals, cross-field consistency or format rules fall to
' the code that fills or reads these objects. Until assigned, each field holds its type's default:
' 0 for Double, Integer and Byte, False for Boolean, and Nothing for String.
Imports System.Data.OleDb
Partial Public Class etdsFvuDataSet

    Partial Public Class DDTransactionTempReport2013

        ''' <summary>
        ''' The "Original" amounts sit beside the "User" amounts below. No member here copies one
        ''' set to the other, or compares them, so callers decide which set a value belongs to and
        ''' keep both up to date.
        ''' </summary>
        Private _SHECAmtOriginal As Double
        Public Property SHECAmtOriginal() As Double
            Get
                Return _SHECAmtOriginal
            End Get
            Set(ByVal value As Double)
                _SHECAmtOriginal = value
            End Set
        End Property
        ''' <summary>
        ''' TotalAmtOriginal is stored, not computed. Assigning a new SHECAmtOriginal leaves this
        ''' total as it was, so code that edits a component amount must also assign the total
        ''' itself.
        ''' </summary>
        Private _TotalAmtOriginal As Double
        Public Property TotalAmtOriginal() As Double
            Get
                Return _TotalAmtOriginal
            End Get
            Set(ByVal value As Double)
                _TotalAmtOriginal = value
            End Set
        End Property
        ''' <summary>
        ''' The first of the "User" amounts. Each one is an independent Double. Binary floating
        ''' point cannot hold most decimal fractions exactly; for example, 0.1 + 0.2 gives
        ''' 0.30000000000000004. Sums built from these fields should therefore be rounded before
        ''' they are compared for equality.
        ''' </summary>
        Private _TDSAmtUser As Double
        Public Property TDSAmtUser() As Double
            Get
                Return _TDSAmtUser
            End Get
            Set(ByVal value As Double)
                _TDSAmtUser = value
            End Set
        End Property
        Private _SurchargeAmtUser As Double
        Public Property SurchargeAmtUser() As Double
            Get
                Return _SurchargeAmtUser
            End Get
            Set(ByVal value As Double)
                _SurchargeAmtUser = value
            End Set
        End Property
        Private _ECAmtUser As Double
        Public Property ECAmtUser() As Double
            Get
                Return _ECAmtUser
            End Get
            Set(ByVal value As Double)
                _ECAmtUser = value
            End Set
        End Property
        Private _SHECAmtUser As Double
        Public Property SHECAmtUser() As Double
            Get
                Return _SHECAmtUser
            End Get
            Set(ByVal value As Double)
                _SHECAmtUser = value
            End Set
        End Property
        ''' <summary>
        ''' TotalAmtUser is not derived from TDSAmtUser, SurchargeAmtUser, ECAmtUser or SHECAmtUser.
        ''' If those four are set to 100, 10, 2 and 1, this property still reads 0 until a caller
        ''' assigns 113 explicitly.
        ''' </summary>
        Private _TotalAmtUser As Double
        Public Property TotalAmtUser() As Double
            Get
                Return _TotalAmtUser
            End Get
            Set(ByVal value As Double)
                _TotalAmtUser = value
            End Set
        End Property
        ''' <summary>
        ''' Interest is kept apart from both totals. Neither TotalAmtUser nor TotalAmtOriginal
        ''' includes it unless a caller adds it in before assigning the total.
        ''' </summary>
        Private _Interest As Double
        Public Property Interest() As Double
            Get
                Return _Interest
            End Get
            Set(ByVal value As Double)
                _Interest = value
            End Set
        End Property
        ''' <summary>
        ''' PaymentDesc has no length or content check. An unset String reads as Nothing rather than
        ''' an empty string, so code that calls String methods on it, such as Trim or Length, must
        ''' handle Nothing first.
        ''' </summary>
        Private _PaymentDesc As String
        Public Property PaymentDesc() As String
            Get
                Return _PaymentDesc
            End Get
            Set(ByVal value As String)
                _PaymentDesc = value
            End Set
        End Property
        ''' <summary>
        ''' FormCode accepts any text, including Nothing. No fixed set of allowed codes is enforced
        ''' here, so a comparison against an expected code is the only gate, and that gate sits with
        ''' the caller.
        ''' </summary>
        Private _FormCode As String
        Public Property FormCode() As String
            Get
                Return _FormCode
            End Get
            Set(ByVal value As String)
                _FormCode = value
            End Set
        End Property
        ''' <summary>
        ''' No range check is made, so negative and fractional values are stored exactly as given.
        ''' </summary>
        Private _ExpenseCapitalOutgo As Double
        Public Property ExpenseCapitalOutgo() As Double
            Get
                Return _ExpenseCapitalOutgo
            End Get
            Set(ByVal value As Double)
                _ExpenseCapitalOutgo = value
            End Set
        End Property
        ''' <summary>
        ''' AmtTaxDeductedPresRate and AmtTaxDeductedLessPresRate are separate fields. Nothing here
        ''' adds them into TotalTaxDeductedorCollected, so changing either one leaves that total
        ''' untouched.
        ''' </summary>
        Private _AmtTaxDeductedPresRate As Double
        Public Property AmtTaxDeductedPresRate() As Double
            Get
                Return _AmtTaxDeductedPresRate
            End Get
            Set(ByVal value As Double)
                _AmtTaxDeductedPresRate = value
            End Set
        End Property
        Private _AmtTaxDeductedLessPresRate As Double
        Public Property AmtTaxDeductedLessPresRate() As Double
            Get
                Return _AmtTaxDeductedLessPresRate
            End Get
            Set(ByVal value As Double)
                _AmtTaxDeductedLessPresRate = value
            End Set
        End Property
        ''' <summary>
        ''' TotalTaxDeductedorCollected and TotalTaxdeposited are set independently. A difference
        ''' between the two is neither detected nor reported by this class.
        ''' </summary>
        Private _TotalTaxDeductedorCollected As Double
        Public Property TotalTaxDeductedorCollected() As Double
            Get
                Return _TotalTaxDeductedorCollected
            End Get
            Set(ByVal value As Double)
                _TotalTaxDeductedorCollected = value
            End Set
        End Property
        Private _TotalTaxdeposited As Double
        Public Property TotalTaxdeposited() As Double
            Get
                Return _TotalTaxdeposited
            End Get
            Set(ByVal value As Double)
                _TotalTaxdeposited = value
            End Set
        End Property
        ''' <summary>
        ''' ReasonforNonDeduction is free text rather than an enumeration, so any value, including
        ''' Nothing and an empty string, is accepted.
        ''' </summary>
        Private _ReasonforNonDeduction As String
        Public Property ReasonforNonDeduction() As String
            Get
                Return _ReasonforNonDeduction
            End Get
            Set(ByVal value As String)
                _ReasonforNonDeduction = value
            End Set
        End Property
        Private _TotalValueofPurchase As Double
        Public Property TotalValueofPurchase() As Double
            Get
                Return _TotalValueofPurchase
            End Get
            Set(ByVal value As Double)
                _TotalValueofPurchase = value
            End Set
        End Property
        ''' <summary>
        ''' FlagRevised and Flagtype are Byte, so they can hold only 0 through 255. Converting a
        ''' larger Integer, such as 256, with CByte or an implicit narrowing conversion raises
        ''' OverflowException at the point of assignment.
        ''' </summary>
        Private _FlagRevised As Byte
        Public Property FlagRevised() As Byte
            Get
                Return _FlagRevised
            End Get
            Set(ByVal value As Byte)
                _FlagRevised = value
            End Set
        End Property
        ''' <summary>
        ''' Flagtype has the same Byte range as FlagRevised. The two are unrelated here: setting one
        ''' never changes the other.
        ''' </summary>
        Private _Flagtype As Byte
        Public Property Flagtype() As Byte
            Get
                Return _Flagtype
            End Get
            Set(ByVal value As Byte)
                _Flagtype = value
            End Set
        End Property
        ''' <summary>
        ''' The audit fields are plain Strings. Assigning other properties does not stamp CreatedBy,
        ''' Createdon, LastUpdatedBy or LastUpdatedOn, so callers must set them whenever a record is
        ''' created or changed.
        ''' </summary>
        Private _CreatedBy As String
        Public Property CreatedBy() As String
            Get
                Return _CreatedBy
            End Get
            Set(ByVal value As String)
                _CreatedBy = value
            End Set
        End Property
        ''' <summary>
        ''' Createdon holds a date as text with no parsing, so its format is whatever the caller
        ''' writes. String ordering is not date ordering; for example, "10/01" sorts before "9/01"
        ''' because '1' is less than '9'.
        ''' </summary>
        Private _Createdon As String
        Public Property Createdon() As String
            Get
                Return _Createdon
            End Get
            Set(ByVal value As String)
                _Createdon = value
            End Set
        End Property
        Private _LastUpdatedBy As String
        Public Property LastUpdatedBy() As String
            Get
                Return _LastUpdatedBy
            End Get
            Set(ByVal value As String)
                _LastUpdatedBy = value
            End Set
        End Property
        Private _LastUpdatedOn As String
        Public Property LastUpdatedOn() As String
            Get
                Return _LastUpdatedOn
            End Get
            Set(ByVal value As String)
                _LastUpdatedOn = value
            End Set
        End Property
        ''' <summary>
        ''' ReportStatus defaults to 0. An unset status cannot be told apart from one explicitly set
        ''' to 0, so if 0 is a meaningful status, callers need another way to know it was assigned.
        ''' </summary>
        Private _ReportStatus As Integer
        Public Property ReportStatus() As Integer
            Get
                Return _ReportStatus
            End Get
            Set(ByVal value As Integer)
                _ReportStatus = value
            End Set
        End Property
        ''' <summary>
        ''' Reliefreturn is an Integer, so any value in the Integer range is accepted. It defaults
        ''' to 0, just as ReportStatus does.
        ''' </summary>
        Private _Reliefreturn As Integer
        Public Property Reliefreturn() As Integer
            Get
                Return _Reliefreturn
            End Get
            Set(ByVal value As Integer)
                _Reliefreturn = value
            End Set
        End Property
        ''' <summary>
        ''' Annuxre is stored as text without validation. An unset value is Nothing.
        ''' </summary>
        Private _Annuxre As String
        Public Property Annuxre() As String
            Get
                Return _Annuxre
            End Get
            Set(ByVal value As String)
                _Annuxre = value
            End Set
        End Property
        ''' <summary>
        ''' DDqtr and DD_status_indicator are Double. A test such as DDqtr = 1 is exact only while
        ''' whole numbers are stored. Fractional values are accepted without complaint and will fail
        ''' such equality tests.
        ''' </summary>
        Private _DDqtr As Double
        Public Property DDqtr() As Double
            Get
                Return _DDqtr
            End Get
            Set(ByVal value As Double)
                _DDqtr = value
            End Set
        End Property
        Private _DD_status_indicator As Double
        Public Property DD_status_indicator() As Double
            Get
                Return _DD_status_indicator
            End Get
            Set(ByVal value As Double)
                _DD_status_indicator = value
            End Set
        End Property
        ''' <summary>
        ''' RecordFlag, DTAmtFlag and PanUpdateFlag are String flags. Under Visual Basic's default
        ''' Option Compare Binary, "=" compares them case-sensitively, so "y" and "Y" are different
        ''' values.
        ''' </summary>
        Private _RecordFlag As String
        Public Property RecordFlag() As String
            Get
                Return _RecordFlag
            End Get
            Set(ByVal value As String)
                _RecordFlag = value
            End Set
        End Property
        Private _DTAmtFlag As String
        Public Property DTAmtFlag() As String
            Get
                Return _DTAmtFlag
            End Get
            Set(ByVal value As String)
                _DTAmtFlag = value
            End Set
        End Property
        Private _PanUpdateFlag As String
        Public Property PanUpdateFlag() As String
            Get
                Return _PanUpdateFlag
            End Get
            Set(ByVal value As String)
                _PanUpdateFlag = value
            End Set
        End Property
        ''' <summary>
        ''' TorgRate has no range or scale enforced. Whether it is stored as a percentage or a
        ''' fraction is left to the caller, and both 18 and 0.18 are accepted as given.
        ''' </summary>
        Private _TorgRate As Double
        Public Property TorgRate() As Double
            Get
                Return _TorgRate
            End Get
            Set(ByVal value As Double)
                _TorgRate = value
            End Set
        End Property
        ''' <summary>
        ''' DDTypeT is a Double and DDNameT is a String. Nothing links the two, so a type number and
        ''' a name can disagree unless callers set them together.
        ''' </summary>
        Private _DDTypeT As Double
        Public Property DDTypeT() As Double
            Get
                Return _DDTypeT
            End Get
            Set(ByVal value As Double)
                _DDTypeT = value
            End Set
        End Property
        Private _DDNameT As String
        Public Property DDNameT() As String
            Get
                Return _DDNameT
            End Get
            Set(ByVal value As String)
                _DDNameT = value
            End Set
        End Property
        ''' <summary>
        ''' PanCountUpdate is a Double counter that this class never increments. DeducteeMaster
        ''' declares a field with the same name and type, so the value carries across as-is when
        ''' copied between them.
        ''' </summary>
        Private _PanCountUpdate As Double
        Public Property PanCountUpdate() As Double
            Get
                Return _PanCountUpdate
            End Get
            Set(ByVal value As Double)
                _PanCountUpdate = value
            End Set
        End Property
        ''' <summary>
        ''' SurCheck2 through SurCheck5 are independent Booleans that default to False. Nothing
        ''' prevents several of them from being True at once, so any rule that only one may be set
        ''' must be checked by callers.
        ''' </summary>
        Private _SurCheck2 As Boolean
        Public Property SurCheck2() As Boolean
            Get
                Return _SurCheck2
            End Get
            Set(ByVal value As Boolean)
                _SurCheck2 = value
            End Set
        End Property
        Private _SurCheck3 As Boolean
        Public Property SurCheck3() As Boolean
            Get
                Return _SurCheck3
            End Get
            Set(ByVal value As Boolean)
                _SurCheck3 = value
            End Set
        End Property
        ''' <summary>
        ''' CertificateNo is stored as text. It is not checked for emptiness or format.
        ''' </summary>
        Private _CertificateNo As String
        Public Property CertificateNo() As String
            Get
                Return _CertificateNo
            End Get
            Set(ByVal value As String)
                _CertificateNo = value
            End Set
        End Property
        ''' <summary>
        ''' TDSDTAARate is a String, whereas TorgRate is a Double. Arithmetic on it therefore needs
        ''' parsing by the caller, and text such as "abc" fails at that conversion, not here.
        ''' </summary>
        Private _TDSDTAARate As String
        Public Property TDSDTAARate() As String
            Get
                Return _TDSDTAARate
            End Get
            Set(ByVal value As String)
                _TDSDTAARate = value
            End Set
        End Property
        ''' <summary>
        ''' Natureofremittance and UNIACKNO are free text with no allowed-value list, so Nothing,
        ''' empty and arbitrary strings are all kept unchanged.
        ''' </summary>
        Private _Natureofremittance As String
        Public Property Natureofremittance() As String
            Get
                Return _Natureofremittance
            End Get
            Set(ByVal value As String)
                _Natureofremittance = value
            End Set
        End Property
        Private _UNIACKNO As String
        Public Property UNIACKNO() As String
            Get
                Return _UNIACKNO
            End Get
            Set(ByVal value As String)
                _UNIACKNO = value
            End Set
        End Property
        ''' <summary>
        ''' CountryMade is not checked against any list. Any text is stored.
        ''' </summary>
        Private _CountryMade As String
        Public Property CountryMade() As String
            Get
                Return _CountryMade
            End Get
            Set(ByVal value As String)
                _CountryMade = value
            End Set
        End Property
        ''' <summary>
        ''' DD_Fvu_lineno and the two sequence numbers are Doubles. A Double represents every whole
        ''' number up to 9,007,199,254,740,992 exactly, so integral counts in that range round-trip
        ''' without loss.
        ''' </summary>
        Private _DD_Fvu_lineno As Double
        Public Property DD_Fvu_lineno() As Double
            Get
                Return _DD_Fvu_lineno
            End Get
            Set(ByVal value As Double)
                _DD_Fvu_lineno = value
            End Set
        End Property
        Private _DD_FVU_ch_sequenceno As Double
        Public Property DD_FVU_ch_sequenceno() As Double
            Get
                Return _DD_FVU_ch_sequenceno
            End Get
            Set(ByVal value As Double)
                _DD_FVU_ch_sequenceno = value
            End Set
        End Property
        Private _DD_FVU_dd_sequenceno As Double
        Public Property DD_FVU_dd_sequenceno() As Double
            Get
                Return _DD_FVU_dd_sequenceno
            End Get
            Set(ByVal value As Double)
                _DD_FVU_dd_sequenceno = value
            End Set
        End Property
        ''' <summary>
        ''' BulkUpdFlag is a Double flag. Like the other numeric indicators here, an equality test
        ''' on it is reliable only for whole numbers.
        ''' </summary>
        Private _BulkUpdFlag As Double
        Public Property BulkUpdFlag() As Double
            Get
                Return _BulkUpdFlag
            End Get
            Set(ByVal value As Double)
                _BulkUpdFlag = value
            End Set
        End Property
        ''' <summary>
        ''' EmailId, DedAddress, DedContact and DedTIN have the same names and types as fields in
        ''' DeducteeMaster. The two classes share no base type, so moving values between them means
        ''' copying each member by name.
        ''' </summary>
        Private _EmailId As String
        Public Property EmailId() As String
            Get
                Return _EmailId
            End Get
            Set(ByVal value As String)
                _EmailId = value
            End Set
        End Property
        Private _DedAddress As String
        Public Property DedAddress() As String
            Get
                Return _DedAddress
            End Get
            Set(ByVal value As String)
                _DedAddress = value
            End Set
        End Property
        Private _DedContact As String
        Public Property DedContact() As String
            Get
                Return _DedContact
            End Get
            Set(ByVal value As String)
                _DedContact = value
            End Set
        End Property
        Private _DedTIN As String
        Public Property DedTIN() As String
            Get
                Return _DedTIN
            End Get
            Set(ByVal value As String)
                _DedTIN = value
            End Set
        End Property
        ''' <summary>
        ''' FVUMode is unvalidated text. An unset value is Nothing.
        ''' </summary>
        Private _FVUMode As String
        Public Property FVUMode() As String
            Get
                Return _FVUMode
            End Get
            Set(ByVal value As String)
                _FVUMode = value
            End Set
        End Property
        ''' <summary>
        ''' PermanentEstablishment and IsDeducteeResident are Strings, not Booleans. Every text
        ''' value, including Nothing and an empty string, is stored, and callers decide which values
        ''' count as set.
        ''' </summary>
        Private _PermanentEstablishment As String
        Public Property PermanentEstablishment() As String
            Get
                Return _PermanentEstablishment
            End Get
            Set(ByVal value As String)
                _PermanentEstablishment = value
            End Set
        End Property
        Private _IsDeducteeResident As String
        Public Property IsDeducteeResident() As String
            Get
                Return _IsDeducteeResident
            End Get
            Set(ByVal value As String)
                _IsDeducteeResident = value
            End Set
        End Property
        ''' <summary>
        ''' AmtPaidExeedOneCrore and AmtPaidExeedTwentyLakh are Doubles that are stored as given. No
        ''' threshold is compared here, so a value below either threshold is accepted like any
        ''' other.
        ''' </summary>
        Private _AmtPaidExeedOneCrore As Double
        Public Property AmtPaidExeedOneCrore() As Double
            Get
                Return _AmtPaidExeedOneCrore
            End Get
            Set(ByVal value As Double)
                _AmtPaidExeedOneCrore = value
            End Set
        End Property
        Private _AmtPaidExeedTwentyLakh As Double
        Public Property AmtPaidExeedTwentyLakh() As Double
            Get
                Return _AmtPaidExeedTwentyLakh
            End Get
            Set(ByVal value As Double)
                _AmtPaidExeedTwentyLakh = value
            End Set
        End Property
        ''' <summary>
        ''' IsNotFiledThreePreceeding is a String. Its accepted values are not enforced by this
        ''' class.
        ''' </summary>
        Private _IsNotFiledThreePreceeding As String
        Public Property IsNotFiledThreePreceeding() As String
            Get
                Return _IsNotFiledThreePreceeding
            End Get
            Set(ByVal value As String)
                _IsNotFiledThreePreceeding = value
            End Set
        End Property
        Private _SurCheck4 As Boolean
        Public Property SurCheck4() As Boolean
            Get
                Return _SurCheck4
            End Get
            Set(ByVal value As Boolean)
                _SurCheck4 = value
            End Set
        End Property
        Private _SurCheck5 As Boolean
        Public Property SurCheck5() As Boolean
            Get
                Return _SurCheck5
            End Get
            Set(ByVal value As Boolean)
                _SurCheck5 = value
            End Set
        End Property
        ''' <summary>
        ''' IsTDSliable27EQ defaults to False. An unset value reads the same as an explicit False,
        ''' so callers cannot tell from this property alone whether it was ever assigned.
        ''' </summary>
        Private _IsTDSliable27EQ As Boolean
        Public Property IsTDSliable27EQ() As Boolean
            Get
                Return _IsTDSliable27EQ
            End Get
            Set(ByVal value As Boolean)
                _IsTDSliable27EQ = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' DeducteeActive is not declared Partial. Its five fields and accessors are all it has, and it
    ''' keeps no link to DeducteeMaster.
    ''' </summary>
    Public Class DeducteeActive
        Private _OrgId As String
        ''' <summary>
        ''' DeduteeId and DecteeCode are Strings, while DeducteeMaster.DeducteeCode is an Integer.
        ''' Moving a code between the two needs a conversion: CInt("12") gives 12, and CInt("")
        ''' throws InvalidCastException.
        ''' </summary>
        Private _DeduteeId As String
        Private _DecteeCode As String
        ''' <summary>
        ''' ActiveYear is a plain Integer, with no range check on the year values it will accept.
        ''' </summary>
        Private _ActiveYear As Integer
        ''' <summary>
        ''' ShowAll is an Integer rather than a Boolean, so any Integer is stored. Callers that
        ''' treat it as a switch must agree on which values mean on and off.
        ''' </summary>
        Private _ShowAll As Integer

        Public Property OrgId() As String
            Get
                Return _OrgId
            End Get
            Set(ByVal value As String)
                _OrgId = value
            End Set
        End Property
        Public Property DeduteeId() As String
            Get
                Return _DeduteeId
            End Get
            Set(ByVal value As String)
                _DeduteeId = value
            End Set
        End Property
        Public Property DecteeCode() As String
            Get
                Return _DecteeCode
            End Get
            Set(ByVal value As String)
                _DecteeCode = value
            End Set
        End Property

        Public Property ActiveYear() As Integer
            Get
                Return _ActiveYear
            End Get
            Set(ByVal value As Integer)
                _ActiveYear = value
            End Set
        End Property


        Public Property ShowAll() As Integer
            Get
                Return _ShowAll
            End Get
            Set(ByVal value As Integer)
                _ShowAll = value
            End Set
        End Property

    End Class

    Partial Public Class DeducteeMaster

        ''' <summary>
        ''' The fields are declared together at the top, and the properties below each wrap one of
        ''' them with no extra logic.
        ''' </summary>
        Private _OrgID As String
        Private _DeducteeID As String
        Private _DeducteeCode As Integer
        Private _LastName As String
        Private _FirstName As String
        Private _MiddleName As String
        Private _FlatNo As String
        Private _Premises As String
        Private _Road As String
        Private _Area As String
        Private _city As String
        ''' <summary>
        ''' State and PinCode are Integers, so leading zeros are not kept: text such as "011"
        ''' converted to this field becomes 11. Callers that need fixed-width codes must pad them
        ''' when reading.
        ''' </summary>
        Private _State As Integer
        Private _PinCode As Integer
        Private _PAN As String
        ''' <summary>
        ''' The date fields are Strings, so no date validation or parsing happens here. An
        ''' impossible date such as "31/02" is stored as given.
        ''' </summary>
        Private _DateofJoining As String
        Private _RetirementDate As String
        Private _DateofBirth As String
        Private _Gender As Integer
        Private _FatherName As String
        Private _EmailId As String
        Private _Designation As String
        Private _Occupation As String
        Private _RecptType As String
        Private _CreatedBy As String
        Private _CreatedOn As String
        Private _LastUpdatedBy As String
        Private _LastUpdatedOn As String
        Private _RecState As Integer
        Private _DeducteeType As Integer
        Private _PanRefNumber As String
        Private _AutoNumber As Integer
        ''' <summary>
        ''' The fields from _RecordFlag onward include _RecordFlag, _PanUpdateFlag, _PanCountUpdate,
        ''' _DedAddress, _DedContact, _DedTIN, _PermanentEstablishment and _IsDeducteeResident. Each
        ''' has the same name and type as a DDTransactionTempReport2013 property, whereas
        ''' _DNameFlag, _PanvalidFlag, _FlagPanVerify and _TraceDBName have no such counterpart.
        ''' </summary>
        Private _RecordFlag As String
        Private _PanUpdateFlag As String
        Private _DNameFlag As String
        ''' <summary>
        ''' _PanvalidFlag is a Boolean and defaults to False, while _FlagPanVerify is a Double. The
        ''' two are stored separately, and nothing here keeps them in agreement.
        ''' </summary>
        Private _PanvalidFlag As Boolean
        Private _PanCountUpdate As Double
        Private _FlagPanVerify As Double
        Private _TraceDBName As String
        Private _DedAddress As String
        Private _DedContact As String
        Private _DedTIN As String
        Private _PermanentEstablishment As String
        Private _IsDeducteeResident As String

        ''' <summary>
        ''' Property of OrgID is CODE of the Organisation
        ''' </summary>
        Public Property OrgID() As String
            Get
                Return _OrgID
            End Get
            Set(ByVal value As String)
                _OrgID = value
            End Set
        End Property
        ''' <summary>
        ''' DeduteeID PAN Based Code
        ''' </summary>
        Public Property DeducteeID() As String


            Get
                Return _DeducteeID
            End Get
            Set(ByVal value As String)
                _DeducteeID = value
            End Set

        End Property
        ''' <summary>
        ''' DeducteeCode is an Integer, kept separately from the String DeducteeID. Assigning one
        ''' never changes the other, so callers keep the pair consistent.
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
        Public Property city() As String
            Get
                Return _city
            End Get
            Set(ByVal value As String)
                _city = value
            End Set
        End Property
        Public Property State() As Integer
            Get
                Return _State
            End Get
            Set(ByVal value As Integer)
                _State = value
            End Set
        End Property
        Public Property PinCode() As Integer
            Get
                Return _PinCode
            End Get
            Set(ByVal value As Integer)
                _PinCode = value
            End Set
        End Property
        ''' <summary>
        ''' PAN is not checked for length, case or pattern. Whatever text the caller assigns is
        ''' returned unchanged.
        ''' </summary>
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
        ''' Gender is an Integer with no fixed mapping enforced. It defaults to 0, so an unset value
        ''' reads as 0.
        ''' </summary>
        Public Property Gender() As Integer
            Get
                Return _Gender
            End Get
            Set(ByVal value As Integer)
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
        Public Property RecptType() As String
            Get
                Return _RecptType
            End Get
            Set(ByVal value As String)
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
        ''' <summary>
        ''' RecState defaults to 0, like the other Integer fields. An unset state therefore reads
        ''' the same as an explicit 0.
        ''' </summary>
        Public Property RecState() As Integer
            Get
                Return _RecState
            End Get
            Set(ByVal value As Integer)
                _RecState = value
            End Set
        End Property
        ''' <summary>
        ''' DeducteeType accepts any Integer. No list of allowed type values is checked here.
        ''' </summary>
        Public Property DeducteeType() As Integer
            Get
                Return _DeducteeType
            End Get
            Set(ByVal value As Integer)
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
        ''' <summary>
        ''' AutoNumber is a settable Integer that nothing here generates or increments. It reads 0
        ''' until it is assigned.
        ''' </summary>
        Public Property AutoNumber() As Integer
            Get
                Return _AutoNumber
            End Get
            Set(ByVal value As Integer)
                _AutoNumber = value
            End Set
        End Property

    End Class
End Class
