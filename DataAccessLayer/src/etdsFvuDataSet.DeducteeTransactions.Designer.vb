Partial Public Class etdsFvuDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DeducteeTransactions
        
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
        
        Private _SHECAmtOriginal As Double
        
        Private _TotalAmtOriginal As Double
        
        Private _TDSAmtUser As Double
        
        Private _SurchargeAmtUser As Double
        
        Private _ECAmtUser As Double
        
        Private _SHECAmtUser As Double
        
        Private _TotalAmtUser As Double
        
        Private _Interest As Double
        
        Private _PaymentDesc As String
        
        Private _FormCode As String
        
        Private _ExpenseCapitalOutgo As Double
        
        Private _AmtTaxDeductedPresRate As Double
        
        Private _AmtTaxDeductedLessPresRate As Double
        
        Private _TotalTaxDeductedorCollected As Double
        
        Private _TotalTaxdeposited As Double
        
        Private _ReasonforNonDeduction As String
        
        Private _TotalValueofPurchase As Double
        
        Private _TDSRateUserLessPres As Decimal
        
        Private _SurRateUserLessPres As Decimal
        
        Private _EcessRateUserLessPres As Decimal
        
        Private _SHECRateUserLessPres As Decimal
        
        Private _TDSRateOrgLessPres As Decimal
        
        Private _SurRateOrgLessPres As Decimal
        
        Private _EcessRateOrgLessPres As Decimal
        
        Private _SHECRateOrgLessPres As Decimal
        
        Private _TDSAmtUserLessPres As Double
        
        Private _SurAmtUserLessPres As Double
        
        Private _EcessAmtUserLessPres As Double
        
        Private _SHECAmtUserLessPres As Double
        
        Private _TDSAmtOrgLessPres As Double
        
        Private _SurAmtOrgLessPres As Double
        
        Private _EcessAmtOrgLessPres As Double
        
        Private _SHECAmtOrgLessPres As Double
        
        Private _FlagRevised As Byte
        
        Private _Flagtype As Byte
        
        Private _CreatedBy As String
        
        Private _Createdon As String
        
        Private _LastUpdatedBy As String
        
        Private _LastUpdatedOn As String
        
        Private _ReportStatus As Integer
        
        Private _Reliefreturn As Integer
        
        Private _Annuxre As String
        
        Private _DD_Fvu_lineno As Double
        
        Private _DD_FVU_ch_sequenceno As Double
        
        Private _DD_FVU_dd_sequenceno As Double
        
        Private _DD_fvu_returnver As Double
        
        Private _DDqtr As Double
        
        Private _DD_status_indicator As Double
        
        Private _RecordFlag As String
        
        Private _DTAmtFlag As String
        
        Private _PanUpdateFlag As String
        
        Private _TorgRate As Double
        
        Private _DDTypeT As Double
        
        Private _DDNameT As String
        
        Private _PanCountUpdate As Double
        
        Private _SurCheck2 As Boolean
        
        Private _SurCheck3 As Boolean
        
        Private _BulkUpdFlag As Double
        
        Private _FVUMode As String
        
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
        
        Public Property SHECAmtOriginal() As Double
            Get
                Return Me._SHECAmtOriginal
            End Get
            Set
                Me._SHECAmtOriginal = value
            End Set
        End Property
        
        Public Property TotalAmtOriginal() As Double
            Get
                Return Me._TotalAmtOriginal
            End Get
            Set
                Me._TotalAmtOriginal = value
            End Set
        End Property
        
        Public Property TDSAmtUser() As Double
            Get
                Return Me._TDSAmtUser
            End Get
            Set
                Me._TDSAmtUser = value
            End Set
        End Property
        
        Public Property SurchargeAmtUser() As Double
            Get
                Return Me._SurchargeAmtUser
            End Get
            Set
                Me._SurchargeAmtUser = value
            End Set
        End Property
        
        Public Property ECAmtUser() As Double
            Get
                Return Me._ECAmtUser
            End Get
            Set
                Me._ECAmtUser = value
            End Set
        End Property
        
        Public Property SHECAmtUser() As Double
            Get
                Return Me._SHECAmtUser
            End Get
            Set
                Me._SHECAmtUser = value
            End Set
        End Property
        
        Public Property TotalAmtUser() As Double
            Get
                Return Me._TotalAmtUser
            End Get
            Set
                Me._TotalAmtUser = value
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
        
        Public Property PaymentDesc() As String
            Get
                Return Me._PaymentDesc
            End Get
            Set
                Me._PaymentDesc = value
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
        
        Public Property ExpenseCapitalOutgo() As Double
            Get
                Return Me._ExpenseCapitalOutgo
            End Get
            Set
                Me._ExpenseCapitalOutgo = value
            End Set
        End Property
        
        Public Property AmtTaxDeductedPresRate() As Double
            Get
                Return Me._AmtTaxDeductedPresRate
            End Get
            Set
                Me._AmtTaxDeductedPresRate = value
            End Set
        End Property
        
        Public Property AmtTaxDeductedLessPresRate() As Double
            Get
                Return Me._AmtTaxDeductedLessPresRate
            End Get
            Set
                Me._AmtTaxDeductedLessPresRate = value
            End Set
        End Property
        
        Public Property TotalTaxDeductedorCollected() As Double
            Get
                Return Me._TotalTaxDeductedorCollected
            End Get
            Set
                Me._TotalTaxDeductedorCollected = value
            End Set
        End Property
        
        Public Property TotalTaxdeposited() As Double
            Get
                Return Me._TotalTaxdeposited
            End Get
            Set
                Me._TotalTaxdeposited = value
            End Set
        End Property
        
        Public Property ReasonforNonDeduction() As String
            Get
                Return Me._ReasonforNonDeduction
            End Get
            Set
                Me._ReasonforNonDeduction = value
            End Set
        End Property
        
        Public Property TotalValueofPurchase() As Double
            Get
                Return Me._TotalValueofPurchase
            End Get
            Set
                Me._TotalValueofPurchase = value
            End Set
        End Property
        
        Public Property TDSRateUserLessPres() As Decimal
            Get
                Return Me._TDSRateUserLessPres
            End Get
            Set
                Me._TDSRateUserLessPres = value
            End Set
        End Property
        
        Public Property SurRateUserLessPres() As Decimal
            Get
                Return Me._SurRateUserLessPres
            End Get
            Set
                Me._SurRateUserLessPres = value
            End Set
        End Property
        
        Public Property EcessRateUserLessPres() As Decimal
            Get
                Return Me._EcessRateUserLessPres
            End Get
            Set
                Me._EcessRateUserLessPres = value
            End Set
        End Property
        
        Public Property SHECRateUserLessPres() As Decimal
            Get
                Return Me._SHECRateUserLessPres
            End Get
            Set
                Me._SHECRateUserLessPres = value
            End Set
        End Property
        
        Public Property TDSRateOrgLessPres() As Decimal
            Get
                Return Me._TDSRateOrgLessPres
            End Get
            Set
                Me._TDSRateOrgLessPres = value
            End Set
        End Property
        
        Public Property SurRateOrgLessPres() As Decimal
            Get
                Return Me._SurRateOrgLessPres
            End Get
            Set
                Me._SurRateOrgLessPres = value
            End Set
        End Property
        
        Public Property EcessRateOrgLessPres() As Decimal
            Get
                Return Me._EcessRateOrgLessPres
            End Get
            Set
                Me._EcessRateOrgLessPres = value
            End Set
        End Property
        
        Public Property SHECRateOrgLessPres() As Decimal
            Get
                Return Me._SHECRateOrgLessPres
            End Get
            Set
                Me._SHECRateOrgLessPres = value
            End Set
        End Property
        
        Public Property TDSAmtUserLessPres() As Double
            Get
                Return Me._TDSAmtUserLessPres
            End Get
            Set
                Me._TDSAmtUserLessPres = value
            End Set
        End Property
        
        Public Property SurAmtUserLessPres() As Double
            Get
                Return Me._SurAmtUserLessPres
            End Get
            Set
                Me._SurAmtUserLessPres = value
            End Set
        End Property
        
        Public Property EcessAmtUserLessPres() As Double
            Get
                Return Me._EcessAmtUserLessPres
            End Get
            Set
                Me._EcessAmtUserLessPres = value
            End Set
        End Property
        
    End Class
    
End Class
