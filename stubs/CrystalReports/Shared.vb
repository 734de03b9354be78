' Stand-in for CrystalDecisions.Shared and CrystalDecisions.ReportSource (Crystal Reports runtime, not to be had here).
' Only the types 014_POSReporting names: AreaSectionKind, IParameterField, RequestContext, ExportOptions, ICachedReport
' and CachedReportConstants.
Namespace CrystalDecisions.Shared

    ''' <summary>The kind of area a report section belongs to.</summary>
    Public Enum AreaSectionKind
        ReportHeader = 1
        PageHeader = 2
        GroupHeader = 3
        Detail = 4
        GroupFooter = 5
        PageFooter = 7
        ReportFooter = 8
    End Enum

    ''' <summary>A report parameter as seen by typed report classes.</summary>
    Public Interface IParameterField
        ReadOnly Property Name As String
    End Interface

    ''' <summary>The request a cached report is asked for.</summary>
    Public Class RequestContext
    End Class

    ''' <summary>Export settings (named by the toolbox attribute of the cached report class only).</summary>
    Public Class ExportOptions
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    ''' <summary>A component that hands out report documents for a report cache.</summary>
    Public Interface ICachedReport
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
    End Interface

    Public NotInheritable Class CachedReportConstants
        Private Sub New()
        End Sub

        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

End Namespace
