' Wraps the crLbl report as a designer component so a viewer can request it through the Crystal
' Reports cache. Each request builds a fresh crLbl, the other members return fixed answers, and
' every setter ignores its value.
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrLbl
   Inherits Component
   Implements ICachedReport

#Region " Constructors "

   Public Sub New()
   End Sub

#End Region

#Region " ICachedReport Implementation "

   'NOTE: Do NOT modify anything in this region directly. Use
   'the Cached Report Expert off the Experts menu in VS.NET to
   'modify the contents of this region.

   Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
      Get
         Return True
      End Get
      Set(ByVal Value As Boolean)
      End Set
   End Property


   Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
      ' The new report takes this component's Site, so it sits in the same container as the
      ' wrapper that created it.
      Dim rpt As New crLbl
      rpt.Site = Site
      Return rpt
   End Function


   Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
      Get
            ' Database logon details are never shared between cached copies, whatever value is
            ' assigned.
            Return False
        End Get
      Set(ByVal Value As Boolean)
      End Set
   End Property


   Public Overridable Function GetCustomizedCacheKey( _
        ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        ' No custom key is ever built, so Nothing is returned for every request.
        key = Nothing
        Return key
    End Function


   Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
      Get
      Return CachedReportConstants.DEFAULT_TIMEOUT
      End Get
      Set(ByVal Value As TimeSpan)
      End Set
   End Property

#End Region

End Class
