' Gives typed access to one ReportIDParameters row. Getters convert stored fields, and setters
' trim their input and, apart from ParameterName, uppercase it. Value is an alias for
' DefaultValue, and the two list properties fetch reference data through the parent collection's
' ReferenceLookup.
Imports NS_Utility.Utility

Namespace ReportIDParameters
Public Class Obj
	Inherits TeltaLia.Obj

	Sub New(ByVal row as system.data.datarow)
		MyBase.new(row)
	End Sub
	
	Sub New()
		MyBase.new
	End Sub
	
		
Public Property ReportIDParametersID As Int32
	Get
		Return convert.ToInt32(GetValue("ReportIDParametersID"))
	End Get
	Set
		SetValue("ReportIDParametersID", Value)
	End Set
End Property 
''' <summary>
''' Links the parameter to its ReportID row. The collection's AddDefault fills it from the parent
''' report.
''' </summary>
Public Property ReportKeyID As Int32
	Get
		Return convert.ToInt32(GetValue("ReportKeyID"))
	End Get
	Set
		SetValue("ReportKeyID", Value)
	End Set
End Property 
Public Property ParameterName As String
	Get
		Return convert.ToString(GetValue("ParameterName"))
	End Get
	Set
		' Only trimmed, so the parameter name keeps its case, unlike Prompt, DataType and
		' DefaultValue.
		SetValue("ParameterName", Value.Trim)
	End Set
End Property 
Public Property Prompt As String
	Get
		Return convert.ToString(GetValue("Prompt"))
	End Get
	Set
		SetValue("Prompt", Value.Trim.ToUpper)
	End Set
End Property 
Public Property DataType As String
	Get
		Return convert.ToString(GetValue("DataType"))
	End Get
	Set
		SetValue("DataType", Value.Trim.ToUpper)
	End Set
End Property 
Public Property DataSize As Int32
	Get
		Return convert.ToInt32(GetValue("DataSize"))
	End Get
	Set
		SetValue("DataSize", Value)
	End Set
End Property 
Public Property ReportUse As String
	Get
		Return convert.ToString(GetValue("ReportUse"))
	End Get
	Set
		SetValue("ReportUse", Value.Trim.ToUpper)
	End Set
End Property 
Public Property DefaultValue As String
	Get
		Return convert.ToString(GetValue("DefaultValue"))
	End Get
	Set
		SetValue("DefaultValue", Value.Trim.ToUpper)
	End Set
End Property 
''' <summary>
''' Stored as a raw Int32.
''' </summary>
Public Property OrderBy As Int32
	Get
		Return convert.ToInt32(GetValue("OrderBy"))
	End Get
	Set
		SetValue("OrderBy", Value)
	End Set
End Property 
Public Property Required As Boolean
	Get
		Return ConvertToBoolean(GetValue("Required"))
	End Get
	Set
		' Stored through ConvertBooleanToString and read back through ConvertToBoolean, so the two
		' helpers must stay paired.
		SetValue("Required", ConvertBooleanToString(Value))
	End Set
End Property 

'define a generic property called value that can serve as a place holder for various parameters
'some listed may be fixed values for lookup lists and other just elements for overall id properties

Public Property Value() As String
	Get
		' Because the DefaultValue setter trims and uppercases, setting Value to " abc" reads back
		' as "ABC".
		Return DefaultValue
	End Get
	Set
		DefaultValue = Value
	End Set
End Property

Public ReadOnly Property DataTypeList() As StaticData.Collection
	Get
		' Each read asks ReferenceLookup again under the key "REPORTID DATATYPE"; the result is
		' not cached here.
		Return MyParent.ReferenceLookup.StaticDataList("REPORTID DATATYPE")
	End Get
End Property

Public ReadOnly Property ReportUseList() As StaticData.Collection
	Get
		' Works the same way, using the key "REPORTID USE".
		Return MyParent.ReferenceLookup.StaticDataList("REPORTID USE")
	End Get
End Property


End Class
End Namespace
