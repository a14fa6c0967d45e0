' Supplies the caching settings for rptTJ_003C reports and builds new instances of them through
' the ICachedReport interface. The settings properties return fixed values, and their setters
' ignore what is assigned. CreateReport makes a fresh report on each call, giving it this
' component's Site. GetCustomizedCacheKey returns Nothing whatever the request.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports LSDataLogic.DBOperation
Imports NS_DataLogic
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports NS_Utility.clsCommonUtilities
Imports NS_Presentation.clsPresentationFacility
Imports NS_Utility.clsLocalResourceManager
Imports DrataNix.clsUserPrefManager
Imports NS_Utility.cdrataNix
Imports NS_Utility.clsCurrentContext
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>
Public Class CachedrptTJ_003C
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' The getter returns the literal True and the empty setter discards assignments, so
            ' this value cannot be changed.
            Return True
        End Get
        Set(value As Boolean)

        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' This is fixed at False, and assignments through the setter are ignored.
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' This is read from the shared constant on each call, and no field stores assigned
            ' values.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)

        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As New rptTJ_003C
        ' Gives the new report the same Site as this component.
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' Nothing is returned for every request, so no per-request key is produced.
        Dim key As String = Nothing
        Return key
    End Function

End Class
