Partial Public Class etdsFvuDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DDTransactionTempReport
        
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Orgid As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Transactionid As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Challanid As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DeducteeId As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SectionCode As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Finyear As Integer
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _RecState As Byte
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _RecordType As Byte
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _posted As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DatePosted As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Option1 As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _PaymentAmount As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DateTaxDeducted As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DateAmountPaid As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _BookEntry As Boolean
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurchargeCheck As Boolean
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TDSRateOriginal As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurchargeRateOriginal As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _ECRateOriginal As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SHECRateOriginal As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TDSRateUser As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurchargeRateUser As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _ECRateUser As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SHECRateUser As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TDSAmtOriginal As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurchargeAmtOriginal As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _ECAmtOriginal As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SHECAmtOriginal As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TotalAmtOriginal As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TDSAmtUser As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurchargeAmtUser As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _ECAmtUser As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SHECAmtUser As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TotalAmtUser As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Interest As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _PaymentDesc As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _FormCode As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _ExpenseCapitalOutgo As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _AmtTaxDeductedPresRate As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _AmtTaxDeductedLessPresRate As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TotalTaxDeductedorCollected As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TotalTaxdeposited As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _ReasonforNonDeduction As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TotalValueofPurchase As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TDSRateUserLessPres As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurRateUserLessPres As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _EcessRateUserLessPres As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SHECRateUserLessPres As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TDSRateOrgLessPres As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurRateOrgLessPres As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _EcessRateOrgLessPres As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SHECRateOrgLessPres As Decimal
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TDSAmtUserLessPres As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurAmtUserLessPres As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _EcessAmtUserLessPres As Double
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Orgid As String
            Get
                Return Me._Orgid
            End Get
            Set
                Me._Orgid = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Transactionid As String
            Get
                Return Me._Transactionid
            End Get
            Set
                Me._Transactionid = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Challanid As String
            Get
                Return Me._Challanid
            End Get
            Set
                Me._Challanid = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DeducteeId As String
            Get
                Return Me._DeducteeId
            End Get
            Set
                Me._DeducteeId = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SectionCode As String
            Get
                Return Me._SectionCode
            End Get
            Set
                Me._SectionCode = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Finyear As Integer
            Get
                Return Me._Finyear
            End Get
            Set
                Me._Finyear = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RecState As Byte
            Get
                Return Me._RecState
            End Get
            Set
                Me._RecState = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RecordType As Byte
            Get
                Return Me._RecordType
            End Get
            Set
                Me._RecordType = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property posted As String
            Get
                Return Me._posted
            End Get
            Set
                Me._posted = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DatePosted As String
            Get
                Return Me._DatePosted
            End Get
            Set
                Me._DatePosted = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Option1 As String
            Get
                Return Me._Option1
            End Get
            Set
                Me._Option1 = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PaymentAmount As Double
            Get
                Return Me._PaymentAmount
            End Get
            Set
                Me._PaymentAmount = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DateTaxDeducted As String
            Get
                Return Me._DateTaxDeducted
            End Get
            Set
                Me._DateTaxDeducted = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DateAmountPaid As String
            Get
                Return Me._DateAmountPaid
            End Get
            Set
                Me._DateAmountPaid = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BookEntry As Boolean
            Get
                Return Me._BookEntry
            End Get
            Set
                Me._BookEntry = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SurchargeCheck As Boolean
            Get
                Return Me._SurchargeCheck
            End Get
            Set
                Me._SurchargeCheck = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TDSRateOriginal As Decimal
            Get
                Return Me._TDSRateOriginal
            End Get
            Set
                Me._TDSRateOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SurchargeRateOriginal As Decimal
            Get
                Return Me._SurchargeRateOriginal
            End Get
            Set
                Me._SurchargeRateOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ECRateOriginal As Decimal
            Get
                Return Me._ECRateOriginal
            End Get
            Set
                Me._ECRateOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SHECRateOriginal As Decimal
            Get
                Return Me._SHECRateOriginal
            End Get
            Set
                Me._SHECRateOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TDSRateUser As Decimal
            Get
                Return Me._TDSRateUser
            End Get
            Set
                Me._TDSRateUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SurchargeRateUser As Decimal
            Get
                Return Me._SurchargeRateUser
            End Get
            Set
                Me._SurchargeRateUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ECRateUser As Decimal
            Get
                Return Me._ECRateUser
            End Get
            Set
                Me._ECRateUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SHECRateUser As Decimal
            Get
                Return Me._SHECRateUser
            End Get
            Set
                Me._SHECRateUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TDSAmtOriginal As Double
            Get
                Return Me._TDSAmtOriginal
            End Get
            Set
                Me._TDSAmtOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SurchargeAmtOriginal As Double
            Get
                Return Me._SurchargeAmtOriginal
            End Get
            Set
                Me._SurchargeAmtOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ECAmtOriginal As Double
            Get
                Return Me._ECAmtOriginal
            End Get
            Set
                Me._ECAmtOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SHECAmtOriginal As Double
            Get
                Return Me._SHECAmtOriginal
            End Get
            Set
                Me._SHECAmtOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalAmtOriginal As Double
            Get
                Return Me._TotalAmtOriginal
            End Get
            Set
                Me._TotalAmtOriginal = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TDSAmtUser As Double
            Get
                Return Me._TDSAmtUser
            End Get
            Set
                Me._TDSAmtUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SurchargeAmtUser As Double
            Get
                Return Me._SurchargeAmtUser
            End Get
            Set
                Me._SurchargeAmtUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ECAmtUser As Double
            Get
                Return Me._ECAmtUser
            End Get
            Set
                Me._ECAmtUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SHECAmtUser As Double
            Get
                Return Me._SHECAmtUser
            End Get
            Set
                Me._SHECAmtUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalAmtUser As Double
            Get
                Return Me._TotalAmtUser
            End Get
            Set
                Me._TotalAmtUser = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Interest As Double
            Get
                Return Me._Interest
            End Get
            Set
                Me._Interest = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PaymentDesc As String
            Get
                Return Me._PaymentDesc
            End Get
            Set
                Me._PaymentDesc = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FormCode As String
            Get
                Return Me._FormCode
            End Get
            Set
                Me._FormCode = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExpenseCapitalOutgo As Double
            Get
                Return Me._ExpenseCapitalOutgo
            End Get
            Set
                Me._ExpenseCapitalOutgo = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AmtTaxDeductedPresRate As Double
            Get
                Return Me._AmtTaxDeductedPresRate
            End Get
            Set
                Me._AmtTaxDeductedPresRate = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AmtTaxDeductedLessPresRate As Double
            Get
                Return Me._AmtTaxDeductedLessPresRate
            End Get
            Set
                Me._AmtTaxDeductedLessPresRate = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalTaxDeductedorCollected As Double
            Get
                Return Me._TotalTaxDeductedorCollected
            End Get
            Set
                Me._TotalTaxDeductedorCollected = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalTaxdeposited As Double
            Get
                Return Me._TotalTaxdeposited
            End Get
            Set
                Me._TotalTaxdeposited = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReasonforNonDeduction As String
            Get
                Return Me._ReasonforNonDeduction
            End Get
            Set
                Me._ReasonforNonDeduction = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotalValueofPurchase As Double
            Get
                Return Me._TotalValueofPurchase
            End Get
            Set
                Me._TotalValueofPurchase = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TDSRateUserLessPres As Decimal
            Get
                Return Me._TDSRateUserLessPres
            End Get
            Set
                Me._TDSRateUserLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SurRateUserLessPres As Decimal
            Get
                Return Me._SurRateUserLessPres
            End Get
            Set
                Me._SurRateUserLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EcessRateUserLessPres As Decimal
            Get
                Return Me._EcessRateUserLessPres
            End Get
            Set
                Me._EcessRateUserLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SHECRateUserLessPres As Decimal
            Get
                Return Me._SHECRateUserLessPres
            End Get
            Set
                Me._SHECRateUserLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TDSRateOrgLessPres As Decimal
            Get
                Return Me._TDSRateOrgLessPres
            End Get
            Set
                Me._TDSRateOrgLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SurRateOrgLessPres As Decimal
            Get
                Return Me._SurRateOrgLessPres
            End Get
            Set
                Me._SurRateOrgLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EcessRateOrgLessPres As Decimal
            Get
                Return Me._EcessRateOrgLessPres
            End Get
            Set
                Me._EcessRateOrgLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SHECRateOrgLessPres As Decimal
            Get
                Return Me._SHECRateOrgLessPres
            End Get
            Set
                Me._SHECRateOrgLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TDSAmtUserLessPres As Double
            Get
                Return Me._TDSAmtUserLessPres
            End Get
            Set
                Me._TDSAmtUserLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SurAmtUserLessPres As Double
            Get
                Return Me._SurAmtUserLessPres
            End Get
            Set
                Me._SurAmtUserLessPres = value
                
            End Set
        End Property
                  
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EcessAmtUserLessPres As Double
            Get
                Return Me._EcessAmtUserLessPres
            End Get
            Set
                Me._EcessAmtUserLessPres = value
                
            End Set
        End Property
        
    End Class
    
End Class
