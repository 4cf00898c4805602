' Stand-in for CrystalDecisions.Shared (Crystal Reports runtime): the option, parameter and enum
' types the suite's code names. Only the members the code calls.
Namespace CrystalDecisions.Shared

    ''' <summary>A report parameter as the typed report classes hand it out.</summary>
    Public Interface IParameterField
        Property Name As String
    End Interface

    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
        ExcelRecord = 8
        Text = 9
        CharacterSeparatedValues = 10
        TabSeperatedText = 11
        EditableRTF = 12
        Xml = 13
        RPTR = 14
        ExcelWorkbook = 15
    End Enum

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
        ExchangeFolder = 2
        MicrosoftMail = 3
    End Enum

    Public MustInherit Class ExportDestinationOptions
    End Class

    Public MustInherit Class ExportFormatOptions
    End Class

    Public Class DiskFileDestinationOptions
        Inherits ExportDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class PdfRtfWordFormatOptions
        Inherits ExportFormatOptions
        Public Property FirstPageNumber As Integer
        Public Property LastPageNumber As Integer
        Public Property UsePageRange As Boolean
    End Class

    Public Class ExportOptions
        Public Property ExportFormatType As ExportFormatType = ExportFormatType.NoFormat
        Public Property ExportDestinationType As ExportDestinationType = ExportDestinationType.NoDestination
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    ''' <summary>What a viewer's request carries to a cached report; nothing is read from it here.</summary>
    Public Class RequestContext
    End Class

    Public Class ParameterValue
    End Class

    Public Class ParameterDiscreteValue
        Inherits ParameterValue
        Public Property Value As Object
    End Class

End Namespace
