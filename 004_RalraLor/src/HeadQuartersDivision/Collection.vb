' Holds the HeadQuartersDivision table as a collection of typed entries, with FiscalYear as the
' key column for filters. It names the table, maps each property to its column, wraps each DataRow
' in an Obj, and fills default, empty and cloned entries on its last item.
Option Strict Off
Option Explicit On

Imports LSBase
Imports LSBase.Extensions
Imports LSAccess
Imports GalnoNix

Namespace HeadQuartersDivision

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
				Return "HeadQuartersDivision"
			End Get
		End Property
		
		Protected Overrides Sub Add(ByVal row As DataRow)
			MyBase.Add(New Obj(row))
		End Sub
		
		''' <summary>
		''' Runs after the base step appends the entry. FiscalYear is taken from the current date
		''' and time at the moment of the call, and StartPosition and KeyLength start at 0.
		''' </summary>
		Public Overrides Sub AddDefault()
			MyBase.AddDefault()
			With Item(Count - 1)
				.FiscalYear = NS_Utility.Utility.GetFiscalYear(Now)
				.StartPosition = 0
				.KeyLength = 0
			End With
		End Sub
		
		Public Overrides Sub AddNullEntry()
			MyBase.AddNullEntry()
			Add(New Obj())
		End Sub
		
		''' <summary>
		''' colObject must be an Obj of this namespace, or the CType fails. The copied values go
		''' onto the entry the base clone appended.
		''' </summary>
		Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
			MyBase.Clone(colObject)
			
			Dim sourceObject As Obj = CType(colObject, Obj)
			With Item(Count - 1)
				.Division = sourceObject.Division
				.Name = sourceObject.Name
				.ShortName = sourceObject.ShortName
				.StartPosition = sourceObject.StartPosition
				.KeyLength = sourceObject.KeyLength
				.KeyValue = sourceObject.KeyValue
				.SortOrder = sourceObject.SortOrder
				.HeadquarterRis = sourceObject.HeadquarterRis
			End With
		End Sub
		
		Protected Overrides Sub InitPropertyMappings()
			MyBase.InitPropertyMappings()
			
			With PropertyMappings
				.Add("FiscalYear", "FiscalYear")
				.Add("Division", "Division")
				.Add("Name", "Name")
				.Add("ShortName", "ShortName")
				.Add("StartPosition", "StartPosition")
				.Add("KeyLength", "KeyLength")
				.Add("KeyValue", "KeyValue")
				.Add("SortOrder", "SortOrder")
				.Add("HeadquarterRis", "HeadquarterRis")
			End With
		End Sub
		
		Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
			Return CType(GenericLookup(whereClause), Obj)
		End Function
		
		Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
			' FiscalYear is handed to the base translation as the key column.
			Return MyBase.TranslateFilter(filterCriteria, "FiscalYear")
		End Function
		
	End Class 
	
End Namespace
