''' <summary>
''' Groups one organization's batch, deductor and responsible-person details as plain read-write
''' auto-properties with no logic or validation, so the values can be set and read in any order. Any
''' checking has to happen in the code that fills or reads the object.
''' </summary>
Public Class OrganizationMaster
    Public Property OrgId As String
    ''' <summary>
    ''' Int16 caps the line number at 32767, and an unassigned value reads as 0.
    ''' </summary>
    Public Property LineNumber As Int16
    Public Property RecordType As String
    ''' <summary>
    ''' Unassigned Int32 properties read as 0, so a stored 0 cannot be told apart from a value never
    ''' set.
    ''' </summary>
    Public Property BatchNumber As Int32
    Public Property ChallanCount As Int32
    Public Property FormNumber As String
    Public Property TransactionType As String
    Public Property BatchUpdationIndicator As String
    Public Property OriginalTokenNumber As String
    Public Property PreviousTokenNumber As String
    Public Property TAN As String
    Public Property PAN As String
    Public Property AssessmentYear As Int32
    Public Property TaxYear As Int32
    Public Property Period As String
    Public Property DeductorName As String
    Public Property DeductorCountryName As String
    Public Property DeductorAddress1 As String
    Public Property DeductorAddress2 As String
    Public Property DeductorAddress3 As String
    Public Property DeductorAddress4 As String
    Public Property DeductorAddress5 As String
    ''' <summary>
    ''' Codes held as Int16 numbers lose any leading zeros, so "07" is stored as 7.
    ''' </summary>
    Public Property DeductorStateCode As Int16
    ''' <summary>
    ''' As an Int32, a pincode also drops leading zeros.
    ''' </summary>
    Public Property DeductorPincode As Int32
    Public Property DeductorEmail As String
    Public Property DeductorCountryCode As Int16
    Public Property DeductorContactNumber As String
    Public Property DeductorType As String
    Public Property ResponsiblePersonName As String
    Public Property ResponsiblePersonDesignation As String
    Public Property ResponsibleCountryName As String
    Public Property ResponsiblePersonAddress1 As String
    Public Property ResponsiblePersonAddress2 As String
    Public Property ResponsiblePersonAddress3 As String
    Public Property ResponsiblePersonAddress4 As String
    Public Property ResponsiblePersonAddress5 As String
    Public Property ResponsiblePersonState As Int16
    Public Property ResponsiblePersonPIN As Int32
    Public Property ResponsiblePersonEmail As String
    Public Property ResponsiblePersonCountryCode As Int16
    Public Property ResponsiblePersonContactNumber As String
    ''' <summary>
    ''' Decimal keeps exact base-10 digits, unlike Double, and starts at 0.
    ''' </summary>
    Public Property BatchTotalDeposit As Decimal
    Public Property RegularStatementFiled As String
    Public Property ResponsiblePersonPAN As String
    Public Property MinistryName As String
    Public Property MinistryNameOthers As String
    Public Property GSTN As String
    Public Property AIN As String
    ''' <summary>
    ''' Filing dates are kept as strings, so no date parsing or format check happens here, and an
    ''' unset date is Nothing.
    ''' </summary>
    Public Property DateOfFiling As String
    Public Property PDateOfFiling As String
End Class
