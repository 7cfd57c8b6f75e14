Partial Public Class etdsFvuDataSet
    Inherits Global.System.Data.DataSet

    Partial Public Class DeducteeMasterRevised

        Private _Premises As String
        Private _Road As String
        Private _Area As String
        Private _city As String
        Private _State As Integer
        Private _PinCode As Integer
        Private _PAN As String
        Private _DateofJoining As String
        Private _RetirementDate As String
        Private _DateofBirth As String
        Private _Gender As Integer
        Private _FatherName As String
        Private _EmailId As String
        Private _Designation As String
        Private _Occupation As String
        Private _RecptType As Byte
        Private _CreatedBy As String
        Private _CreatedOn As String
        Private _LastUpdatedBy As String
        Private _LastUpdatedOn As String
        Private _RecState As Integer
        Private _DeducteeType As Integer
        Private _PanRefNumber As String
        Private _AutoNumber As Integer
        Private _RecordFlag As String
        Private _PanUpdateFlag As String
        Private _DNameFlag As String
        Private _PanvalidFlag As Boolean
        Private _PanCountUpdate As Double
        Private _Quarter As Double
        Private _DedAddress As String
        Private _DedContact As String
        Private _DedTIN As String
        Private _PermanentEstablishment As String
        Private _IsDeducteeResident As String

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

        Public Property RecptType() As Byte
            Get
                Return _RecptType
            End Get
            Set(ByVal value As Byte)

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
        Public Property RecState() As Integer
            Get
                Return _RecState
            End Get
            Set(ByVal value As Integer)

                _RecState = value
            End Set
        End Property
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
        Public Property AutoNumber() As Integer
            Get
                Return _AutoNumber
            End Get
            Set(ByVal value As Integer)

                _AutoNumber = value
            End Set
        End Property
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
        Public Property PanCountUpdate() As Double
            Get
                Return _PanCountUpdate
            End Get
            Set(ByVal value As Double)

                _PanCountUpdate = value
            End Set
        End Property
        Public Property Quarter() As Double
            Get
                Return _Quarter
            End Get
            Set(ByVal value As Double)

                _Quarter = value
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
    Public Class DeducteeMasterTTemp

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
        Private _State As Integer
        Private _PinCode As Integer
        Private _PAN As String
        Private _DateofJoining As String
        Private _RetirementDate As String
        Private _DateofBirth As String
        Private _Gender As Integer
        Private _FatherName As String
        Private _EmailId As String
        Private _Designation As String
        Private _Occupation As String
        Private _RecptType As Byte
        Private _CreatedBy As String
        Private _CreatedOn As String
        Private _LastUpdatedBy As String
        Private _LastUpdatedOn As String
        Private _RecState As Integer
        Private _DeducteeType As Integer
        Private _PanRefNumber As String
        Private _AutoNumber As Integer
        Private _RecordFlag As String
        Private _PanUpdateFlag As String
        Private _DNameFlag As String
        Private _PanvalidFlag As Boolean
        Private _PanCountUpdate As Double
        Private _FlagPanVerify As Double
        Private _TraceDBName As String
        Private _DedAddress As String
        Private _DedContact As String
        Private _DedTIN As String
        Private _PermanentEstablishment As String
        Private _IsDeducteeResident As String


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
        Public Property RecptType() As Byte
            Get
                Return _RecptType
            End Get
            Set(ByVal value As Byte)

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
        Public Property RecState() As Integer
            Get
                Return _RecState
            End Get
            Set(ByVal value As Integer)

                _RecState = value
            End Set
        End Property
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
        Public Property AutoNumber() As Integer
            Get
                Return _AutoNumber
            End Get
            Set(ByVal value As Integer)

                _AutoNumber = value
            End Set
        End Property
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
End Class
