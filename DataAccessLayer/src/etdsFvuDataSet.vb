' Nests two plain record classes, each holding one organization's details as auto-implemented
' properties with no validation or logic. The two differ only in that OrganizationMasterRevised
' adds Quarter and drops GroupName. Nothing here converts one into the other, so callers must copy
' fields themselves. Unset properties keep the language defaults: Nothing for strings, 0 for
' numbers and False for booleans.
Partial Public Class etdsFvuDataSet

    ''' <summary>
    ''' Carries GroupName but no Quarter, unlike the revised variant below.
    ''' </summary>
    Public Class OrganizationMaster
        Public Property OrgId() As String

        Public Property OrgName() As String

        Public Property OrgStatus() As Integer

        Public Property OrgType() As String

        Public Property OrgHeld() As Integer

        Public Property Finyear() As Integer

        Public Property FlatNo() As String

        Public Property Premises() As String

        Public Property PostOffice() As String

        Public Property Area() As String

        Public Property City() As String

        ''' <summary>
        ''' Being a Byte, State only accepts 0 to 255, and assigning a larger number throws an
        ''' overflow error.
        ''' </summary>
        Public Property State() As Byte

        ''' <summary>
        ''' Pincode is numeric, so leading zeros are lost, for example "011001" is stored as 11001.
        ''' CitPinCode further down is a string and keeps them.
        ''' </summary>
        Public Property Pincode() As Integer

        Public Property EmailId() As String

        Public Property OrgPassword() As String

        Public Property ArchiveOrg() As Integer

        Public Property CreatedBy() As String

        ''' <summary>
        ''' These audit values are plain strings with no date parsing, so their format is whatever
        ''' the caller writes.
        ''' </summary>
        Public Property Createdon() As String

        Public Property LastUpdatedBy() As String

        Public Property LastUpdatedOn() As String

        Public Property RecState() As Integer

        Public Property ResidentialStatus() As Boolean

        Public Property PAOCode() As String

        Public Property DDOCode() As String

        Public Property MinistryName() As String

        Public Property MinistryNameOther() As String

        ''' <summary>
        ''' PAORegistrationNo is an Integer while DDORegistrationNo is a String, so the two cannot
        ''' be handled the same way.
        ''' </summary>
        Public Property PAORegistrationNo() As Integer

        Public Property DDORegistrationNo() As String

        Public Property CitAddrress() As String

        Public Property CitCity() As String

        Public Property CitPinCode() As String

        Public Property RoundOffSal() As Boolean

        Public Property RoundOffAnx() As Boolean

        Public Property RecordFlag() As String

        Public Property AINCode() As String

        Public Property GroupName() As String

        Public Property GstinNo() As String
    End Class
    ''' <summary>
    ''' Mirrors OrganizationMaster field for field except for the added Quarter and the missing
    ''' GroupName.
    ''' </summary>
    Public Class OrganizationMasterRevised
        Public Property OrgId() As String

        Public Property OrgName() As String

        Public Property OrgStatus() As Integer

        Public Property OrgType() As String

        Public Property OrgHeld() As Integer

        Public Property Finyear() As Integer

        Public Property FlatNo() As String

        Public Property Premises() As String

        Public Property PostOffice() As String

        Public Property Area() As String

        Public Property City() As String

        Public Property State() As Byte

        Public Property Pincode() As Integer

        Public Property EmailId() As String

        Public Property OrgPassword() As String

        Public Property ArchiveOrg() As Integer

        Public Property CreatedBy() As String

        Public Property Createdon() As String

        Public Property LastUpdatedBy() As String

        Public Property LastUpdatedOn() As String

        Public Property RecState() As Integer

        Public Property ResidentialStatus() As Boolean

        Public Property PAOCode() As String

        Public Property DDOCode() As String

        Public Property MinistryName() As String

        Public Property MinistryNameOther() As String

        Public Property PAORegistrationNo() As Integer

        Public Property DDORegistrationNo() As String

        Public Property CitAddrress() As String

        Public Property CitCity() As String

        Public Property CitPinCode() As String

        Public Property RoundOffSal() As Boolean

        Public Property RoundOffAnx() As Boolean

        Public Property RecordFlag() As String

        ''' <summary>
        ''' Quarter is a Double rather than an integer, so it can hold fractional values and
        ''' defaults to 0.
        ''' </summary>
        Public Property Quarter() As Double

        Public Property AINCode() As String

        Public Property GstinNo() As String
    End Class
End Class
