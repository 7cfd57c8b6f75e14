Partial Public Class etdsFvuDataSet
	Inherits Global.System.Data.DataSet

    Public Class OrgTDSDetail
        Public Property Orgid() As String
        Public Property PAN() As String
        Public Property TAN() As String
        Public Property TDSCircle() As String
        Public Property PFType() As String
        Public Property AssessingOfficer() As String
        Public Property AODesignation() As String
        Public Property Status() As String
        Public Property ChanAddResPerson() As Boolean
        Public Property ChangedAddLastRet() As Boolean
        Public Property Mob() As String
        Public Property Fax() As String
        Public Property Phno() As String
        Public Property stdcode() As String
        Public Property RecordFlag() As String
        Public Property TANReg() As String
        Public Property Altstdcode() As String
        Public Property AltPhno() As String
        Public Property AltEmailId() As String
    End Class

    Public Class OrgTDSDetailRevised
        Public Property Orgid() As String
        Public Property PAN() As String
        Public Property TAN() As String
        Public Property TDSCircle() As String
        Public Property PFType() As String
        Public Property AssessingOfficer() As String
        Public Property AODesignation() As String
        Public Property Status() As String
        Public Property ChanAddResPerson() As Boolean
        Public Property ChangedAddLastRet() As Boolean
        Public Property Mob() As String
        Public Property Fax() As String
        Public Property Phno() As String
        Public Property stdcode() As String
        Public Property RecordFlag() As String
        Public Property Quarter() As Double
        Public Property Finyear() As Double
        Public Property TANReg() As String
        Public Property Altstdcode() As String
        Public Property AltPhno() As String
        Public Property AltEmailId() As String
    End Class

    Public Class pickcode
        Public Property PickItemId() As System.Guid
        Public Property PickId() As System.Guid
        Public Property PickCode() As Integer
        Public Property Text() As String
        Public Property Order1() As Integer
        Public Property ItemValue() As String
        Public Property SysCode() As Integer
    End Class

    Public Class PreviousTokenNo
        Public Property OrgId() As String
        Public Property TokenNo() As String
        Public Property FormCode() As String
        Public Property SelFlag() As String
        Public Property Finyear() As Integer
        Public Property Quarter() As String
        Public Property ID() As Integer
    End Class

    Public Class TableForm15GH
        Public Property OrgId() As String
        Public Property DeducteeID() As String
        Public Property DeducteeCode() As String
        Public Property UIDNumber() As String
        Public Property WhetherIncomeTax() As Double
        Public Property FinYear() As Integer
        Public Property EstIncome() As Double
        Public Property EstTotalIncome() As Double
        Public Property TotalForm15G() As Integer
        Public Property AggregateAmt15G() As Double
        Public Property DeclarationDate() As String
        Public Property AmtIncomePaid() As Double
        Public Property IncomePaidDate() As String
        Public Property Quarter() As String
        Public Property FormType() As String
        Public Property RecordType() As String
        Public Property CorrectionType() As String
        Public Property Ifyeslatestassessmentyear() As String
    End Class
End Class
