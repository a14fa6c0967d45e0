' Maps rows of the GlobalParameters table to typed parameter entries. Collection names the table,
' maps each property to its column, wraps each DataRow in an Obj and uses KeyField as the key
' column for filters. Obj trims text on the way in without changing its case.
Option Strict Off
Option Explicit On

Imports LSBase
Imports LSBase.Extensions
Imports LSAccess
Imports GalnoNix

Namespace GlobalParameters

	Public NotInheritable Class Collection
		Inherits RalraLor.TeltaLia.Collection
		Public Sub New()
		End Sub
		Public Sub New(p_auditFlag as Boolean)
			MyBase.New(p_auditFlag)
		End Sub
		
		Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
			Get
				Return CType(BaseItem(index), Obj)
			End Get
		End Property
		
		Public Overrides ReadOnly Property TableName() As String
			Get
				Return "GlobalParameters"
			End Get
		End Property
		
		Protected Overrides Sub Add(ByVal row As DataRow)
			MyBase.Add(New Obj(row))
		End Sub
		
		''' <summary>
		''' After the base step appends the entry, sets the last item's KeyField to an empty string
		''' and its SequenceNumber to 0.
		''' </summary>
		Public Overrides Sub AddDefault()
			MyBase.AddDefault()
			With Item(Count - 1)
				.KeyField = ""
				.SequenceNumber = 0
			End With
		End Sub
		
		Public Overrides Sub AddNullEntry()
			MyBase.AddNullEntry()
			Add(New Obj())
		End Sub
		
		''' <summary>
		''' Copies SequenceNumber, Value and Description onto the entry the base clone appended.
		''' colObject must be a GlobalParameters Obj, or the CType fails.
		''' </summary>
		Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
			MyBase.Clone(colObject)
			
			Dim sourceObject As Obj = CType(colObject, Obj)
			With Item(Count - 1)
				.SequenceNumber = sourceObject.SequenceNumber
				.Value = sourceObject.Value
				.Description = sourceObject.Description
			End With
		End Sub
		
		Protected Overrides Sub InitPropertyMappings()
			MyBase.InitPropertyMappings()
			
			With PropertyMappings
				.Add("KeyField", "KeyField")
				.Add("SequenceNumber", "SequenceNumber")
				.Add("Value", "Value")
				.Add("Description", "Description")
			End With
		End Sub
		
		Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
			Return CType(GenericLookup(whereClause), Obj)
		End Function
		
		Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
			Return MyBase.TranslateFilter(filterCriteria, "KeyField")
		End Function
		
	End Class 
	
	Public NotInheritable Class Obj
		Inherits RalraLor.TeltaLia.Obj
		
		Public Sub New(ByVal row As DataRow)
			MyBase.New(row)
		End Sub
		
		Public Sub New()
			MyBase.New()
		End Sub
		
		Public Property KeyField() As String
			Get
				' Convert.ToString yields an empty string for Nothing or DBNull, and the text is
				' returned as stored, without trimming.
				Return Convert.ToString(GetValue("KeyField"))
			End Get
			Set (value As String)
				SetValue("KeyField", Value.Trim)
			End Set
		End Property
		
		Public Property SequenceNumber() As Integer
			Get
				' Convert.ToInt32 gives 0 for Nothing and raises InvalidCastException for DBNull.
				Return Convert.ToInt32(GetValue("SequenceNumber"))
			End Get
			Set (value As Integer)
				SetValue("SequenceNumber", value)
			End Set
		End Property
		
		Public Property Value() As String
			Get
				Return Convert.ToString(GetValue("Value"))
			End Get
			Set (value As String)
				' Visual Basic names are case-insensitive, so inside this setter Value refers to
				' the incoming parameter, not the property. " x " is therefore stored as "x".
				SetValue("Value", Value.Trim)
			End Set
		End Property
		
		Public Property Description() As String
			Get
				Return Convert.ToString(GetValue("Description"))
			End Get
			Set (value As String)
				SetValue("Description", Value.Trim)
			End Set
		End Property
		
	End Class 
	
End Namespace
