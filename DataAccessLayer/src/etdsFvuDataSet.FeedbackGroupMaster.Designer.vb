Partial Public Class etdsFvuDataSet
    Public Class EmployeeSuperAnnuationAdditionalRevised
        Public Property OrgId As String
        Public Property Salaryid As String
        Public Property Rowid As String
        Public Property Finyear As Integer
        Public Property WhetherContributionsPaid As String
        Public Property NameSuperannuationFund As String
        Public Property Datefrom As String
        Public Property DateTo As String
        Public Property AmtPrincipalSuper As Double
        Public Property AvgRateTaxProceedingThreeYrs As Double
        Public Property AmtDeductionSuper As Double
        Public Property GrossTotIncome As Double
    End Class
    Public Class Feedback
        Public Property CatId As String
        Public Property SrNo As Integer
        Public Property CdKeyNo As String
        Public Property MachineID As String
        Public Property Name As String
        Public Property FeedbackID As String
        Public Property FeedbackParentId As String
        Public Property ReadStatus As Boolean
        Public Property Subject As String
        Public Property MESSAGE As String
        Public Property DateSent As String
        Public Property Type As String
        Public Property Status As String
        Public Property RepliedOn As String
        Public Property ReferenceNo As String
        Public Property CreateDate As String
        Public Property CreatedBy As String
        Public Property UpdateDate As String
        Public Property UpdatedBy As String
    End Class
    Public Class GroupMaster
        Public Property ID As String
        Public Property Name As String
        Public Property Category As String
        Public Property Remarks As String
    End Class
    Partial Public Class HeadEntryTaxDeposit
        Public Property Orgid As String
        Public Property Challanid As String
        Public Property CreatedBy As String
        Public Property CreatedOn As String
        Public Property LastUpdatedBy As String
        Public Property LastUpdatedOn As String
        Public Property RecState As Byte
        Public Property RecordType As Byte
        Public Property FinYear As Integer
        Public Property ChallanMonth As Integer
        Public Property SectionCode As String
        Public Property FormCode As String
        Public Property TaxDeductedAmount As Double
        Public Property TaxActuallyDeposited As Double
        Public Property IncomeTax As Double
        Public Property Surcharge As Double
        Public Property EducationCess As Double
        Public Property SHEC As Double
        Public Property Interest As Double
        Public Property Others As Double
        Public Property Penalty As Double
        Public Property TotalAmount As Double
        Public Property ChequeNo As String
        Public Property ChallanNo As String
        Public Property ChequeDate As String
    End Class
End Class
