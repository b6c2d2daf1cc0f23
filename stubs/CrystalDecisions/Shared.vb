' Stand-in for the Crystal Reports runtime: the CrystalDecisions.Shared types the add-on uses.
Namespace CrystalDecisions.Shared

    ''' <summary>
    ''' Only three formats exist here; the library's enum has more, such as Excel.
    ''' </summary>
    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        PortableDocFormat = 5
    End Enum

    Public Class ExportOptions
    End Class

    Public Class ConnectionInfo
        Public Property ServerName As String
        Public Property DatabaseName As String
        Public Property UserID As String
        Public Property Password As String
        Public Property IntegratedSecurity As Boolean
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo()
    End Class

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterDiscreteValue)
    End Class

    Public Interface IParameterField
        ReadOnly Property Name As String
    End Interface

End Namespace
