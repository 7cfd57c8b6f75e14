Partial Public Class etdsFvuDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DeducteeTransactions2013
        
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
        Private _FlagRevised As Byte
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Flagtype As Byte
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _CreatedBy As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Createdon As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _LastUpdatedBy As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _LastUpdatedOn As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _ReportStatus As Integer
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Reliefreturn As Integer
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Annuxre As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DDqtr As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DD_status_indicator As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _RecordFlag As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DTAmtFlag As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _PanUpdateFlag As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TorgRate As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DDTypeT As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DDNameT As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _PanCountUpdate As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurCheck2 As Boolean
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurCheck3 As Boolean
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _CertificateNo As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _TDSDTAARate As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Natureofremittance As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _UNIACKNO As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _CountryMade As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DD_Fvu_lineno As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DD_FVU_ch_sequenceno As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DD_FVU_dd_sequenceno As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _BulkUpdFlag As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _EmailId As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DedAddress As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DedContact As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DedTIN As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _FVUMode As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _PermanentEstablishment As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _IsDeducteeResident As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _AmtPaidExeedOneCrore As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _AmtPaidExeedTwentyLakh As Double
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _IsNotFiledThreePreceeding As String
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurCheck4 As Boolean
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SurCheck5 As Boolean
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _IsTDSliable27EQ As Boolean
        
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
        
        Public Property CertificateNo() As String
            Get
                Return Me._CertificateNo
            End Get
            Set
                Me._CertificateNo = value
            End Set
        End Property
        
        Public Property TDSDTAARate() As String
            Get
                Return Me._TDSDTAARate
            End Get
            Set
                Me._TDSDTAARate = value
            End Set
        End Property
        
        Public Property Natureofremittance() As String
            Get
                Return Me._Natureofremittance
            End Get
            Set
                Me._Natureofremittance = value
            End Set
        End Property
        
        Public Property UNIACKNO() As String
            Get
                Return Me._UNIACKNO
            End Get
            Set
                Me._UNIACKNO = value
            End Set
        End Property
        
        Public Property CountryMade() As String
            Get
                Return Me._CountryMade
            End Get
            Set
                Me._CountryMade = value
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
        
        Public Property BulkUpdFlag() As Double
            Get
                Return Me._BulkUpdFlag
            End Get
            Set
                Me._BulkUpdFlag = value
            End Set
        End Property
        
        Public Property EmailId() As String
            Get
                Return Me._EmailId
            End Get
            Set
                Me._EmailId = value
            End Set
        End Property
        
        Public Property DedAddress() As String
            Get
                Return Me._DedAddress
            End Get
            Set
                Me._DedAddress = value
            End Set
        End Property
        
        Public Property DedContact() As String
            Get
                Return Me._DedContact
            End Get
            Set
                Me._DedContact = value
            End Set
        End Property
        
        Public Property DedTIN() As String
            Get
                Return Me._DedTIN
            End Get
            Set
                Me._DedTIN = value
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
        
        Public Property PermanentEstablishment() As String
            Get
                Return Me._PermanentEstablishment
            End Get
            Set
                Me._PermanentEstablishment = value
            End Set
        End Property
        
        Public Property IsDeducteeResident() As String
            Get
                Return Me._IsDeducteeResident
            End Get
            Set
                Me._IsDeducteeResident = value
            End Set
        End Property
        
        Public Property AmtPaidExeedOneCrore() As Double
            Get
                Return Me._AmtPaidExeedOneCrore
            End Get
            Set
                Me._AmtPaidExeedOneCrore = value
            End Set
        End Property
        
        Public Property AmtPaidExeedTwentyLakh() As Double
            Get
                Return Me._AmtPaidExeedTwentyLakh
            End Get
            Set
                Me._AmtPaidExeedTwentyLakh = value
            End Set
        End Property
        
        Public Property IsNotFiledThreePreceeding() As String
            Get
                Return Me._IsNotFiledThreePreceeding
            End Get
            Set
                Me._IsNotFiledThreePreceeding = value
            End Set
        End Property
        
        Public Property SurCheck4() As Boolean
            Get
                Return Me._SurCheck4
            End Get
            Set
                Me._SurCheck4 = value
            End Set
        End Property
        
        Public Property SurCheck5() As Boolean
            Get
                Return Me._SurCheck5
            End Get
            Set
                Me._SurCheck5 = value
            End Set
        End Property
        
        Public Property IsTDSliable27EQ() As Boolean
            Get
                Return Me._IsTDSliable27EQ
            End Get
            Set
                Me._IsTDSliable27EQ = value
            End Set
        End Property
        
    End Class
    
End Class
