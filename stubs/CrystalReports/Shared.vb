' Stand-in for CrystalDecisions.Shared: the export option classes and enumerations the desktop program sets.
Namespace CrystalDecisions.Shared

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    Public Enum ExportFormatType
        NoFormat = 0
        Excel = 4
        PortableDocFormat = 5
    End Enum

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String = ""
    End Class

    Public Class ExcelFormatOptions
    End Class

    ''' <summary>
    ''' Empty here, unlike the library class, which carries page-range settings.
    ''' </summary>
    Public Class PdfRtfWordFormatOptions
    End Class

    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType = ExportDestinationType.NoDestination
        Public Property ExportFormatType As ExportFormatType = ExportFormatType.NoFormat
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class ReportPageRequestContext
    End Class

End Namespace
