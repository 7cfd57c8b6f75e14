Partial Public Class etdsFvuDataSet
    
    Partial Public Class DeducteeTransactions
        
        Public Property SHECAmtUserLessPres() As Double
            Get
                Return Me._SHECAmtUserLessPres
            End Get
            Set
                Me._SHECAmtUserLessPres = value
            End Set
        End Property
        
        Public Property TDSAmtOrgLessPres() As Double
            Get
                Return Me._TDSAmtOrgLessPres
            End Get
            Set
                Me._TDSAmtOrgLessPres = value
            End Set
        End Property
        
        Public Property SurAmtOrgLessPres() As Double
            Get
                Return Me._SurAmtOrgLessPres
            End Get
            Set
                Me._SurAmtOrgLessPres = value
            End Set
        End Property
        
        Public Property EcessAmtOrgLessPres() As Double
            Get
                Return Me._EcessAmtOrgLessPres
            End Get
            Set
                Me._EcessAmtOrgLessPres = value
            End Set
        End Property
        
        Public Property SHECAmtOrgLessPres() As Double
            Get
                Return Me._SHECAmtOrgLessPres
            End Get
            Set
                Me._SHECAmtOrgLessPres = value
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
        
        Public Property CreatedBy() As String
            Get
                Return Me._CreatedBy
            End Get
            Set
                Me._CreatedBy = value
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
        
        Public Property ReportStatus() As Integer
            Get
                Return Me._ReportStatus
            End Get
            Set
                Me._ReportStatus = value
            End Set
        End Property
        
        Public Property Reliefreturn() As Integer
            Get
                Return Me._Reliefreturn
            End Get
            Set
                Me._Reliefreturn = value
            End Set
        End Property
        
        Public Property Annuxre() As String
            Get
                Return Me._Annuxre
            End Get
            Set
                Me._Annuxre = value
            End Set
        End Property
        
        Public Property DD_Fvu_lineno() As Double
            Get
                Return Me._DD_Fvu_lineno
            End Get
            Set
                Me._DD_Fvu_lineno = value
            End Set
        End Property
        
        Public Property DD_FVU_ch_sequenceno() As Double
            Get
                Return Me._DD_FVU_ch_sequenceno
            End Get
            Set
                Me._DD_FVU_ch_sequenceno = value
            End Set
        End Property
        
        Public Property DD_FVU_dd_sequenceno() As Double
            Get
                Return Me._DD_FVU_dd_sequenceno
            End Get
            Set
                Me._DD_FVU_dd_sequenceno = value
            End Set
        End Property
        
        Public Property DD_fvu_returnver() As Double
            Get
                Return Me._DD_fvu_returnver
            End Get
            Set
                Me._DD_fvu_returnver = value
            End Set
        End Property
        
        Public Property DDqtr() As Double
            Get
                Return Me._DDqtr
            End Get
            Set
                Me._DDqtr = value
            End Set
        End Property
        
        Public Property DD_status_indicator() As Double
            Get
                Return Me._DD_status_indicator
            End Get
            Set
                Me._DD_status_indicator = value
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
        
        Public Property DTAmtFlag() As String
            Get
                Return Me._DTAmtFlag
            End Get
            Set
                Me._DTAmtFlag = value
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
        
        Public Property TorgRate() As Double
            Get
                Return Me._TorgRate
            End Get
            Set
                Me._TorgRate = value
            End Set
        End Property
        
        Public Property DDTypeT() As Double
            Get
                Return Me._DDTypeT
            End Get
            Set
                Me._DDTypeT = value
            End Set
        End Property
        
        Public Property DDNameT() As String
            Get
                Return Me._DDNameT
            End Get
            Set
                Me._DDNameT = value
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
        
        Public Property SurCheck2() As Boolean
            Get
                Return Me._SurCheck2
            End Get
            Set
                Me._SurCheck2 = value
            End Set
        End Property
        
        Public Property SurCheck3() As Boolean
            Get
                Return Me._SurCheck3
            End Get
            Set
                Me._SurCheck3 = value
            End Set
        End Property
        
        Public Property BulkUpdFlag() As Double
            Get
                Return Me._BulkUpdFlag
            End Get
            Set
                Me._BulkUpdFlag = value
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
    End Class
    
    Partial Public Class DeducteeTransactions2013
        
        Private _Orgid As String
        
        Private _Transactionid As String
        
        Private _Challanid As String
        
        Private _DeducteeId As String
        
        Private _SectionCode As String
        
        Private _Finyear As Integer
        
        Private _RecState As Byte
        
        Private _RecordType As Byte
        
        Private _posted As String
        
        Private _DatePosted As String
        
        Private _Option1 As String
        
        Private _PaymentAmount As Double
        
        Private _DateTaxDeducted As String
        
        Private _DateAmountPaid As String
        
        Private _BookEntry As Boolean
        
        Private _SurchargeCheck As Boolean
        
        Private _TDSRateOriginal As Decimal
        
        Private _SurchargeRateOriginal As Decimal
        
        Private _ECRateOriginal As Decimal
        
        Private _SHECRateOriginal As Decimal
        
        Private _TDSRateUser As Decimal
        
        Private _SurchargeRateUser As Decimal
        
        Private _ECRateUser As Decimal
        
        Private _SHECRateUser As Decimal
        
        Private _TDSAmtOriginal As Double
        
        Private _SurchargeAmtOriginal As Double
        
        Private _ECAmtOriginal As Double
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property Orgid() As String
            Get
                Return Me._Orgid
            End Get
            Set
                Me._Orgid = value
            End Set
        End Property
        
        Public Property Transactionid() As String
            Get
                Return Me._Transactionid
            End Get
            Set
                Me._Transactionid = value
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
        
        Public Property DeducteeId() As String
            Get
                Return Me._DeducteeId
            End Get
            Set
                Me._DeducteeId = value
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
        
        Public Property Finyear() As Integer
            Get
                Return Me._Finyear
            End Get
            Set
                Me._Finyear = value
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
        
        Public Property posted() As String
            Get
                Return Me._posted
            End Get
            Set
                Me._posted = value
            End Set
        End Property
        
        Public Property DatePosted() As String
            Get
                Return Me._DatePosted
            End Get
            Set
                Me._DatePosted = value
            End Set
        End Property
        
        Public Property Option1() As String
            Get
                Return Me._Option1
            End Get
            Set
                Me._Option1 = value
            End Set
        End Property
        
        Public Property PaymentAmount() As Double
            Get
                Return Me._PaymentAmount
            End Get
            Set
                Me._PaymentAmount = value
            End Set
        End Property
        
        Public Property DateTaxDeducted() As String
            Get
                Return Me._DateTaxDeducted
            End Get
            Set
                Me._DateTaxDeducted = value
            End Set
        End Property
        
        Public Property DateAmountPaid() As String
            Get
                Return Me._DateAmountPaid
            End Get
            Set
                Me._DateAmountPaid = value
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
        
        Public Property SurchargeCheck() As Boolean
            Get
                Return Me._SurchargeCheck
            End Get
            Set
                Me._SurchargeCheck = value
            End Set
        End Property
        
        Public Property TDSRateOriginal() As Decimal
            Get
                Return Me._TDSRateOriginal
            End Get
            Set
                Me._TDSRateOriginal = value
            End Set
        End Property
        
        Public Property SurchargeRateOriginal() As Decimal
            Get
                Return Me._SurchargeRateOriginal
            End Get
            Set
                Me._SurchargeRateOriginal = value
            End Set
        End Property
        
        Public Property ECRateOriginal() As Decimal
            Get
                Return Me._ECRateOriginal
            End Get
            Set
                Me._ECRateOriginal = value
            End Set
        End Property
        
        Public Property SHECRateOriginal() As Decimal
            Get
                Return Me._SHECRateOriginal
            End Get
            Set
                Me._SHECRateOriginal = value
            End Set
        End Property
        
        Public Property TDSRateUser() As Decimal
            Get
                Return Me._TDSRateUser
            End Get
            Set
                Me._TDSRateUser = value
            End Set
        End Property
        
        Public Property SurchargeRateUser() As Decimal
            Get
                Return Me._SurchargeRateUser
            End Get
            Set
                Me._SurchargeRateUser = value
            End Set
        End Property
        
        Public Property ECRateUser() As Decimal
            Get
                Return Me._ECRateUser
            End Get
            Set
                Me._ECRateUser = value
            End Set
        End Property
        
        Public Property SHECRateUser() As Decimal
            Get
                Return Me._SHECRateUser
            End Get
            Set
                Me._SHECRateUser = value
            End Set
        End Property
        
        Public Property TDSAmtOriginal() As Double
            Get
                Return Me._TDSAmtOriginal
            End Get
            Set
                Me._TDSAmtOriginal = value
            End Set
        End Property
        
        Public Property SurchargeAmtOriginal() As Double
            Get
                Return Me._SurchargeAmtOriginal
            End Get
            Set
                Me._SurchargeAmtOriginal = value
            End Set
        End Property
        
        Public Property ECAmtOriginal() As Double
            Get
                Return Me._ECAmtOriginal
            End Get
            Set
                Me._ECAmtOriginal = value
            End Set
        End Property
        
    End Class
    
End Class
