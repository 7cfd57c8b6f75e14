Partial Public Class etdsFvuDataSet
    
    Public Class EmployeeSalaryDetailsRevised
        
        Private _Orgid As String
        
        Private _Empid As String
        
        Private _Salaryid As String
        
        Private _FinYear As Integer
        
        Private _fld1a As Double
        
        Private _fld1b As Double
        
        Private _fld1c As Double
        
        Private _fld2 As Double
        
        Private _fld4b As Double
        
        Private _fld4c As Double
        
        Private _fld6 As Double
        
        Private _fld7 As Double
        
        Private _fld8 As Double
        
        Private _fld10 As Double
        
        Private _fld11 As Double
        
        Private _fld12 As Double
        
        Private _surcharge As Double
        
        Private _Ecess As Double
        
        Private _fld13III As Double
        
        Private _fld15 As Double
        
        Private _fld16 As Double
        
        Private _fld17 As Double
        
        Private _Createdby As String
        
        Private _Createdon As String
        
        Private _LastUpdatedby As String
        
        Private _LastUpdatedon As String
        
        Private _SHEC As Double
        
        Private _FLD16EDIT As Double
        
        Private _SalaryKey As String
        
        Private _RowNo As Integer
        
        Private _sd_Fvu_lineno As Double
        
        Private _sd_fvu_sdno As Double
        
        Private _sd_status As Double
        
        Private _sd_record_status As String
        
        Private _Allowance As Double
        
        Private _CapVI As Double
        
        Private _OTH As Double
        
        Private _RecordFlag As String
        
        Private _PanUpdateFlag As String
        
        Private _PanCountUpdate As Double
        
        Private _PanNoRv As String
        
        Private _Rebate87A As Double
        
        Private _fld6II As Double
        
        Private _PrvEmpAmt As Double
        
        Private _TotTaxDed As Double
        
        Private _PrvTaxDed As Double
        
        Private _PanFur As String
        
        Private _FVUMode As String
        
        Private _fld337A As Double
        
        Private _HPIncome As Double
        
        Private _OtherSource1922B As Double
        
        Private _IsStandardDeduction As Boolean
        
        Private _regime115BAC As String
        
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set
                Me._Orgid = value
            End Set
        End Property
        
        Public Property Empid() As String
            Get
                Return Me._Empid
            End Get
            Set
                Me._Empid = value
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
        
        Public Property FinYear() As Integer
            Get
                Return Me._FinYear
            End Get
            Set
                Me._FinYear = value
            End Set
        End Property
        
        Public Property fld1a() As Double
            Get
                Return Me._fld1a
            End Get
            Set
                Me._fld1a = value
            End Set
        End Property
        
        Public Property fld1b() As Double
            Get
                Return Me._fld1b
            End Get
            Set
                Me._fld1b = value
            End Set
        End Property
        
        Public Property fld1c() As Double
            Get
                Return Me._fld1c
            End Get
            Set
                Me._fld1c = value
            End Set
        End Property
        
        Public Property fld2() As Double
            Get
                Return Me._fld2
            End Get
            Set
                Me._fld2 = value
            End Set
        End Property
        
        Public Property fld4b() As Double
            Get
                Return Me._fld4b
            End Get
            Set
                Me._fld4b = value
            End Set
        End Property
        
        Public Property fld4c() As Double
            Get
                Return Me._fld4c
            End Get
            Set
                Me._fld4c = value
            End Set
        End Property
        
        Public Property fld6() As Double
            Get
                Return Me._fld6
            End Get
            Set
                Me._fld6 = value
            End Set
        End Property
        
        Public Property fld7() As Double
            Get
                Return Me._fld7
            End Get
            Set
                Me._fld7 = value
            End Set
        End Property
        
        Public Property fld8() As Double
            Get
                Return Me._fld8
            End Get
            Set
                Me._fld8 = value
            End Set
        End Property
        
        Public Property fld10() As Double
            Get
                Return Me._fld10
            End Get
            Set
                Me._fld10 = value
            End Set
        End Property
        
        Public Property fld11() As Double
            Get
                Return Me._fld11
            End Get
            Set
                Me._fld11 = value
            End Set
        End Property
        
        Public Property fld12() As Double
            Get
                Return Me._fld12
            End Get
            Set
                Me._fld12 = value
            End Set
        End Property
        
        Public Property surcharge() As Double
            Get
                Return Me._surcharge
            End Get
            Set
                Me._surcharge = value
            End Set
        End Property
        
        Public Property Ecess() As Double
            Get
                Return Me._Ecess
            End Get
            Set
                Me._Ecess = value
            End Set
        End Property
        
        Public Property fld13III() As Double
            Get
                Return Me._fld13III
            End Get
            Set
                Me._fld13III = value
            End Set
        End Property
        
        Public Property fld15() As Double
            Get
                Return Me._fld15
            End Get
            Set
                Me._fld15 = value
            End Set
        End Property
        
        Public Property fld16() As Double
            Get
                Return Me._fld16
            End Get
            Set
                Me._fld16 = value
            End Set
        End Property
        
        Public Property fld17() As Double
            Get
                Return Me._fld17
            End Get
            Set
                Me._fld17 = value
            End Set
        End Property
        
        Public Property Createdby() As String
            Get
                Return Me._Createdby
            End Get
            Set
                Me._Createdby = value
            End Set
        End Property
        
        Public Property Createdon() As String
            Get
                Return Me._Createdon
            End Get
            Set
                Me._Createdon = value
            End Set
        End Property
        
        Public Property LastUpdatedby() As String
            Get
                Return Me._LastUpdatedby
            End Get
            Set
                Me._LastUpdatedby = value
            End Set
        End Property
        
        Public Property LastUpdatedon() As String
            Get
                Return Me._LastUpdatedon
            End Get
            Set
                Me._LastUpdatedon = value
            End Set
        End Property
        
        Public Property SHEC() As Double
            Get
                Return Me._SHEC
            End Get
            Set
                Me._SHEC = value
            End Set
        End Property
        
        Public Property FLD16EDIT() As Double
            Get
                Return Me._FLD16EDIT
            End Get
            Set
                Me._FLD16EDIT = value
            End Set
        End Property
        
        Public Property SalaryKey() As String
            Get
                Return Me._SalaryKey
            End Get
            Set
                Me._SalaryKey = value
            End Set
        End Property
        
        Public Property RowNo() As Integer
            Get
                Return Me._RowNo
            End Get
            Set
                Me._RowNo = value
            End Set
        End Property
        
        Public Property sd_Fvu_lineno() As Double
            Get
                Return Me._sd_Fvu_lineno
            End Get
            Set
                Me._sd_Fvu_lineno = value
            End Set
        End Property
        
        Public Property sd_fvu_sdno() As Double
            Get
                Return Me._sd_fvu_sdno
            End Get
            Set
                Me._sd_fvu_sdno = value
            End Set
        End Property
        
        Public Property sd_status() As Double
            Get
                Return Me._sd_status
            End Get
            Set
                Me._sd_status = value
            End Set
        End Property
        
        Public Property sd_record_status() As String
            Get
                Return Me._sd_record_status
            End Get
            Set
                Me._sd_record_status = value
            End Set
        End Property
        
        Public Property Allowance() As Double
            Get
                Return Me._Allowance
            End Get
            Set
                Me._Allowance = value
            End Set
        End Property
        
        Public Property CapVI() As Double
            Get
                Return Me._CapVI
            End Get
            Set
                Me._CapVI = value
            End Set
        End Property
        
        Public Property OTH() As Double
            Get
                Return Me._OTH
            End Get
            Set
                Me._OTH = value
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
        
        Public Property PanUpdateFlag() As String
            Get
                Return Me._PanUpdateFlag
            End Get
            Set
                Me._PanUpdateFlag = value
            End Set
        End Property
        
        Public Property PanCountUpdate() As Double
            Get
                Return Me._PanCountUpdate
            End Get
            Set
                Me._PanCountUpdate = value
            End Set
        End Property
        
        Public Property PanNoRv() As String
            Get
                Return Me._PanNoRv
            End Get
            Set
                Me._PanNoRv = value
            End Set
        End Property
        
        Public Property Rebate87A() As Double
            Get
                Return Me._Rebate87A
            End Get
            Set
                Me._Rebate87A = value
            End Set
        End Property
        
        Public Property fld6II() As Double
            Get
                Return Me._fld6II
            End Get
            Set
                Me._fld6II = value
            End Set
        End Property
        
        Public Property PrvEmpAmt() As Double
            Get
                Return Me._PrvEmpAmt
            End Get
            Set
                Me._PrvEmpAmt = value
            End Set
        End Property
        
        Public Property TotTaxDed() As Double
            Get
                Return Me._TotTaxDed
            End Get
            Set
                Me._TotTaxDed = value
            End Set
        End Property
        
        Public Property PrvTaxDed() As Double
            Get
                Return Me._PrvTaxDed
            End Get
            Set
                Me._PrvTaxDed = value
            End Set
        End Property
        
        Public Property PanFur() As String
            Get
                Return Me._PanFur
            End Get
            Set
                Me._PanFur = value
            End Set
        End Property
        
        Public Property FVUMode() As String
            Get
                Return Me._FVUMode
            End Get
            Set
                Me._FVUMode = value
            End Set
        End Property
        
        Public Property fld337A() As Double
            Get
                Return Me._fld337A
            End Get
            Set
                Me._fld337A = value
            End Set
        End Property
        
        Public Property HPIncome() As Double
            Get
                Return Me._HPIncome
            End Get
            Set
                Me._HPIncome = value
            End Set
        End Property
        
        Public Property OtherSource1922B() As Double
            Get
                Return Me._OtherSource1922B
            End Get
            Set
                Me._OtherSource1922B = value
            End Set
        End Property
        
        Public Property IsStandardDeduction() As Boolean
            Get
                Return Me._IsStandardDeduction
            End Get
            Set
                Me._IsStandardDeduction = value
            End Set
        End Property
        
        Public Property regime115BAC() As String
            Get
                Return Me._regime115BAC
            End Get
            Set
                Me._regime115BAC = value
            End Set
        End Property
    End Class
    
    Public Class EmployeeSuperAnnuationAdditional
        
        Private _OrgId As String
        
        Private _Salaryid As String
        
        Private _Rowid As String
        
        Private _Finyear As Integer
        
        Private _WhetherContributionsPaid As String
        
        Private _NameSuperannuationFund As String
        
        Private _Datefrom As String
        
        Private _DateTo As String
        
        Private _AmtPrincipalSuper As Double
        
        Private _AvgRateTaxProceedingThreeYrs As Double
        
        Private _AmtDeductionSuper As Double
        
        Private _GrossTotIncome As Double
        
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
        
        Public Property WhetherContributionsPaid() As String
            Get
                Return Me._WhetherContributionsPaid
            End Get
            Set
                Me._WhetherContributionsPaid = value
            End Set
        End Property
        
        Public Property NameSuperannuationFund() As String
            Get
                Return Me._NameSuperannuationFund
            End Get
            Set
                Me._NameSuperannuationFund = value
            End Set
        End Property
        
        Public Property Datefrom() As String
            Get
                Return Me._Datefrom
            End Get
            Set
                Me._Datefrom = value
            End Set
        End Property
        
        Public Property DateTo() As String
            Get
                Return Me._DateTo
            End Get
            Set
                Me._DateTo = value
            End Set
        End Property
        
        Public Property AmtPrincipalSuper() As Double
            Get
                Return Me._AmtPrincipalSuper
            End Get
            Set
                Me._AmtPrincipalSuper = value
            End Set
        End Property
        
        Public Property AvgRateTaxProceedingThreeYrs() As Double
            Get
                Return Me._AvgRateTaxProceedingThreeYrs
            End Get
            Set
                Me._AvgRateTaxProceedingThreeYrs = value
            End Set
        End Property
        
        Public Property AmtDeductionSuper() As Double
            Get
                Return Me._AmtDeductionSuper
            End Get
            Set
                Me._AmtDeductionSuper = value
            End Set
        End Property
        
        Public Property GrossTotIncome() As Double
            Get
                Return Me._GrossTotIncome
            End Get
            Set
                Me._GrossTotIncome = value
            End Set
        End Property
    End Class
    
    Public Class FDIChallanAnnexureDetails
        
        Private _ChallanAttachedID As String
        
        Private _ChallanID As String
        
        Private _TransactionID As String
        
        Private _OrgID As String
        
        Private _FinYear As Integer
        
        Private _Quarter As String
        
        Public Property ChallanAttachedID() As String
            Get
                Return Me._ChallanAttachedID
            End Get
            Set
                Me._ChallanAttachedID = value
            End Set
        End Property
        
        Public Property ChallanID() As String
            Get
                Return Me._ChallanID
            End Get
            Set
                Me._ChallanID = value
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
        
        Public Property OrgID() As String
            Get
                Return Me._OrgID
            End Get
            Set
                Me._OrgID = value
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
        
        Public Property Quarter() As String
            Get
                Return Me._Quarter
            End Get
            Set
                Me._Quarter = value
            End Set
        End Property
    End Class
    
End Class
