' Wraps one report definition that is embedded as a resource in the assembly, so callers can load
' it with a plain New and reach its parts by name instead of by position. The three overridden
' string and flag properties tell the base report class which embedded resource to load. Every
' section and parameter accessor reads a fixed zero-based index, so its name stays accurate only
' while the order inside the report file matches. CachedrptTJ_008B builds instances of this class
' in its CreateReport, and assigns its own Site to each new report before returning it. Option
' Strict Off permits implicit narrowing conversions and late binding anywhere in this file.
Option Strict Off
Option Explicit On
''' <summary>
''' Inheriting ReportClass supplies the loading, data-binding, viewing and export behaviour; this
''' class adds only the resource names and the named accessors.
''' </summary>
Public Class rptTJ_008B
	Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
	
	''' <summary>
	''' Does no work of its own; the report content is located later through the resource name
	''' properties below.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' The short file name of the embedded report. The setter discards any assigned value, so the
	''' name cannot be changed at runtime.
	''' </summary>
	Public Overrides Property ResourceName() As String
		Get
			Return "rptTJ-008B.rpt"
		End Get
		Set
			'Do nothing
		End Set
	End Property
	
	''' <summary>
	''' Always reports True to the base class, and the setter ignores any assignment.
	''' </summary>
	Public Overrides Property NewGenerator() As Boolean
		Get
			Return True
		End Get
		Set
			'Do nothing
		End Set
	End Property
	
	''' <summary>
	''' The resource name qualified by the assembly's root namespace. If the project namespace or
	''' the .rpt file name changes, this string must change with it, or the embedded report will not
	''' be found.
	''' </summary>
	Public Overrides Property FullResourceName() As String
		Get
			Return "MELBERIA.rptTJ-008B.rpt"
		End Get
		Set
			'Do nothing
		End Set
	End Property
	
	''' <summary>
	''' Each section accessor returns ReportDefinition.Sections at a constant index counted from 0.
	''' The Browsable(false) and Hidden serialization attributes keep the accessors out of the
	''' property grid and out of designer-generated code.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property CoverPage() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(0)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Data1() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(1)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			' The section order is not the same as the numbering in the names: GroupHeaderSection2
			' sits at index 2, ahead of GroupHeaderSection1 at index 3. Rely on the index, not the
			' suffix, when deciding which section you are editing.
			Return Me.ReportDefinition.Sections(2)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(3)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupHeaderSection3() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(4)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupHeaderSection4() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(5)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupHeaderSection5() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(6)
		End Get
	End Property
	
	''' <summary>
	''' The detail sections also run against their names. DetailSection3 is index 7, DetailSection2
	''' is index 8, Data2 is index 9, and DetailSection1 is index 10.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property DetailSection3() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(7)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property DetailSection2() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(8)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Data2() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(9)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(10)
		End Get
	End Property
	
	''' <summary>
	''' The group footers run from 5 down to 3, then 1, then 2, at indexes 11 through 15. This
	''' mirrors the header order in reverse, so the footer at index 11 closes the group opened by
	''' the header at index 6.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupFooterSection5() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(11)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupFooterSection4() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(12)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(13)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(14)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(15)
		End Get
	End Property
	
	''' <summary>
	''' Index 16 comes before the two report footers and Section5. Inserting or removing a section
	''' in the report file shifts every later index here, and all of those accessors would then have
	''' to be renumbered.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property EndOfReport() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(16)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property ReportFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(17)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(18)
		End Get
	End Property
	
	''' <summary>
	''' The last section, at index 19, giving 20 sections in total. This is the highest index any
	''' section accessor reads.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(19)
		End Get
	End Property
	
	''' <summary>
	''' Each parameter accessor returns DataDefinition.ParameterFields at a fixed position, 0
	''' through 10. That gives eleven parameters, the same count that rptTJ008AWinForm fills by name
	''' in its 0 To 10 loop for its own report.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_ReportID() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(0)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_ReportLevel() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(1)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_ReportResponsibleRIS() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(2)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_ReportFrequency() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(3)
		End Get
	End Property
	
	''' <summary>
	''' Position 4 matches the parameter row that rptTJ008AWinForm reads at i = 4 to build its PDF
	''' name. In export mode that value must be at least four characters long.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_ReportFileName() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(4)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_RIS() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(5)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_StartDate() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(6)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_EndDate() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(7)
		End Get
	End Property
	
	''' <summary>
	''' Positions 8 to 10 follow the dates. Renaming a parameter in the report does not affect these
	''' accessors, but reordering the parameters does.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_SkipMT() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(8)
		End Get
	End Property
	
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_NRCLmt() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(9)
		End Get
	End Property
	
	''' <summary>
	''' The final parameter, at index 10. rptTJ008AWinForm substitutes an empty string when the
	''' value for this position is DBNull in the incoming parameter table.
	''' </summary>
	<System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_ExcludeRISPairs() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(10)
		End Get
	End Property
	
End Class
