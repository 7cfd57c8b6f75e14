' Holds one challan record as a flat set of public String fields, which Json.NET reads and writes
' by member name.
Imports Newtonsoft.Json

Public Class ChallanData
    Public assessmentYear As String
    ''' <summary>
    ''' Amounts, like the dates, are kept as raw text, so callers must parse them before any
    ''' arithmetic or comparison.
    ''' </summary>
    Public basicTax As String
    Public bsrCode As String
    Public challanNum As String
    Public createdDt As String
    Public crnExpDt As String
    Public eduCess As String
    Public interest As String
    Public itnsNum As String
    Public majorHead As String
    Public minorHead As String
    Public others As String
    Public paymentDt As String
    Public penalty As String
    Public secCd As String
    Public secDesc As String
    Public successFlag As String
    Public surCharge As String
    Public tenderDt As String
    Public totalAmt As String
    Public bankName As String
    Public paymentMode As String
    Public status As String
End Class
