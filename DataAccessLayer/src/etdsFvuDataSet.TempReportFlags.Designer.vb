Partial Public Class etdsFvuDataSet

    Partial Public Class DDTransactionTempReport

        Public Property SHECAmtUserLessPres As Double
        Public Property TDSAmtOrgLessPres As Double
        Public Property SurAmtOrgLessPres As Double
        Public Property EcessAmtOrgLessPres As Double
        Public Property SHECAmtOrgLessPres As Double
        Public Property FlagRevised As Byte
        Public Property Flagtype As Byte
        Public Property CreatedBy() As String
        Public Property Createdon() As String
        Public Property LastUpdatedBy() As String
        Public Property LastUpdatedOn() As String
        Public Property ReportStatus() As Integer
        Public Property Reliefreturn() As Integer
        Public Property Annuxre As String
        Public Property DD_Fvu_lineno As Double
        Public Property DD_FVU_ch_sequenceno As Double
        Public Property DD_FVU_dd_sequenceno As Double
        Public Property DD_fvu_returnver As Double
        Public Property DDqtr As Double
        Public Property DD_status_indicator As Double
        Public Property RecordFlag As String
        Public Property DTAmtFlag As String
        Public Property PanUpdateFlag As String
        Public Property TorgRate As Double
        Public Property DDTypeT As Double
        Public Property DDNameT As String
        Public Property PanCountUpdate As Double
        Public Property SurCheck2 As Boolean
        Public Property SurCheck3 As Boolean
        Public Property BulkUpdFlag As Double
        Public Property FVUMode As String
    End Class

    Partial Public Class DDTransactionTempReport2013

        Public Sub New()

        End Sub

        Public Property Orgid As String
        Public Property Transactionid As String
        Public Property Challanid As String
        Public Property DeducteeId As String
        Public Property SectionCode As String
        Public Property Finyear As Integer
        Public Property RecState As Byte
        Public Property RecordType As Byte
        Public Property posted As String
        Public Property DatePosted As String
        Public Property Option1 As String
        Public Property PaymentAmount As Double
        Public Property DateTaxDeducted As String
        Public Property DateAmountPaid As String
        Public Property BookEntry As Boolean
        Public Property SurchargeCheck As Boolean
        Public Property TDSRateOriginal As Decimal
        Public Property SurchargeRateOriginal As Decimal
        Public Property ECRateOriginal As Decimal
        Public Property SHECRateOriginal As Decimal
        Public Property TDSRateUser As Decimal
        Public Property SurchargeRateUser As Decimal
        Public Property ECRateUser As Decimal
        Public Property SHECRateUser As Decimal
        Public Property TDSAmtOriginal As Double
        Public Property SurchargeAmtOriginal As Double
        Public Property ECAmtOriginal As Double

    End Class

End Class
