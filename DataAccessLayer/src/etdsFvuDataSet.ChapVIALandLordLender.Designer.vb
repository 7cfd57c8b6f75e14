Option Strict Off
Option Explicit On

Partial Public Class etdsFvuDataSet
    
    Partial Public Class EmployeeAllowancesRevised
        
        Private _AllAmt As Double
        
        Private _RecordFlag As String
        
        Private _ExemptSection As String
        
        Private _Section As String
        
        Public Property AllAmt() As Double
            Get
                Return Me._AllAmt
            End Get
            Set
                Me._AllAmt = value
            End Set
        End Property
        
        Public Property RecordFlag() As String
            Get
                Return Me._RecordFlag
            End Get
            Set
                Me._RecordFlag = value
            End Set
        End Property
        
        Public Property ExemptSection() As String
            Get
                Return Me._ExemptSection
            End Get
            Set
                Me._ExemptSection = value
            End Set
        End Property
        
        Public Property Section() As String
            Get
                Return Me._Section
            End Get
            Set
                Me._Section = value
            End Set
        End Property
    End Class
    
    Public Class GratuityAllowancesRevised
        
        Private _Orgid As String
        
        Private _Salaryid As String
        
        Private _Rowid As String
        
        Private _FinYear As Double
        
        Private _AllDesc As String
        
        Private _AllAmt As Double
        
        Private _RecordFlag As String
        
        Private _ExemptSection As String
        
        Private _Section As String
        
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set
                Me._Orgid = value
            End Set
        End Property
        
        Public Property Salaryid() As String
            Get
                Return Me._Salaryid
            End Get
            Set
                Me._Salaryid = value
            End Set
        End Property
        
        Public Property Rowid() As String
            Get
                Return Me._Rowid
            End Get
            Set
                Me._Rowid = value
            End Set
        End Property
        
        Public Property FinYear() As Double
            Get
                Return Me._FinYear
            End Get
            Set
                Me._FinYear = value
            End Set
        End Property
        
        Public Property AllDesc() As String
            Get
                Return Me._AllDesc
            End Get
            Set
                Me._AllDesc = value
            End Set
        End Property
        
        Public Property AllAmt() As Double
            Get
                Return Me._AllAmt
            End Get
            Set
                Me._AllAmt = value
            End Set
        End Property
        
        Public Property RecordFlag() As String
            Get
                Return Me._RecordFlag
            End Get
            Set
                Me._RecordFlag = value
            End Set
        End Property
        
        Public Property ExemptSection() As String
            Get
                Return Me._ExemptSection
            End Get
            Set
                Me._ExemptSection = value
            End Set
        End Property
        
        Public Property Section() As String
            Get
                Return Me._Section
            End Get
            Set
                Me._Section = value
            End Set
        End Property
    End Class
    
    Public Class EmployeeChapVIADetails
        
        Private _Orgid As String
        
        Private _Salaryid As String
        
        Private _Rowid As String
        
        Private _GrossAmt As Double
        
        Private _DeductibleAmt As Double
        
        Private _QualifyingAmt As Double
        
        Private _Section As String
        
        Private _Description As String
        
        Private _RecordFlag As String
        
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set
                Me._Orgid = value
            End Set
        End Property
        
        Public Property Salaryid() As String
            Get
                Return Me._Salaryid
            End Get
            Set
                Me._Salaryid = value
            End Set
        End Property
        
        Public Property Rowid() As String
            Get
                Return Me._Rowid
            End Get
            Set
                Me._Rowid = value
            End Set
        End Property
        
        Public Property GrossAmt() As Double
            Get
                Return Me._GrossAmt
            End Get
            Set
                Me._GrossAmt = value
            End Set
        End Property
        
        Public Property DeductibleAmt() As Double
            Get
                Return Me._DeductibleAmt
            End Get
            Set
                Me._DeductibleAmt = value
            End Set
        End Property
        
        Public Property QualifyingAmt() As Double
            Get
                Return Me._QualifyingAmt
            End Get
            Set
                Me._QualifyingAmt = value
            End Set
        End Property
        
        Public Property Section() As String
            Get
                Return Me._Section
            End Get
            Set
                Me._Section = value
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
        
        Public Property RecordFlag() As String
            Get
                Return Me._RecordFlag
            End Get
            Set
                Me._RecordFlag = value
            End Set
        End Property
    End Class
    
    Public Class temp_16A
        
        Private _OrgId As String
        
        Private _AuthOrgId As String
        
        Private _DeducteeId As String
        
        Private _Finyear As Decimal
        
        Private _month As Decimal
        
        Private _SectionCode As String
        
        Private _FormCode As String
        
        Private _Section_Text As String
        
        Private _TotalPaid As Decimal
        
        Private _Series As String
        
        Private _AmtinWords As String
        
        Private _option1 As String
        
        Public Property OrgId() As String
            Get
                Return Me._OrgId
            End Get
            Set
                Me._OrgId = value
            End Set
        End Property
        
        Public Property AuthOrgId() As String
            Get
                Return Me._AuthOrgId
            End Get
            Set
                Me._AuthOrgId = value
            End Set
        End Property
        
        Public Property DeducteeId() As String
            Get
                Return Me._DeducteeId
            End Get
            Set
                Me._DeducteeId = value
            End Set
        End Property
        
        Public Property Finyear() As Decimal
            Get
                Return Me._Finyear
            End Get
            Set
                Me._Finyear = value
            End Set
        End Property
        
        Public Property month() As Decimal
            Get
                Return Me._month
            End Get
            Set
                Me._month = value
            End Set
        End Property
        
        Public Property SectionCode() As String
            Get
                Return Me._SectionCode
            End Get
            Set
                Me._SectionCode = value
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
        
        Public Property Section_Text() As String
            Get
                Return Me._Section_Text
            End Get
            Set
                Me._Section_Text = value
            End Set
        End Property
        
        Public Property TotalPaid() As Decimal
            Get
                Return Me._TotalPaid
            End Get
            Set
                Me._TotalPaid = value
            End Set
        End Property
        
        Public Property Series() As String
            Get
                Return Me._Series
            End Get
            Set
                Me._Series = value
            End Set
        End Property
        
        Public Property AmtinWords() As String
            Get
                Return Me._AmtinWords
            End Get
            Set
                Me._AmtinWords = value
            End Set
        End Property
        
        Public Property option1() As String
            Get
                Return Me._option1
            End Get
            Set
                Me._option1 = value
            End Set
        End Property
    End Class
    
    Public Class EmployeeChapVIADetailsRevised
        
        Private _Orgid As String
        
        Private _Salaryid As String
        
        Private _Rowid As String
        
        Private _GrossAmt As Double
        
        Private _DeductibleAmt As Double
        
        Private _QualifyingAmt As Double
        
        Private _Section As String
        
        Private _Description As String
        
        Private _RecordFlag As String
        
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set
                Me._Orgid = value
            End Set
        End Property
        
        Public Property Salaryid() As String
            Get
                Return Me._Salaryid
            End Get
            Set
                Me._Salaryid = value
            End Set
        End Property
        
        Public Property Rowid() As String
            Get
                Return Me._Rowid
            End Get
            Set
                Me._Rowid = value
            End Set
        End Property
        
        Public Property GrossAmt() As Double
            Get
                Return Me._GrossAmt
            End Get
            Set
                Me._GrossAmt = value
            End Set
        End Property
        
        Public Property DeductibleAmt() As Double
            Get
                Return Me._DeductibleAmt
            End Get
            Set
                Me._DeductibleAmt = value
            End Set
        End Property
        
        Public Property QualifyingAmt() As Double
            Get
                Return Me._QualifyingAmt
            End Get
            Set
                Me._QualifyingAmt = value
            End Set
        End Property
        
        Public Property Section() As String
            Get
                Return Me._Section
            End Get
            Set
                Me._Section = value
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
        
        Public Property RecordFlag() As String
            Get
                Return Me._RecordFlag
            End Get
            Set
                Me._RecordFlag = value
            End Set
        End Property
    End Class
    
    Public Class EmployeeHousePropertyLenderPAN
        
        Private _OrgId As String
        
        Private _Salaryid As String
        
        Private _Rowid As String
        
        Private _Finyear As Integer
        
        Private _LenderName As String
        
        Private _LenderPAN As String
        
        Public Property OrgId() As String
            Get
                Return Me._OrgId
            End Get
            Set
                Me._OrgId = value
            End Set
        End Property
        
        Public Property Salaryid() As String
            Get
                Return Me._Salaryid
            End Get
            Set
                Me._Salaryid = value
            End Set
        End Property
        
        Public Property Rowid() As String
            Get
                Return Me._Rowid
            End Get
            Set
                Me._Rowid = value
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
        
        Public Property LenderName() As String
            Get
                Return Me._LenderName
            End Get
            Set
                Me._LenderName = value
            End Set
        End Property
        
        Public Property LenderPAN() As String
            Get
                Return Me._LenderPAN
            End Get
            Set
                Me._LenderPAN = value
            End Set
        End Property
    End Class
    
    Public Class EmployeeHousePropertyLenderPANRevised
        
        Private _OrgId As String
        
        Private _Salaryid As String
        
        Private _Rowid As String
        
        Private _Finyear As Integer
        
        Private _LenderName As String
        
        Private _LenderPAN As String
        
        Public Property OrgId() As String
            Get
                Return Me._OrgId
            End Get
            Set
                Me._OrgId = value
            End Set
        End Property
        
        Public Property Salaryid() As String
            Get
                Return Me._Salaryid
            End Get
            Set
                Me._Salaryid = value
            End Set
        End Property
        
        Public Property Rowid() As String
            Get
                Return Me._Rowid
            End Get
            Set
                Me._Rowid = value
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
        
        Public Property LenderName() As String
            Get
                Return Me._LenderName
            End Get
            Set
                Me._LenderName = value
            End Set
        End Property
        
        Public Property LenderPAN() As String
            Get
                Return Me._LenderPAN
            End Get
            Set
                Me._LenderPAN = value
            End Set
        End Property
    End Class
    
    Public Class EmployeeHRAWithLandLordPAN
        
        Private _OrgId As String
        
        Private _Salaryid As String
        
        Private _Rowid As String
        
        Private _Finyear As Integer
        
        Private _LandLordName As String
        
        Private _LandLordPAN As String
        
        Public Property OrgId() As String
            Get
                Return Me._OrgId
            End Get
            Set
                Me._OrgId = value
            End Set
        End Property
        
        Public Property Salaryid() As String
            Get
                Return Me._Salaryid
            End Get
            Set
                Me._Salaryid = value
            End Set
        End Property
        
        Public Property Rowid() As String
            Get
                Return Me._Rowid
            End Get
            Set
                Me._Rowid = value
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
        
        Public Property LandLordName() As String
            Get
                Return Me._LandLordName
            End Get
            Set
                Me._LandLordName = value
            End Set
        End Property
        
        Public Property LandLordPAN() As String
            Get
                Return Me._LandLordPAN
            End Get
            Set
                Me._LandLordPAN = value
            End Set
        End Property
    End Class
    
    Public Class EmployeeHRAWithLandLordPANRevised
        
        Private _OrgId As String
        
        Private _Salaryid As String
        
        Private _Rowid As String
        
        Private _Finyear As Integer
        
        Private _LandLordName As String
        
        Private _LandLordPAN As String
        
        Public Property OrgId() As String
            Get
                Return Me._OrgId
            End Get
            Set
                Me._OrgId = value
            End Set
        End Property
        
        Public Property Salaryid() As String
            Get
                Return Me._Salaryid
            End Get
            Set
                Me._Salaryid = value
            End Set
        End Property
        
        Public Property Rowid() As String
            Get
                Return Me._Rowid
            End Get
            Set
                Me._Rowid = value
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
        
        Public Property LandLordName() As String
            Get
                Return Me._LandLordName
            End Get
            Set
                Me._LandLordName = value
            End Set
        End Property
        
        Public Property LandLordPAN() As String
            Get
                Return Me._LandLordPAN
            End Get
            Set
                Me._LandLordPAN = value
            End Set
        End Property
    End Class
End Class
