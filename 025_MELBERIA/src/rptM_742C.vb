' Exposes the embedded Crystal report "MELBERIA.rptM-742C.rpt" as a typed ReportClass, so callers
' can create it with New, bind data and set parameters. The resource-name properties tell the base
' class which embedded resource to load, and their setters discard assignments so those values
' stay fixed. Read-only accessors then return report sections and parameter fields by their
' position in the loaded definition and give each one a name. Because every accessor uses a fixed
' index, the accessors stay correct only while the .rpt keeps its sections and parameters in the
' same order.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel
''' <summary>
''' Declares no fields, so everything it returns comes from the base ReportClass once the resource
''' has been loaded.
''' </summary>
Public Class rptM_742C
    Inherits ReportClass
    
    ''' <summary>
    ''' Only calls the base constructor. The report definition comes from the resource named by the
    ''' properties below, not from an argument.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Short file name of the embedded report. The empty setter means that assigning a different
    ''' name changes nothing.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rptM-742C.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' The getter always returns True and the setter ignores assignments, so the base class always
    ''' sees the same value.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' This is the namespace plus the resource name, "MELBERIA" &amp; "." &amp; "rptM-742C.rpt". It
    ''' must match the embedded resource name, so renaming the namespace or the .rpt file means
    ''' changing both values.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "MELBERIA.rptM-742C.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' These attributes hide the property from the property grid and keep the designer from
    ''' serializing it, so forms that host this report don't write section objects into their
    ''' generated code. Index 0 is the first section of the definition.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property CoverPage() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    ''' <summary>
    ''' Each following section accessor takes the next index, up to 11, so inserting or removing a
    ''' section in the .rpt shifts which section every later name returns.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Data1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property DetailSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The number in each section name does not match its index, as with DetailSection3 at
            ' 3 and DetailSection1 at 4. Only the index decides which section comes back.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property DetailSection5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property DetailSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property EndOfReport() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 11 is the highest section index used. Reading any accessor whose index exceeds
            ' the definition's section count fails at that point, not when the report is created.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property
    
    ''' <summary>
    ''' The parameter accessors index DataDefinition.ParameterFields the same way, from 0 through 7,
    ''' and return the field object itself rather than its value.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ReportID() As CrystalDecisions.[Shared].IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ReportLevel() As CrystalDecisions.[Shared].IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ReportResponsibleRIS() As CrystalDecisions.[Shared].IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ReportFrequency() As CrystalDecisions.[Shared].IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ReportFileName() As CrystalDecisions.[Shared].IParameterField
        Get
            ' Index 4 is the report file name. Code that reaches parameters by index instead of by
            ' name depends on this order, so a value meant for index 4 that is sent to index 5
            ' lands in Parameter_RIS.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_RIS() As CrystalDecisions.[Shared].IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_STARTDATE() As CrystalDecisions.[Shared].IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ENDDATE() As CrystalDecisions.[Shared].IParameterField
        Get
            ' Index 7 is the last parameter exposed, which gives this class eight named parameter
            ' accessors.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
End Class
