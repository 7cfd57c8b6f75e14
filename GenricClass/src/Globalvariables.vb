''' <summary>
''' Shared pattern field; every format check overwrites it before matching.
''' </summary>
Module globalvariables
    Public Spatternname As String
End Module
