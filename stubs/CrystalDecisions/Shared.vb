' Stands in for CrystalDecisions.Shared of the Crystal Reports runtime: logon details, parameter
' values and the option enums that VELVATIX sets. Only the members the program uses.
Namespace CrystalDecisions.Shared

    Public Enum ExportFormatType
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
    End Enum

    Public Enum PrinterDuplex
        [Default] = 0
        Simplex = 1
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
    End Enum

    Public Enum PaperSize
        DefaultPaperSize = 0
    End Enum

    Public Enum PaperSource
        Upper = 1
    End Enum

    ''' <summary>Server, database and SQL login a report's tables are read with.</summary>
    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    ''' <summary>The values handed to ParameterFieldDefinition.ApplyCurrentValues.</summary>
    Public Class ParameterValues
        Inherits System.Collections.ObjectModel.Collection(Of ParameterDiscreteValue)
    End Class

    ''' <summary>What a typed report class returns for each of its parameters.</summary>
    Public Interface IParameterField
        ReadOnly Property Name As String
    End Interface

    Public Class ParameterFields
    End Class

    Public Class ParameterField
    End Class

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace
