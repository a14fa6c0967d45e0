' Gives typed access to a Crystal report stored as an embedded resource, plus a cacheable factory
' component that creates it. The report class names its resource through fixed property values. It
' exposes the report's sections and parameter fields by fixed position, so each property is only
' correct while the .rpt keeps that same order. The cached component returns constant cache
' settings and builds a new report instance for each CreateReport call.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Public Class rptM_742R
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' Only calls the base constructor, so the report loads through the resource properties below.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The getter returns the fixed file name of the .rpt, and the setter discards any value
    ''' assigned, so the name cannot be changed at run time.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rptM-742R.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True, and assignments are ignored.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Qualified name of the embedded resource, the root namespace followed by the file name that
    ''' ResourceName returns. Renaming either part without the other breaks the lookup.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "MELBERIA.rptM-742R.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' The section properties map names to positions 0 through 11 of ReportDefinition.Sections. If
    ''' a section is added or reordered in the .rpt, these names point at the wrong section. An
    ''' index beyond the report's section count throws when the property is read.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property CoverPage() As Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Data1() As Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection1() As Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection3() As Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection1() As Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection5() As Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection2() As Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection1() As Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property EndOfReport() As Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection3() As Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection1() As Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As Section
        Get
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property


    ''' <summary>
    ''' The parameter properties map names to positions 0 through 13 of
    ''' DataDefinition.ParameterFields. Position 4, for example, is Parameter_ReportFileName.
    ''' Callers that set values by name are not affected by order, but these properties are.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ReportID() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ReportLevel() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ReportResponsibleRIS() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ReportFrequency() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ReportFileName() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_RIS() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_STARTDATE() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ENDDATE() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_YTD() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SEMTD() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_QTD() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Exclude_Waste_RISs() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_IAEA() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    ''' <summary>
    ''' Last of the fourteen parameter positions.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_MATERIALTYPE() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property


End Class

''' <summary>
''' Component that implements ICachedReport for this report. Every setting it reports is a constant,
''' and its setters ignore any value assigned.
''' </summary>
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptM_742R
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Reports that the report may be cached.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing for now
        End Set
    End Property

    ''' <summary>
    ''' Returns False, so database logon information is not shared.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' do nothing for now
        End Set
    End Property

    ''' <summary>
    ''' Uses the library's default timeout rather than a value of its own.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            ' do nothing for now
        End Set
    End Property

    ''' <summary>
    ''' Each call returns a new report, not a shared instance.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As rptM_742R = New rptM_742R
        ' Gives the new report this component's Site, so it sits in the same designer or container
        ' context.
        rpt.Site = Site
        Return rpt
    End Function

    ''' <summary>
    ''' Returns Nothing, so no customized cache key is supplied for any request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        Return key
    End Function

End Class
