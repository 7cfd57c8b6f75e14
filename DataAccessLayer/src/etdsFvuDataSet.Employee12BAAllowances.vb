' Holds plain data classes nested in the partial etdsFvuDataSet class, made only of
' auto-implemented properties and empty parameterless constructors. They run no logic or
' validation, so callers create an instance and set each property one by one. Because
' DeducteeTransactionsRevised and EmployeeAllowancesRevised are declared Partial, their members
' here combine with any other declaration of the same class.
Partial Public Class etdsFvuDataSet

    Partial Class DeducteeTransactionsRevised
        ''' <summary>
        ''' Unset Double properties read 0, String ones Nothing and Boolean ones False, so an unset
        ''' field looks the same as a real zero or false.
        ''' </summary>
        Public Property TotalTaxdeposited As Double
        Public Property ReasonforNonDeduction As String
        Public Property TotalValueofPurchase As Double
        ''' <summary>
        ''' The rates are Decimal but the amounts below are Double, and a Decimal times a Double
        ''' gives a Double, so the Decimal precision of a rate is not kept in an amount worked out
        ''' from it.
        ''' </summary>
        Public Property TDSRateUserLessPres As Decimal
        Public Property SurRateUserLessPres As Decimal
        Public Property EcessRateUserLessPres As Decimal
        Public Property SHECRateUserLessPres As Decimal
        Public Property TDSRateOrgLessPres As Decimal
        Public Property SurRateOrgLessPres As Decimal
        Public Property EcessRateOrgLessPres As Decimal
        Public Property SHECRateOrgLessPres As Decimal
        Public Property TDSAmtUserLessPres As Double
        Public Property SurAmtUserLessPres As Double
        Public Property EcessAmtUserLessPres As Double
        Public Property SHECAmtUserLessPres As Double
        Public Property TDSAmtOrgLessPres As Double
        Public Property SurAmtOrgLessPres As Double
        Public Property EcessAmtOrgLessPres As Double
        Public Property SHECAmtOrgLessPres As Double
        ''' <summary>
        ''' Both flags are Byte, so only 0 to 255 fit; converting an Integer such as 300 into one
        ''' throws an OverflowException.
        ''' </summary>
        Public Property FlagRevised As Byte
        Public Property Flagtype As Byte
        Public Property CreatedBy As String
        ''' <summary>
        ''' The created and updated stamps are plain strings, so their format is whatever callers
        ''' write, and comparing them compares text.
        ''' </summary>
        Public Property Createdon As String
        Public Property LastUpdatedBy As String
        Public Property LastUpdatedOn As String
        Public Property ReportStatus As Integer
        Public Property Reliefreturn As Integer
        Public Property Annuxre As String
        ''' <summary>
        ''' These values are stored as Double, so a caller that needs a whole number must convert
        ''' and round it.
        ''' </summary>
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
        Public Property PanNoRv As String
        Public Property Surcheck2 As Boolean
        Public Property Surcheck3 As Boolean
        Public Property CertificateNo As String
        Public Property TDSDTAARate As String
        Public Property Natureofremittance As String
        Public Property UNIACKNO As String
        Public Property CountryMade As String
        Public Property EmailId As String
        Public Property DedAddress As String
        Public Property DedContact As String
        Public Property DedTIN As String
        Public Property FVUMode As String
        Public Property PermanentEstablishment As String
        Public Property IsDeducteeResident As String
        Public Property AmtPaidExeedOneCrore As Double
        Public Property AmtPaidExeedTwentyLakh As Double
        Public Property IsNotFiledThreePreceeding As String
        Public Property SurCheck4 As Boolean
        Public Property SurCheck5 As Boolean
        Public Property IsTDSliable27EQ As Boolean
    End Class

    ''' <summary>
    ''' The empty public constructor has the same effect as the implicit one, so new objects start
    ''' with every property at its default.
    ''' </summary>
    Class Employee12BADetails
        Public Sub New()
        End Sub
        Public Property OrgId As String
        Public Property Empid As String
        ''' <summary>
        ''' Finyear is Integer here but FinYear is Double in EmployeeAllowances, so copying a year
        ''' into this class is a narrowing conversion that rounds.
        ''' </summary>
        Public Property Finyear As Integer
        Public Property SNO As Integer
        Public Property PerquisitesName As String
        Public Property ValueofPerq As Double
        Public Property AmtRecovered As Double
        Public Property AmtChargeable As Double
        ''' <summary>
        ''' SnOrder is a Double kept separately from the Integer SNO, so the two can differ.
        ''' </summary>
        Public Property SnOrder As Double
    End Class

    Class Employee12BAOthers
        Public Sub New()
        End Sub
        Public Property OrgId As String
        Public Property Empid As String
        Public Property Finyear As Integer
        Public Property TaxPaidEmployer As Double
        Public Property DateofPayGov As String
        Public Property EmployerCompany As Integer
    End Class

    ''' <summary>
    ''' The same properties as Employee12BADetails except SNO, so copying between them leaves SNO
    ''' unset.
    ''' </summary>
    Class Employee12BAOthersBenefit
        Public Sub New()
        End Sub
        Public Property OrgId As String
        Public Property Empid As String
        Public Property Finyear As Integer
        Public Property PerquisitesName As String
        Public Property ValueofPerq As Double
        Public Property AmtRecovered As Double
        Public Property AmtChargeable As Double
        Public Property SnOrder As Double
    End Class

    Class EmployeeAllowances
        Public Sub New()
        End Sub
        Public Property Orgid As String
        Public Property Salaryid As String
        Public Property Rowid As String
        Public Property FinYear As Double
        Public Property AllDesc As String
        Public Property AllAmt As Double
        Public Property RecordFlag As String
        Public Property ExemptSection As String
        Public Property Section As String
    End Class

    Partial Class EmployeeAllowancesRevised
        Public Sub New()
        End Sub
        ''' <summary>
        ''' These five properties match the first five of EmployeeAllowances in name and type, so
        ''' values copy across without conversion.
        ''' </summary>
        Public Property Orgid As String
        Public Property Salaryid As String
        Public Property Rowid As String
        Public Property FinYear As Double
        Public Property AllDesc As String
    End Class

End Class
