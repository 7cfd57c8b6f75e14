' Five nested classes hold organisation-related records as plain values: authorised persons, a
' revised form of those records that adds two numeric fields, bank details, a log entry and a
' series detail. Each class is just private backing fields exposed through read/write properties,
' so data goes in through a setter and comes back out of the getter unchanged. No property
' validates, converts, raises events or depends on any other, so properties can be set in any
' order. The classes share no base type or reference, so any link between records (such as equal
' Orgid values) has to be matched by callers.
Partial Public Class etdsFvuDataSet
    ''' <summary>
    ''' Every property here stores its value directly in its own private field. On a new instance,
    ''' every String property returns Nothing until set, and the Byte and Integer properties return
    ''' 0, so a caller cannot tell a field that was never set from one set to 0.
    ''' </summary>
    Public Class OrgAuthorisedPersons

        ''' <summary>
        ''' Orgid is held as text, so any comparison a caller makes is a string comparison: "007"
        ''' and "7" count as different values, and so do values that differ only in surrounding
        ''' spaces.
        ''' </summary>
        Private _Orgid As String
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set(ByVal Value As String)
                ' The setter stores exactly what it is given, including Nothing, an empty string
                ' or an over-long string. Nothing is trimmed or length-checked here, so any limits
                ' a consumer needs must be applied before assignment.
                Me._Orgid = Value
            End Set
        End Property
        ''' <summary>
        ''' PRId is also a String, so it keeps leading zeros and can hold non-numeric text.
        ''' </summary>
        Private _PRId As String
        Public Property PRId() As String
            Get
                Return Me._PRId
            End Get
            Set(ByVal Value As String)
                Me._PRId = Value
            End Set
        End Property
        Private _NameSignatory As String
        Public Property NameSignatory() As String
            Get
                Return Me._NameSignatory
            End Get
            Set(ByVal Value As String)
                Me._NameSignatory = Value
            End Set
        End Property
        Private _ResponPerson As String
        Public Property ResponPerson() As String
            Get
                Return Me._ResponPerson
            End Get
            Set(ByVal Value As String)
                Me._ResponPerson = Value
            End Set
        End Property
        Private _PRDesignation As String
        Public Property PRDesignation() As String
            Get
                Return Me._PRDesignation
            End Get
            Set(ByVal Value As String)
                Me._PRDesignation = Value
            End Set
        End Property
        Private _PRFlatNo As String
        Public Property PRFlatNo() As String
            Get
                Return Me._PRFlatNo
            End Get
            Set(ByVal Value As String)
                Me._PRFlatNo = Value
            End Set
        End Property
        Private _PRPremises As String
        Public Property PRPremises() As String
            Get
                Return Me._PRPremises
            End Get
            Set(ByVal Value As String)
                Me._PRPremises = Value
            End Set
        End Property
        Private _PRRoad As String
        Public Property PRRoad() As String
            Get
                Return Me._PRRoad
            End Get
            Set(ByVal Value As String)
                Me._PRRoad = Value
            End Set
        End Property
        Private _PRArea As String
        Public Property PRArea() As String
            Get
                Return Me._PRArea
            End Get
            Set(ByVal Value As String)
                Me._PRArea = Value
            End Set
        End Property
        Private _PRCity As String
        Public Property PRCity() As String
            Get
                Return Me._PRCity
            End Get
            Set(ByVal Value As String)
                Me._PRCity = Value
            End Set
        End Property
        ''' <summary>
        ''' As a Byte, PRState can only hold 0 through 255. Converting a larger or negative number
        ''' into it with CByte raises an OverflowException rather than wrapping, and the default of
        ''' 0 looks the same as an explicit 0.
        ''' </summary>
        Private _PRState As Byte
        Public Property PRState() As Byte
            Get
                Return Me._PRState
            End Get
            Set(ByVal Value As Byte)
                Me._PRState = Value
            End Set
        End Property
        ''' <summary>
        ''' Because PRPin is an Integer, leading zeros cannot be kept. For example, the text
        ''' "012345" converted with CInt is stored as 12345, so code that needs a fixed number of
        ''' digits must pad the value when turning it back into text.
        ''' </summary>
        Private _PRPin As Integer
        Public Property PRPin() As Integer
            Get
                Return Me._PRPin
            End Get
            Set(ByVal Value As Integer)
                Me._PRPin = Value
            End Set
        End Property
        Private _PRFatherName As String
        Public Property PRFatherName() As String
            Get
                Return Me._PRFatherName
            End Get
            Set(ByVal Value As String)
                Me._PRFatherName = Value
            End Set
        End Property
        ''' <summary>
        ''' PRPhone is a String, unlike PRPin, so digits such as "0022" are kept exactly, leading
        ''' zeros included.
        ''' </summary>
        Private _PRPhone As String
        Public Property PRPhone() As String
            Get
                Return Me._PRPhone
            End Get
            Set(ByVal Value As String)
                Me._PRPhone = Value
            End Set
        End Property
        Private _PRFax As String
        Public Property PRFax() As String
            Get
                Return Me._PRFax
            End Get
            Set(ByVal Value As String)
                Me._PRFax = Value
            End Set
        End Property
        Private _PREmail As String
        Public Property PREmail() As String
            Get
                Return Me._PREmail
            End Get
            Set(ByVal Value As String)
                Me._PREmail = Value
            End Set
        End Property
        Private _PRRemarks As String
        Public Property PRRemarks() As String
            Get
                Return Me._PRRemarks
            End Get
            Set(ByVal Value As String)
                Me._PRRemarks = Value
            End Set
        End Property
        ''' <summary>
        ''' Visual Basic identifiers are case-insensitive, so VB callers can refer to PRStdCOde in
        ''' any casing. The backing field follows the same spelling.
        ''' </summary>
        Private _PRStdCOde As String
        Public Property PRStdCOde() As String
            Get
                Return Me._PRStdCOde
            End Get
            Set(ByVal Value As String)
                Me._PRStdCOde = Value
            End Set
        End Property
        ''' <summary>
        ''' prmobileno is lower-case while its neighbours are mixed-case. In VB this makes no
        ''' difference to callers, because names match regardless of case.
        ''' </summary>
        Private _prmobileno As String
        Public Property prmobileno() As String
            Get
                Return Me._prmobileno
            End Get
            Set(ByVal Value As String)
                Me._prmobileno = Value
            End Set
        End Property
        Private _extrafield As String
        Public Property extrafield() As String
            Get
                Return Me._extrafield
            End Get
            Set(ByVal Value As String)
                Me._extrafield = Value
            End Set
        End Property
        ''' <summary>
        ''' RecordFlag is free text. This class enforces no set of allowed values, so any string, or
        ''' Nothing, is accepted and returned as given.
        ''' </summary>
        Private _RecordFlag As String
        Public Property RecordFlag() As String
            Get
                Return Me._RecordFlag
            End Get
            Set(ByVal Value As String)
                Me._RecordFlag = Value
            End Set
        End Property
        Private _PRAltStdCode As String
        Public Property PRAltStdCode() As String
            Get
                Return Me._PRAltStdCode
            End Get
            Set(ByVal Value As String)
                Me._PRAltStdCode = Value
            End Set
        End Property
        Private _PRAltPhone As String
        Public Property PRAltPhone() As String
            Get
                Return Me._PRAltPhone
            End Get
            Set(ByVal Value As String)
                Me._PRAltPhone = Value
            End Set
        End Property
        Private _PRAltEmail As String
        Public Property PRAltEmail() As String
            Get
                Return Me._PRAltEmail
            End Get
            Set(ByVal Value As String)
                Me._PRAltEmail = Value
            End Set
        End Property
        ''' <summary>
        ''' PRPan is stored as given, with no format or length check, just like the other String
        ''' fields.
        ''' </summary>
        Private _PRPan As String
        Public Property PRPan() As String
            Get
                Return Me._PRPan
            End Get
            Set(ByVal Value As String)
                Me._PRPan = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This class repeats every field of OrgAuthorisedPersons and adds Quarter and Finyear, but it
    ''' does not inherit from that class. An instance of one therefore cannot be assigned to a
    ''' variable of the other, and moving data between them means copying each property across one
    ''' by one.
    ''' </summary>
    Public Class OrgAuthorisedPersonsRevised

        ''' <summary>
        ''' The fields from Orgid through RecordFlag match those in OrgAuthorisedPersons in name and
        ''' type, so a property-by-property copy can use the same names on both sides.
        ''' </summary>
        Private _Orgid As String
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set(ByVal Value As String)
                Me._Orgid = Value
            End Set
        End Property
        Private _PRId As String
        Public Property PRId() As String
            Get
                Return Me._PRId
            End Get
            Set(ByVal Value As String)
                Me._PRId = Value
            End Set
        End Property
        Private _NameSignatory As String
        Public Property NameSignatory() As String
            Get
                Return Me._NameSignatory
            End Get
            Set(ByVal Value As String)
                Me._NameSignatory = Value
            End Set
        End Property
        Private _ResponPerson As String
        Public Property ResponPerson() As String
            Get
                Return Me._ResponPerson
            End Get
            Set(ByVal Value As String)
                Me._ResponPerson = Value
            End Set
        End Property
        Private _PRDesignation As String
        Public Property PRDesignation() As String
            Get
                Return Me._PRDesignation
            End Get
            Set(ByVal Value As String)
                Me._PRDesignation = Value
            End Set
        End Property
        Private _PRFlatNo As String
        Public Property PRFlatNo() As String
            Get
                Return Me._PRFlatNo
            End Get
            Set(ByVal Value As String)
                Me._PRFlatNo = Value
            End Set
        End Property
        Private _PRPremises As String
        Public Property PRPremises() As String
            Get
                Return Me._PRPremises
            End Get
            Set(ByVal Value As String)
                Me._PRPremises = Value
            End Set
        End Property
        Private _PRRoad As String
        Public Property PRRoad() As String
            Get
                Return Me._PRRoad
            End Get
            Set(ByVal Value As String)
                Me._PRRoad = Value
            End Set
        End Property
        Private _PRArea As String
        Public Property PRArea() As String
            Get
                Return Me._PRArea
            End Get
            Set(ByVal Value As String)
                Me._PRArea = Value
            End Set
        End Property
        Private _PRCity As String
        Public Property PRCity() As String
            Get
                Return Me._PRCity
            End Get
            Set(ByVal Value As String)
                Me._PRCity = Value
            End Set
        End Property
        ''' <summary>
        ''' As in the other class, PRState is a Byte limited to 0 through 255, and it defaults to 0.
        ''' </summary>
        Private _PRState As Byte
        Public Property PRState() As Byte
            Get
                Return Me._PRState
            End Get
            Set(ByVal Value As Byte)
                Me._PRState = Value
            End Set
        End Property
        ''' <summary>
        ''' PRPin is an Integer here as well, so leading zeros are lost in the same way: "012345"
        ''' becomes 12345.
        ''' </summary>
        Private _PRPin As Integer
        Public Property PRPin() As Integer
            Get
                Return Me._PRPin
            End Get
            Set(ByVal Value As Integer)
                Me._PRPin = Value
            End Set
        End Property
        Private _PRFatherName As String
        Public Property PRFatherName() As String
            Get
                Return Me._PRFatherName
            End Get
            Set(ByVal Value As String)
                Me._PRFatherName = Value
            End Set
        End Property
        Private _PRPhone As String
        Public Property PRPhone() As String
            Get
                Return Me._PRPhone
            End Get
            Set(ByVal Value As String)
                Me._PRPhone = Value
            End Set
        End Property
        Private _PRFax As String
        Public Property PRFax() As String
            Get
                Return Me._PRFax
            End Get
            Set(ByVal Value As String)
                Me._PRFax = Value
            End Set
        End Property
        Private _PREmail As String
        Public Property PREmail() As String
            Get
                Return Me._PREmail
            End Get
            Set(ByVal Value As String)
                Me._PREmail = Value
            End Set
        End Property
        Private _PRRemarks As String
        Public Property PRRemarks() As String
            Get
                Return Me._PRRemarks
            End Get
            Set(ByVal Value As String)
                Me._PRRemarks = Value
            End Set
        End Property
        Private _PRStdCOde As String
        Public Property PRStdCOde() As String
            Get
                Return Me._PRStdCOde
            End Get
            Set(ByVal Value As String)
                Me._PRStdCOde = Value
            End Set
        End Property
        Private _prmobileno As String
        Public Property prmobileno() As String
            Get
                Return Me._prmobileno
            End Get
            Set(ByVal Value As String)
                Me._prmobileno = Value
            End Set
        End Property
        Private _extrafield As String
        Public Property extrafield() As String
            Get
                Return Me._extrafield
            End Get
            Set(ByVal Value As String)
                Me._extrafield = Value
            End Set
        End Property
        Private _RecordFlag As String
        Public Property RecordFlag() As String
            Get
                Return Me._RecordFlag
            End Get
            Set(ByVal Value As String)
                Me._RecordFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' Quarter is a Double, so a whole number such as 3 is stored as 3.0. Doubles represent
        ''' whole numbers exactly up to 2^53, so an equality test such as Quarter = 3 behaves as it
        ''' would for an integer. The default is 0.0 when the property is never set.
        ''' </summary>
        Private _Quarter As Double
        Public Property Quarter() As Double
            Get
                Return Me._Quarter
            End Get
            Set(ByVal Value As Double)
                Me._Quarter = Value
            End Set
        End Property
        ''' <summary>
        ''' Finyear is also a Double and defaults to 0.0. Any fractional part a caller assigns is
        ''' kept as given, not rounded.
        ''' </summary>
        Private _Finyear As Double
        Public Property Finyear() As Double
            Get
                Return Me._Finyear
            End Get
            Set(ByVal Value As Double)
                Me._Finyear = Value
            End Set
        End Property
        ''' <summary>
        ''' The PRAlt fields come after Quarter and Finyear here, unlike their order in
        ''' OrgAuthorisedPersons. Property access is by name, so this ordering does not affect
        ''' assignment.
        ''' </summary>
        Private _PRAltStdCode As String
        Public Property PRAltStdCode() As String
            Get
                Return Me._PRAltStdCode
            End Get
            Set(ByVal Value As String)
                Me._PRAltStdCode = Value
            End Set
        End Property
        Private _PRAltPhone As String
        Public Property PRAltPhone() As String
            Get
                Return Me._PRAltPhone
            End Get
            Set(ByVal Value As String)
                Me._PRAltPhone = Value
            End Set
        End Property
        Private _PRAltEmail As String
        Public Property PRAltEmail() As String
            Get
                Return Me._PRAltEmail
            End Get
            Set(ByVal Value As String)
                Me._PRAltEmail = Value
            End Set
        End Property
        Private _PRPan As String
        Public Property PRPan() As String
            Get
                Return Me._PRPan
            End Get
            Set(ByVal Value As String)
                Me._PRPan = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Every field in this class is a String, so identifiers and codes keep their exact text,
    ''' including leading zeros and letters. Each field starts as Nothing.
    ''' </summary>
    Public Class OrgBankDetails

        Private _Orgid As String
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set(ByVal Value As String)
                Me._Orgid = Value
            End Set
        End Property
        ''' <summary>
        ''' Rowid is a String, not a number, so any ordering of rows by this value is alphabetical:
        ''' "10" sorts before "9".
        ''' </summary>
        Private _Rowid As String
        Public Property Rowid() As String
            Get
                Return Me._Rowid
            End Get
            Set(ByVal Value As String)
                Me._Rowid = Value
            End Set
        End Property
        ''' <summary>
        ''' Because AccountNo is kept as text, numbers longer than a numeric type could hold cannot
        ''' overflow, and leading zeros are preserved.
        ''' </summary>
        Private _AccountNo As String
        Public Property AccountNo() As String
            Get
                Return Me._AccountNo
            End Get
            Set(ByVal Value As String)
                Me._AccountNo = Value
            End Set
        End Property
        ''' <summary>
        ''' BSRCode is held as text with no length or digit check, so it is returned exactly as set.
        ''' </summary>
        Private _BSRCode As String
        Public Property BSRCode() As String
            Get
                Return Me._BSRCode
            End Get
            Set(ByVal Value As String)
                Me._BSRCode = Value
            End Set
        End Property
        Private _BankName As String
        Public Property BankName() As String
            Get
                Return Me._BankName
            End Get
            Set(ByVal Value As String)
                Me._BankName = Value
            End Set
        End Property
        Private _BankBranch As String
        Public Property BankBranch() As String
            Get
                Return Me._BankBranch
            End Get
            Set(ByVal Value As String)
                Me._BankBranch = Value
            End Set
        End Property
        ''' <summary>
        ''' BankAddress is one free-text String, unlike the address in the authorised-person
        ''' classes, which is split across several fields.
        ''' </summary>
        Private _BankAddress As String
        Public Property BankAddress() As String
            Get
                Return Me._BankAddress
            End Get
            Set(ByVal Value As String)
                Me._BankAddress = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This class holds a String identifier, a String machine name and a Boolean, with nothing
    ''' tying them to the other classes beyond what callers assign.
    ''' </summary>
    Public Class OrgLog

        Private _OrgID As String
        Public Property OrgID() As String
            Get
                Return Me._OrgID
            End Get
            Set(ByVal Value As String)
                Me._OrgID = Value
            End Set
        End Property
        ''' <summary>
        ''' MachineName stores whatever text is assigned. Nothing here fills it automatically from
        ''' the running machine.
        ''' </summary>
        Private _MachineName As String
        Public Property MachineName() As String
            Get
                Return Me._MachineName
            End Get
            Set(ByVal Value As String)
                Me._MachineName = Value
            End Set
        End Property
        ''' <summary>
        ''' Status is a Boolean and defaults to False, so a new entry whose Status is never set
        ''' reads the same as one set explicitly to False.
        ''' </summary>
        Private _Status As Boolean
        Public Property Status() As Boolean
            Get
                Return Me._Status
            End Get
            Set(ByVal Value As Boolean)
                Me._Status = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This class holds two parallel pairs, each a String with an Integer, named with the suffixes
    ''' 16 and 16A. Nothing here links or checks the members of a pair against each other.
    ''' </summary>
    Public Class OrgSeriesDetail

        Private _OrgId As String
        Public Property OrgId() As String
            Get
                Return Me._OrgId
            End Get
            Set(ByVal Value As String)
                Me._OrgId = Value
            End Set
        End Property
        ''' <summary>
        ''' SeriesID is a String, so it keeps leading zeros and any non-numeric characters exactly
        ''' as given.
        ''' </summary>
        Private _SeriesID As String
        Public Property SeriesID() As String
            Get
                Return Me._SeriesID
            End Get
            Set(ByVal Value As String)
                Me._SeriesID = Value
            End Set
        End Property
        Private _Series16 As String
        Public Property Series16() As String
            Get
                Return Me._Series16
            End Get
            Set(ByVal Value As String)
                Me._Series16 = Value
            End Set
        End Property
        ''' <summary>
        ''' Printed16 is an Integer with a maximum of 2,147,483,647. With Visual Basic's default
        ''' checked arithmetic, a caller that increments it past that value gets an
        ''' OverflowException rather than a negative number.
        ''' </summary>
        Private _Printed16 As Integer
        Public Property Printed16() As Integer
            Get
                Return Me._Printed16
            End Get
            Set(ByVal Value As Integer)
                Me._Printed16 = Value
            End Set
        End Property
        ''' <summary>
        ''' Series16A is free text, set and read independently of Series16.
        ''' </summary>
        Private _Series16A As String
        Public Property Series16A() As String
            Get
                Return Me._Series16A
            End Get
            Set(ByVal Value As String)
                Me._Series16A = Value
            End Set
        End Property
        ''' <summary>
        ''' Printed16A follows the same Integer range and default of 0 as Printed16, and it is
        ''' updated separately, so the two counts can differ freely.
        ''' </summary>
        Private _Printed16A As Integer
        Public Property Printed16A() As Integer
            Get
                Return Me._Printed16A
            End Get
            Set(ByVal Value As Integer)
                Me._Printed16A = Value
            End Set
        End Property
    End Class

End Class
