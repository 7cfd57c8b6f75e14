''' <summary>
''' Plain data holder with public type, name, location, parent name and text fields, and an empty
''' constructor.
''' </summary>
Public Class ObjectProperties
    Public ObjType As String
    Public ObjName As String
    Public ObjLocation As Integer
    Public ObjParentName As String
    Public ObjText As String
#Region " Constructor "
    Public Sub New()

    End Sub
#End Region

End Class
