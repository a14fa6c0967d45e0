' Holds the parameter rows of one report from the ReportIDParameters table, each wrapped as a
' ReportIDParameters.Obj. ParentCriteria limits the rows to the owning ReportID.Obj's ReportKeyID
' and uses a different form of match for audit collections. AddDefault and Clone fill in the new
' last row, either from the parent or from a source row.
Namespace ReportIDParameters
Public Class Collection
	Inherits TeltaLia.Collection

	Public Sub New()
	End Sub
	
	Public Sub New(ByVal p_auditFlag as Boolean)
		MyBase.New(p_auditFlag)
	End Sub
	
	
Public Overrides ReadOnly Property DerivedFields As String
	Get
		' Value is an Obj property that mirrors DefaultValue and has no column of its own, so it
		' is appended to the base list of derived fields.
		Return MyBase.DerivedFields & "Value"
	End Get
End Property 
Default ReadOnly Property Item(ByVal index As Int32) As Obj
	Get
		Return DirectCast(BaseItem(index),Obj)
	End Get
End Property

Public Overrides ReadOnly Property TableName As String
	Get
		Return "ReportIDParameters"
	End Get
End Property

Public Overrides ReadOnly Property ParentCriteria() As String
	Get
		' With no parent report attached, the base criteria is used unchanged.
		If ParentReportID Is Nothing Then
			Return MyBase.ParentCriteria
		Else
			Dim parent As ReportID.Obj = ParentReportID
			' Audit rows keep their keys as text in KeyFields, so they are matched with a LIKE
			' pattern containing the ReportKeyID field name, an equals sign and the key. Key 12,
			' for example, matches =12 at the end of KeyFields or followed by the ; of the next key.
			If AUDIT_FLAG Then
				Dim keyPattern As String = DataFieldName("ReportKeyID") + "=" + parent.ReportKeyID.ToString.Trim
				Return "(" + DataFieldName("KeyFields") + " Like '%" + keyPattern + "' OR " + DataFieldName("KeyFields") + " Like '%" + keyPattern + ";%')"
			Else
				' For example, parent key 12 gives the mapped ReportKeyID column = '12'.
				Return DataFieldName("ReportKeyID") + " = '" + parent.ReportKeyID.ToString.Trim + "'"
			End If
				       
		End If
	End Get
End Property

Friend Property ParentReportID as ReportID.Obj
	Get
		' DirectCast passes Nothing through, which ParentCriteria relies on. A ParentObject of any
		' other type throws InvalidCastException.
		Return DirectCast(ParentObject, ReportID.Obj)
	End Get
	Set
		ParentObject = Value
	End Set
End Property

Protected Overrides Sub Add(ByVal row as system.data.datarow)
	MyBase.Add(New Obj(row))
End Sub

''' <summary>
''' Requires ParentReportID to be set, because it copies the parent's ReportKeyID into the row the
''' base call has just appended.
''' </summary>
Public Overrides Sub AddDefault()
	MyBase.AddDefault()
	With Item(Count-1)
		.ReportKeyID = ParentReportID.ReportKeyID
	End With
End Sub

Public Overrides Sub AddNullEntry()
	MyBase.AddNullEntry()
	' The base call runs first, then a blank Obj with no DataRow is added.
	MyBase.Add(New Obj)
End Sub


''' <summary>
''' Copies the descriptive fields into the row the base Clone appended. ReportIDParametersID and
''' ReportKeyID are not copied, so they keep whatever the base call gave them.
''' </summary>
Public Overrides Sub Clone(ByRef colObject as TeltaLia.Obj)
	MyBase.Clone(colObject)
	Dim source As Obj = DirectCast(colObject, Obj)
	With Item(Count - 1)
		.ParameterName = source.ParameterName
		.Prompt = source.Prompt
		.DataType = source.DataType
		.DataSize = source.DataSize
		.ReportUse = source.ReportUse
		.DefaultValue = source.DefaultValue
		.OrderBy = source.OrderBy
		.Required = source.Required
	End With
End Sub

Protected Overrides Sub InitPropertyMappings()
	MyBase.InitPropertyMappings()
	With  PropertyMappings
		       
		' Each property name maps to a column of the same name.
		.Add("ReportIDParametersID", "ReportIDParametersID")
		.Add("ReportKeyID", "ReportKeyID")
		.Add("ParameterName", "ParameterName")
		.Add("Prompt", "Prompt")
		.Add("DataType", "DataType")
		.Add("DataSize", "DataSize")
		.Add("ReportUse", "ReportUse")
		.Add("DefaultValue", "DefaultValue")
		.Add("OrderBy", "OrderBy")
		.Add("Required", "Required")	

	End With
End Sub

Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
	Return DirectCast(GenericLookup(whereClause), Obj)
End Function

Public Function TranslateFilter(ByVal filterCriteria As String) As String
	' Translates the filter against ReportKeyID, the column that links each parameter to its
	' report.
	Return MyBase.TranslateFilter(filterCriteria, "ReportKeyID")
End Function


End Class
End Namespace
