Partial Public Class etdsFvuDataSet
    
    Public Class HeadEntryTaxDepositRevised
        
        Private _Orgid As String
        
        Private _Challanid As String
        
        Private _CreatedBy As String
        
        Private _CreatedOn As String
        
        Private _LastUpdatedBy As String
        
        Private _LastUpdatedOn As String
        
        Private _RecState As Byte
        
        Private _RecordType As Byte
        
        Private _FinYear As Integer
        
        Private _ChallanMonth As Integer
        
        Private _SectionCode As String
        
        Private _FormCode As String
        
        Private _TaxDeductedAmount As Double
        
        Private _TaxActuallyDeposited As Double
        
        Private _IncomeTax As Double
        
        Private _Surcharge As Double
        
        Private _EducationCess As Double
        
        Private _SHEC As Double
        
        Private _Interest As Double
        
        Private _Others As Double
        
        Private _Penalty As Double
        
        Private _TotalAmount As Double
        
        Private _ChequeNo As String
        
        Private _ChallanNo As String
        
        Private _ChequeDate As String
        
        Private _BSRCode As String
        
        Private _AccountNo As String
        
        Private _BankName As String
        
        Private _BankAddress As String
        
        Private _DateDeposit As String
        
        Private _CheckEmployee As Byte
        
        Private _Corrected As Integer
        
        Private _Bookentryflag As Integer
        
        Private _Companyflag As Integer
        
        Private _RowNo As Integer
        
        Private _FlagRevised As Byte
        
        Private _Flagtype As Byte
        
        Private _BookEntry As Boolean
        
        Private _ChallanKey As String
        
        Private _Recpt24G As String
        
        Private _DDoSeq As String
        
        Private _ExtraCol As String
        
        Private _Fvu_lineno As Double
        
        Private _FVu_ch_sequenceno As Double
        
        Private _Fvu_return_version As Double
        
        Private _ch_qtr As Double
        
        Private _challan_status_indic As Double
        
        Private _RecordFlag As String
        
        Private _CHAmtFlag As String
        
        Private _Interest1 As Double
        
        Private _Others1 As Double
        
        Private _TDSFileBookEntry As String
        
        Private _MinorHead As Double
        
        Private _ChSrno As Double
        
        Private _FeeDep As Double
        
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set
                Me._Orgid = value
            End Set
        End Property
        
        Public Property Challanid() As String
            Get
                Return Me._Challanid
            End Get
            Set
                Me._Challanid = value
            End Set
        End Property
        
        Public Property CreatedBy() As String
            Get
                Return Me._CreatedBy
            End Get
            Set
                Me._CreatedBy = value
            End Set
        End Property
        
        Public Property CreatedOn() As String
            Get
                Return Me._CreatedOn
            End Get
            Set
                Me._CreatedOn = value
            End Set
        End Property
        
        Public Property LastUpdatedBy() As String
            Get
                Return Me._LastUpdatedBy
            End Get
            Set
                Me._LastUpdatedBy = value
            End Set
        End Property
        
        Public Property LastUpdatedOn() As String
            Get
                Return Me._LastUpdatedOn
            End Get
            Set
                Me._LastUpdatedOn = value
            End Set
        End Property
        
        Public Property RecState() As Byte
            Get
                Return Me._RecState
            End Get
            Set
                Me._RecState = value
            End Set
        End Property
        
        Public Property RecordType() As Byte
            Get
                Return Me._RecordType
            End Get
            Set
                Me._RecordType = value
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
        
        Public Property ChallanMonth() As Integer
            Get
                Return Me._ChallanMonth
            End Get
            Set
                Me._ChallanMonth = value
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
        
        Public Property TaxDeductedAmount() As Double
            Get
                Return Me._TaxDeductedAmount
            End Get
            Set
                Me._TaxDeductedAmount = value
            End Set
        End Property
        
        Public Property TaxActuallyDeposited() As Double
            Get
                Return Me._TaxActuallyDeposited
            End Get
            Set
                Me._TaxActuallyDeposited = value
            End Set
        End Property
        
        Public Property IncomeTax() As Double
            Get
                Return Me._IncomeTax
            End Get
            Set
                Me._IncomeTax = value
            End Set
        End Property
        
        Public Property Surcharge() As Double
            Get
                Return Me._Surcharge
            End Get
            Set
                Me._Surcharge = value
            End Set
        End Property
        
        Public Property EducationCess() As Double
            Get
                Return Me._EducationCess
            End Get
            Set
                Me._EducationCess = value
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
        
        Public Property Interest() As Double
            Get
                Return Me._Interest
            End Get
            Set
                Me._Interest = value
            End Set
        End Property
        
        Public Property Others() As Double
            Get
                Return Me._Others
            End Get
            Set
                Me._Others = value
            End Set
        End Property
        
        Public Property Penalty() As Double
            Get
                Return Me._Penalty
            End Get
            Set
                Me._Penalty = value
            End Set
        End Property
        
        Public Property TotalAmount() As Double
            Get
                Return Me._TotalAmount
            End Get
            Set
                Me._TotalAmount = value
            End Set
        End Property
        
        Public Property ChequeNo() As String
            Get
                Return Me._ChequeNo
            End Get
            Set
                Me._ChequeNo = value
            End Set
        End Property
        
        Public Property ChallanNo() As String
            Get
                Return Me._ChallanNo
            End Get
            Set
                Me._ChallanNo = value
            End Set
        End Property
        
        Public Property ChequeDate() As String
            Get
                Return Me._ChequeDate
            End Get
            Set
                Me._ChequeDate = value
            End Set
        End Property
        
        Public Property BSRCode() As String
            Get
                Return Me._BSRCode
            End Get
            Set
                Me._BSRCode = value
            End Set
        End Property
        
        Public Property AccountNo() As String
            Get
                Return Me._AccountNo
            End Get
            Set
                Me._AccountNo = value
            End Set
        End Property
        
        Public Property BankName() As String
            Get
                Return Me._BankName
            End Get
            Set
                Me._BankName = value
            End Set
        End Property
        
        Public Property BankAddress() As String
            Get
                Return Me._BankAddress
            End Get
            Set
                Me._BankAddress = value
            End Set
        End Property
        
        Public Property DateDeposit() As String
            Get
                Return Me._DateDeposit
            End Get
            Set
                Me._DateDeposit = value
            End Set
        End Property
        
        Public Property CheckEmployee() As Byte
            Get
                Return Me._CheckEmployee
            End Get
            Set
                Me._CheckEmployee = value
            End Set
        End Property
        
        Public Property Corrected() As Integer
            Get
                Return Me._Corrected
            End Get
            Set
                Me._Corrected = value
            End Set
        End Property
        
        Public Property Bookentryflag() As Integer
            Get
                Return Me._Bookentryflag
            End Get
            Set
                Me._Bookentryflag = value
            End Set
        End Property
        
        Public Property Companyflag() As Integer
            Get
                Return Me._Companyflag
            End Get
            Set
                Me._Companyflag = value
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
        
        Public Property FlagRevised() As Byte
            Get
                Return Me._FlagRevised
            End Get
            Set
                Me._FlagRevised = value
            End Set
        End Property
        
        Public Property Flagtype() As Byte
            Get
                Return Me._Flagtype
            End Get
            Set
                Me._Flagtype = value
            End Set
        End Property
        
        Public Property BookEntry() As Boolean
            Get
                Return Me._BookEntry
            End Get
            Set
                Me._BookEntry = value
            End Set
        End Property
        
        Public Property ChallanKey() As String
            Get
                Return Me._ChallanKey
            End Get
            Set
                Me._ChallanKey = value
            End Set
        End Property
        
        Public Property Recpt24G() As String
            Get
                Return Me._Recpt24G
            End Get
            Set
                Me._Recpt24G = value
            End Set
        End Property
        
        Public Property DDoSeq() As String
            Get
                Return Me._DDoSeq
            End Get
            Set
                Me._DDoSeq = value
            End Set
        End Property
        
        Public Property ExtraCol() As String
            Get
                Return Me._ExtraCol
            End Get
            Set
                Me._ExtraCol = value
            End Set
        End Property
        
        Public Property Fvu_lineno() As Double
            Get
                Return Me._Fvu_lineno
            End Get
            Set
                Me._Fvu_lineno = value
            End Set
        End Property
        
        Public Property FVu_ch_sequenceno() As Double
            Get
                Return Me._FVu_ch_sequenceno
            End Get
            Set
                Me._FVu_ch_sequenceno = value
            End Set
        End Property
        
        Public Property Fvu_return_version() As Double
            Get
                Return Me._Fvu_return_version
            End Get
            Set
                Me._Fvu_return_version = value
            End Set
        End Property
        
        Public Property ch_qtr() As Double
            Get
                Return Me._ch_qtr
            End Get
            Set
                Me._ch_qtr = value
            End Set
        End Property
        
        Public Property challan_status_indic() As Double
            Get
                Return Me._challan_status_indic
            End Get
            Set
                Me._challan_status_indic = value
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
        
        Public Property CHAmtFlag() As String
            Get
                Return Me._CHAmtFlag
            End Get
            Set
                Me._CHAmtFlag = value
            End Set
        End Property
        
        Public Property Interest1() As Double
            Get
                Return Me._Interest1
            End Get
            Set
                Me._Interest1 = value
            End Set
        End Property
        
        Public Property Others1() As Double
            Get
                Return Me._Others1
            End Get
            Set
                Me._Others1 = value
            End Set
        End Property
        
        Public Property TDSFileBookEntry() As String
            Get
                Return Me._TDSFileBookEntry
            End Get
            Set
                Me._TDSFileBookEntry = value
            End Set
        End Property
        
        Public Property MinorHead() As Double
            Get
                Return Me._MinorHead
            End Get
            Set
                Me._MinorHead = value
            End Set
        End Property
        
        Public Property ChSrno() As Double
            Get
                Return Me._ChSrno
            End Get
            Set
                Me._ChSrno = value
            End Set
        End Property
        
        Public Property FeeDep() As Double
            Get
                Return Me._FeeDep
            End Get
            Set
                Me._FeeDep = value
            End Set
        End Property
    End Class
    
    Public Class IncomeDetailsForm15GH
        
        Private _OrgId As String
        
        Private _DeducteeID As String
        
        Private _DeducteeCode As String
        
        Private _FinYear As Integer
        
        Private _IDNumberOrAccountNo As String
        
        Private _NatureOfIncome As String
        
        Private _SectionUnderTaxDeduductible As String
        
        Private _AmtIncomePaid As Double
        
        Private _Quarter As String
        
        Private _FormType As String
        
        Private _RecordType As String
        
        Private _CorrectionType As String
        
        Private _UIDNumber As String
        
        Public Property OrgId() As String
            Get
                Return Me._OrgId
            End Get
            Set
                Me._OrgId = value
            End Set
        End Property
        
        Public Property DeducteeID() As String
            Get
                Return Me._DeducteeID
            End Get
            Set
                Me._DeducteeID = value
            End Set
        End Property
        
        Public Property DeducteeCode() As String
            Get
                Return Me._DeducteeCode
            End Get
            Set
                Me._DeducteeCode = value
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
        
        Public Property IDNumberOrAccountNo() As String
            Get
                Return Me._IDNumberOrAccountNo
            End Get
            Set
                Me._IDNumberOrAccountNo = value
            End Set
        End Property
        
        Public Property NatureOfIncome() As String
            Get
                Return Me._NatureOfIncome
            End Get
            Set
                Me._NatureOfIncome = value
            End Set
        End Property
        
        Public Property SectionUnderTaxDeduductible() As String
            Get
                Return Me._SectionUnderTaxDeduductible
            End Get
            Set
                Me._SectionUnderTaxDeduductible = value
            End Set
        End Property
        
        Public Property AmtIncomePaid() As Double
            Get
                Return Me._AmtIncomePaid
            End Get
            Set
                Me._AmtIncomePaid = value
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
        
        Public Property FormType() As String
            Get
                Return Me._FormType
            End Get
            Set
                Me._FormType = value
            End Set
        End Property
        
        Public Property RecordType() As String
            Get
                Return Me._RecordType
            End Get
            Set
                Me._RecordType = value
            End Set
        End Property
        
        Public Property CorrectionType() As String
            Get
                Return Me._CorrectionType
            End Get
            Set
                Me._CorrectionType = value
            End Set
        End Property
        
        Public Property UIDNumber() As String
            Get
                Return Me._UIDNumber
            End Get
            Set
                Me._UIDNumber = value
            End Set
        End Property
    End Class
End Class
