''' <summary>
''' Holds a list of recipient type and code pairs as nested Recipients objects.
''' </summary>
Public Class RecipientTypes
    Public RecipientTypeList As List(Of Recipients) = New List(Of Recipients)()
    Public Class Recipients
        Public RecipientType As String
        Public RecipientCode As String
    End Class
End Class
