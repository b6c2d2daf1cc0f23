' Wraps the CCe1 report in a Crystal Reports ICachedReport component so the report engine can
' build instances of it on demand. CreateReport constructs a CCe1 and gives it this component's
' Site. The caching properties return constants, and their setters discard whatever is assigned.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedCCe
    Inherits Component
    Implements ICachedReport

    Public Sub New()

    End Sub


    ''' <summary>
    ''' Builds a new CCe1 on every call, so callers never share one instance. Copying Site gives the
    ''' report the same Site as this component before it is returned as a ReportDocument.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As CCe1
        rpt = New CCe1
        rpt.Site = Me.Site

        Return rpt
    End Function


    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Returns the library's CachedReportConstants.DEFAULT_TIMEOUT, and assignments are ignored, so
    ''' the timeout cannot be changed per instance.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        'The key will be used to cache the report.
        'Returning null or the empty string signals that caching is disabled.
        Dim key As String
        key = Nothing

        Return key
    End Function

End Class
