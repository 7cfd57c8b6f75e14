' Stands in for CrystalDecisions.Shared of the Crystal Reports runtime: export options and parameter holders.
Namespace CrystalDecisions.[Shared]

    ''' <summary>
    ''' The Crystal runtime's ExportFormatType has many more formats, such as RichText, Text and
    ''' CharacterSeparatedValues; this stub defines only these three.
    ''' </summary>
    Public Enum ExportFormatType
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
    End Enum

    ''' <summary>
    ''' Only DiskFile is defined here, while the Crystal runtime also has NoDestination and mail or
    ''' Exchange folder destinations.
    ''' </summary>
    Public Enum ExportDestinationType
        DiskFile = 1
    End Enum

    Partial Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        Public Property ExportFormatType As ExportFormatType
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Partial Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Partial Public Class PdfRtfWordFormatOptions
    End Class

    Partial Public Class ParameterFields
    End Class

    Partial Public Class ParameterField
    End Class

    Partial Public Class ParameterDiscreteValue
    End Class

End Namespace
