Option Strict Off
Option Explicit On

Partial Public Class etdsFvuDataSet
    Inherits Global.System.Data.DataSet
	
	Public Class BaseVersion
		
		Private _BaseVersion As Integer
		
		Private _Desc As String
		
		Private _CurVer As Integer
		
		Public Property fi() As Integer
			Get
				Return Me._BaseVersion
			End Get
			Set
				Me._BaseVersion = value
			End Set
		End Property
		
		Public Property Desc() As String
			Get
				Return Me._Desc
			End Get
			Set
				Me._Desc = value
			End Set
		End Property
		
		Public Property CurVer() As Integer
			Get
				Return Me._CurVer
			End Get
			Set
				Me._CurVer = value
			End Set
		End Property
	End Class

    Public Class databin
		
		Private _sKey As String
		
		Public Property sKey() As String
			Get
				Return Me._sKey
			End Get
			Set
				Me._sKey = value
			End Set
		End Property
	End Class

    Public Class etdsLiveUpdate
		
		Private _LiveUpdateNo As String
		
		Private _Description As String
		
		Private _DateOfLiveUpdate As String
		
		Public Property LiveUpdateNo() As String
			Get
				Return Me._LiveUpdateNo
			End Get
			Set
				Me._LiveUpdateNo = value
			End Set
		End Property
		
		Public Property Description() As String
			Get
				Return Me._Description
			End Get
			Set
				Me._Description = value
			End Set
		End Property
		
		Public Property DateOfLiveUpdate() As String
			Get
				Return Me._DateOfLiveUpdate
			End Get
			Set
				Me._DateOfLiveUpdate = value
			End Set
		End Property
	End Class

    Public Class UserRegistrationInfo
		
		Private _CDKey As String
		
		Private _SerialKey As String
		
		Private _ActKey As String
		
		Private _EMail As String
		
		Private _Salutation As String
		
		Private _FName As String
		
		Private _LName As String
		
		Private _Designation As String
		
		Private _CompName As String
		
		Private _flat As String
		
		Private _street As String
		
		Private _landmark As String
		
		Private _area As String
		
		Private _City As String
		
		Private _State As String
		
		Private _PinCode As String
		
		Private _Country As String
		
		Private _STDCode As String
		
		Private _ISDCode As String
		
		Private _busphone As String
		
		Private _mobphone As String
		
		Private _Fax As String
		
		Private _aniversary As String
		
		Private _birth As String
		
		Private _produp As String
		
		Public Property CDKey() As String
			Get
				Return Me._CDKey
			End Get
			Set
				Me._CDKey = value
			End Set
		End Property
		
		Public Property SerialKey() As String
			Get
				Return Me._SerialKey
			End Get
			Set
				Me._SerialKey = value
			End Set
		End Property
		
		Public Property ActKey() As String
			Get
				Return Me._ActKey
			End Get
			Set
				Me._ActKey = value
			End Set
		End Property
		
		Public Property EMail() As String
			Get
				Return Me._EMail
			End Get
			Set
				Me._EMail = value
			End Set
		End Property
		
		Public Property Salutation() As String
			Get
				Return Me._Salutation
			End Get
			Set
				Me._Salutation = value
			End Set
		End Property
		
		Public Property FName() As String
			Get
				Return Me._FName
			End Get
			Set
				Me._FName = value
			End Set
		End Property
		
		Public Property LName() As String
			Get
				Return Me._LName
			End Get
			Set
				Me._LName = value
			End Set
		End Property
		
		Public Property Designation() As String
			Get
				Return Me._Designation
			End Get
			Set
				Me._Designation = value
			End Set
		End Property
		
		Public Property CompName() As String
			Get
				Return Me._CompName
			End Get
			Set
				Me._CompName = value
			End Set
		End Property
		
		Public Property flat() As String
			Get
				Return Me._flat
			End Get
			Set
				Me._flat = value
			End Set
		End Property
		
		Public Property street() As String
			Get
				Return Me._street
			End Get
			Set
				Me._street = value
			End Set
		End Property
		
		Public Property landmark() As String
			Get
				Return Me._landmark
			End Get
			Set
				Me._landmark = value
			End Set
		End Property
		
		Public Property area() As String
			Get
				Return Me._area
			End Get
			Set
				Me._area = value
			End Set
		End Property
		
		Public Property City() As String
			Get
				Return Me._City
			End Get
			Set
				Me._City = value
			End Set
		End Property
		
		Public Property State() As String
			Get
				Return Me._State
			End Get
			Set
				Me._State = value
			End Set
		End Property
		
		Public Property PinCode() As String
			Get
				Return Me._PinCode
			End Get
			Set
				Me._PinCode = value
			End Set
		End Property
		
		Public Property Country() As String
			Get
				Return Me._Country
			End Get
			Set
				Me._Country = value
			End Set
		End Property
		
		Public Property STDCode() As String
			Get
				Return Me._STDCode
			End Get
			Set
				Me._STDCode = value
			End Set
		End Property
		
		Public Property ISDCode() As String
			Get
				Return Me._ISDCode
			End Get
			Set
				Me._ISDCode = value
			End Set
		End Property
				
		Public Property busphone() As String
			Get
				Return Me._busphone
			End Get
			Set
				Me._busphone = value
			End Set
		End Property
		
		Public Property mobphone() As String
			Get
				Return Me._mobphone
			End Get
			Set
				Me._mobphone = value
			End Set
		End Property
		
		Public Property Fax() As String
			Get
				Return Me._Fax
			End Get
			Set
				Me._Fax = value
			End Set
		End Property
		
		Public Property aniversary() As String
			Get
				Return Me._aniversary
			End Get
			Set
				Me._aniversary = value
			End Set
		End Property
		
		Public Property birth() As String
			Get
				Return Me._birth
			End Get
			Set
				Me._birth = value
			End Set
		End Property
		
		Public Property produp() As String
			Get
				Return Me._produp
			End Get
			Set
				Me._produp = value
			End Set
		End Property
	End Class

    Public Class AcknowledgementMaster
		
		Private _RowID As String
		
		Private _Orgid As String
		
		Private _Finyear As Integer
		
		Private _FormCode As String
		
		Private _Acknowledgement1 As String
		
		Private _Acknowledgement2 As String
		
		Private _Acknowledgement3 As String
		
		Private _Acknowledgement4 As String
			
		Public Property RowID() As String
			Get
				Return Me._RowID
			End Get
			Set
				Me._RowID = value
			End Set
		End Property
		
		Public Property Orgid() As String
			Get
				Return Me._Orgid
			End Get
			Set
				Me._Orgid = value
			End Set
		End Property
		
		Public Property Finyear() As Integer
			Get
				Return Me._Finyear
			End Get
			Set
				Me._Finyear = value
			End Set
		End Property
		
		Public Property FormCode() As String
			Get
				Return Me._FormCode
			End Get
			Set
				Me._FormCode = value
			End Set
		End Property
		
		Public Property Acknowledgement1() As String
			Get
				Return Me._Acknowledgement1
			End Get
			Set
				Me._Acknowledgement1 = value
			End Set
		End Property
		
		Public Property Acknowledgement2() As String
			Get
				Return Me._Acknowledgement2
			End Get
			Set
				Me._Acknowledgement2 = value
			End Set
		End Property
		
		Public Property Acknowledgement3() As String
			Get
				Return Me._Acknowledgement3
			End Get
			Set
				Me._Acknowledgement3 = value
			End Set
		End Property
		
		Public Property Acknowledgement4() As String
			Get
				Return Me._Acknowledgement4
			End Get
			Set
				Me._Acknowledgement4 = value
			End Set
		End Property
	End Class

    Public Class AcknowledgementMaster15GH
		
		Private _RowID As String
		
		Private _OrgId As String
		
		Private _FinYear As Integer
		
		Private _FormCode As String
		
		Private _Acknowledgement1 As String
		
		Private _Acknowledgement2 As String
		
		Private _Acknowledgement3 As String
		
		Private _Acknowledgement4 As String
			
		Public Property RowID() As String
			Get
				Return Me._RowID
			End Get
			Set
				Me._RowID = value
			End Set
		End Property
		
		Public Property OrgId() As String
			Get
				Return Me._OrgId
			End Get
			Set
				Me._OrgId = value
			End Set
		End Property
		
		Public Property FinYear() As Integer
			Get
				Return Me._FinYear
			End Get
			Set
				Me._FinYear = value
			End Set
		End Property
		
		Public Property FormCode() As String
			Get
				Return Me._FormCode
			End Get
			Set
				Me._FormCode = value
			End Set
		End Property
		
		Public Property Acknowledgement1() As String
			Get
				Return Me._Acknowledgement1
			End Get
			Set
				Me._Acknowledgement1 = value
			End Set
		End Property
		
		Public Property Acknowledgement2() As String
			Get
				Return Me._Acknowledgement2
			End Get
			Set
				Me._Acknowledgement2 = value
			End Set
		End Property
		
		Public Property Acknowledgement3() As String
			Get
				Return Me._Acknowledgement3
			End Get
			Set
				Me._Acknowledgement3 = value
			End Set
		End Property
		
		Public Property Acknowledgement4() As String
			Get
				Return Me._Acknowledgement4
			End Get
			Set
				Me._Acknowledgement4 = value
			End Set
		End Property
	End Class

    Public Class ChallanSerial
		
		Private _ChallnID As String
		
		Private _SerialNumber As Integer
		
		Public Property ChallnID() As String
			Get
				Return Me._ChallnID
			End Get
			Set
				Me._ChallnID = value
			End Set
		End Property
		
		Public Property SerialNumber() As Integer
			Get
				Return Me._SerialNumber
			End Get
			Set
				Me._SerialNumber = value
			End Set
		End Property
	End Class

    Public Class ChallanSerialRevised
		
		Private _ChallnID As String
		
		Private _SerialNumber As Integer
		
		Public Property ChallnID() As String
			Get
				Return Me._ChallnID
			End Get
			Set
				Me._ChallnID = value
			End Set
		End Property
		
		Public Property SerialNumber() As Integer
			Get
				Return Me._SerialNumber
			End Get
			Set
				Me._SerialNumber = value
			End Set
		End Property
	End Class

    Public Class Temp_24C
		
		Private _Orgid As String
		
		Private _Finyear As Integer
		
		Private _month1 As Integer
		
		Private _month2 As Integer
		
		Private _month3 As Integer
		
		Public Property Orgid() As String
			Get
				Return Me._Orgid
			End Get
			Set
				Me._Orgid = value
			End Set
		End Property
		
		Public Property Finyear() As Integer
			Get
				Return Me._Finyear
			End Get
			Set
				Me._Finyear = value
			End Set
		End Property
		
		Public Property month1() As Integer
			Get
				Return Me._month1
			End Get
			Set
				Me._month1 = value
			End Set
		End Property
		
		Public Property month2() As Integer
			Get
				Return Me._month2
			End Get
			Set
				Me._month2 = value
			End Set
		End Property
		
		Public Property month3() As Integer
			Get
				Return Me._month3
			End Get
			Set
				Me._month3 = value
			End Set
		End Property
	End Class

    Public Class ChallanTranSerial
		
		Private _ChallanID As String
		
		Private _ChallanSerial As Integer
		
		Private _TransactionID As String
		
		Public Property ChallanID() As String
			Get
				Return Me._ChallanID
			End Get
			Set
				Me._ChallanID = value
			End Set
		End Property
		
		Public Property ChallanSerial() As Integer
			Get
				Return Me._ChallanSerial
			End Get
			Set
				Me._ChallanSerial = value
			End Set
		End Property
		
		Public Property TransactionID() As String
			Get
				Return Me._TransactionID
			End Get
			Set
				Me._TransactionID = value
			End Set
		End Property
	End Class

    Public Class ChallanTranSerialRevised
		
		Private _ChallanID As String
		
		Private _ChallanSerial As Integer
		
		Private _TransactionID As String
		
		Public Property ChallanID() As String
			Get
				Return Me._ChallanID
			End Get
			Set
				Me._ChallanID = value
			End Set
		End Property
		
		Public Property ChallanSerial() As Integer
			Get
				Return Me._ChallanSerial
			End Get
			Set
				Me._ChallanSerial = value
			End Set
		End Property
		
		Public Property TransactionID() As String
			Get
				Return Me._TransactionID
			End Get
			Set
				Me._TransactionID = value
			End Set
		End Property
	End Class
End Class
