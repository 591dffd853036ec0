' Plain stand-in for the report library: no renderer is available here, so a report only keeps
' the data table it is handed, and the viewer shows that table in a grid.
Imports System
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Shared

''' <summary>Only named by the report classes' ToolboxBitmap attribute.</summary>
Public Class ExportOptions
End Class

End Namespace

Namespace CrystalDecisions.ReportSource

''' <summary>What the Cached... report classes implement.</summary>
Public Interface ICachedReport
    Property CacheTimeOut() As TimeSpan
    Property IsCacheable() As Boolean
    Property ShareDBLogonInfo() As Boolean
    Function CreateReport() As ReportDocument
    Function GetCustomizedCacheKey(ByVal request As RequestContext) As String
End Interface

''' <summary>Passed to GetCustomizedCacheKey; carries nothing here.</summary>
Public Class RequestContext
End Class

Public NotInheritable Class CachedReportConstants
    Private Sub New()
    End Sub

    ''' <summary>Nominal value: nothing here caches reports.</summary>
    Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
End Class

End Namespace
