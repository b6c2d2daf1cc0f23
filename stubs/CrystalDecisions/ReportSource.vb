' Stand-in for the Crystal Reports runtime: the CrystalDecisions.ReportSource types of the cached-report wrappers.
Namespace CrystalDecisions.ReportSource

    ''' <summary>
    ''' Has no members here, unlike the library's RequestContext.
    ''' </summary>
    Public Class RequestContext
    End Class

    Public NotInheritable Class CachedReportConstants
        Private Sub New()
        End Sub

        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(request As RequestContext) As String
    End Interface

End Namespace
