' Defines the shapes of JSON replies and one request body exchanged with a web service. Three
' reply envelopes carry the same Success, StatusMsg and ResponseType fields and differ only in the
' element type of their Data list. The caller therefore picks the envelope that matches the reply
' before deserializing. Record classes hold mostly text, which leaves conversion to the code that
' consumes them.
Imports System.Collections.Generic
Imports Newtonsoft.Json

Public Class GetJsonData
    Public Success As Boolean
    Public StatusMsg As String
    Public ResponseType As String
    ''' <summary>
    ''' Stays Nothing when the reply has no Data member, so check it before iterating.
    ''' </summary>
    Public Data As List(Of JsonData)
End Class
Public Class GetJsonDataKey
    Public Success As Boolean
    Public StatusMsg As String
    Public ResponseType As String
    Public Data As List(Of JsonDataKey)
End Class
Public Class JsonDataKey
    Public ID As String
    Public MachineCode As String
    Public DeactivationsDateTime As String
    Public IPAddress As String
    Public ActivationContext As String
    Public LS_ID As String
    Public LS_LicenseCode As String
    Public LS_ActivationsAreFloating As String
    Public LS_MaxActivations As String
    Public LS_MachineCode As String
    Public DataField_FY As String
    Public LS_RawUserData As String
    Public LS_NumberOfUsers As String
    Public LS_DetectsDateRollback As String
    Public LS_sDateExpires As String
    Public LS_sDateGenerated As String
    Public LS_sDateAdded As String
    Public LS_ProjectName As String
    Public LS_KeyName As String
    Public LS_ProfileName As String
    Public LS_SerialCode As String
    Public LicFeature_4 As String
    Public LicFeature_5 As String
    Public LicFeature_6 As String
    Public LicFeature_7 As String
    Public sDatetimestamp As String
    Public StatusCode As String
    Public DataField_RecordDeactivations As String
    Public DataField_productcode As String
    Public DataField_ProdName As String
    Public DataField_ProdType As String

End Class
Public Class JsonData
    Public MsgId As String
    Public Msg As String
    Public sDate As String
    Public HyperLink As String
    Public CDCode As String
    Public CdTitle As String
    Public IsDeleted As String
End Class
Public Class JSON_Post
    Public email As String
    Public name As String
    Public mobileno As String
    Public CDKey As String
    Public Serialno As String
    Public ActivationCode As String
    Public IPAddress As String
    Public ComputerName As String
    Public installationpath As String
    Public ProductName As String
    ''' <summary>
    ''' Int16 limits this and pendingdays to -32768 through 32767, so a larger number in the input
    ''' cannot be stored here.
    ''' </summary>
    Public productid As Int16
    Public Activationdate As String
    Public expirydate As String
    Public pendingdays As Int16
    Public remarks As String
End Class

Public Class GetJsonLiveupdateListData
    Public Success As Boolean
    Public StatusMsg As String
    Public ResponseType As String
    Public Data As List(Of JsonListDataKey)
End Class
Public Class JsonListDataKey
    Public ProductID As String
    Public LiveUpdate_No As String
    ''' <summary>
    ''' Unlike the neighbouring text fields, this is parsed into a DateTimeOffset. A missing value
    ''' leaves it at DateTimeOffset.MinValue.
    ''' </summary>
    Public Property sDate_Of_LiveUpdate As DateTimeOffset
    Public Description As String
    Public URL_LUpdateZip As String
    Public CreatedBy As String
    Public CreatedOn As String
    Public VersionType As String
    Public RecID As String
    Public IsDeleted As String
    Public ReleaseNote As String
    Public LUpVer_No As String
    Public LiveUpdate_Size As String
    ''' <summary>
    ''' Brackets escape the Date keyword; the member name is still Date.
    ''' </summary>
    Public Property [Date] As DateTimeOffset
End Class
