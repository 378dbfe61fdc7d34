' Stand-in for the Crystal Reports engine: the CrystalDecisions.Shared and
' CrystalDecisions.ReportSource types that src names (not the real library).

Namespace CrystalDecisions.Shared

    Public Interface IParameterField
    End Interface

    ' Only named in the ToolboxBitmap attribute of the Cached* report classes.
    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Property IsCacheable() As Boolean
        Property ShareDBLogonInfo() As Boolean
        Property CacheTimeOut() As TimeSpan
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

End Namespace
