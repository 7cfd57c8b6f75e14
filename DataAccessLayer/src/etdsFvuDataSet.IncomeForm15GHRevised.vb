' Adds to the partial class a nested type whose auto-implemented properties carry one income
' record's values, with no validation or behaviour of its own.
Partial Public Class etdsFvuDataSet

    Public Class IncomeDetailsForm15GHRevised
        Public Property OrgId As String
        Public Property DeducteeID As String
        Public Property DeducteeCode As String
        Public Property FinYear As Integer
        Public Property IDNumberOrAccountNo As String
        Public Property NatureOfIncome As String
        Public Property SectionUnderTaxDeduductible As String
        ''' <summary>
        ''' An unset amount reads as 0 and unset strings as Nothing, so a missing amount looks the
        ''' same as zero.
        ''' </summary>
        Public Property AmtIncomePaid As Double
        Public Property Quarter As String
        Public Property FormType As String
        Public Property RecordType As String
        Public Property CorrectionType As String
        Public Property UIDNumber As String
    End Class

End Class
