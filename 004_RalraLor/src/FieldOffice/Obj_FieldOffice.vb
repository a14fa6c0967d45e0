' Maps rows of the FieldOffice table to typed field-office records. Collection supplies the table
' name, the property-to-column mappings and the key column for filters. It wraps each DataRow in
' an Obj and fills default, empty and cloned entries by writing to its last item. Obj reads and
' writes its columns through the inherited GetValue and SetValue, trimming and upper-casing text
' on the way in. Through its parent collection, Obj also offers the reference lists that its
' classification and RIS values are chosen from.
Option Strict Off
Option Explicit On

Imports LSBase
Imports LSBase.Extensions
Imports LSAccess
Imports GalnoNix

Namespace FieldOffice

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
				Return "FieldOffice"
			End Get
		End Property
		
		Protected Overrides Sub Add(ByVal row As DataRow)
			MyBase.Add(New Obj(row))
		End Sub
		
		''' <summary>
		''' Runs the base step first and then addresses Item(Count - 1), so it relies on the base
		''' having appended the new entry at the end. Only FieldOfficeID is set here, and it is
		''' stored as an empty string.
		''' </summary>
		Public Overrides Sub AddDefault()
			MyBase.AddDefault()
			With Item(Count - 1)
				.FieldOfficeID = ""
			End With
		End Sub
		
		Public Overrides Sub AddNullEntry()
			MyBase.AddNullEntry()
			Add(New Obj())
		End Sub
		
		''' <summary>
		''' The base clone must append the new entry before the copy, since the fields go onto the
		''' last item. colObject must be a FieldOffice Obj, or the CType raises
		''' InvalidCastException. Each value passes through the target's setters, so text is trimmed
		''' and upper-cased again.
		''' </summary>
		Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
			MyBase.Clone(colObject)
			
			Dim sourceObject As Obj = CType(colObject, Obj)
			With Item(Count - 1)
				.FieldOfficeID = sourceObject.FieldOfficeID
				.RIS = sourceObject.RIS
				.Acronym = sourceObject.Acronym
				.FieldOfficeName = sourceObject.FieldOfficeName
				.FieldOfficeShortName = sourceObject.FieldOfficeShortName
				.ClassificationLevelTransaction = sourceObject.ClassificationLevelTransaction
				.ClassificationLevelInventory = sourceObject.ClassificationLevelInventory
				.ClassificationLevelMaterialBalance = sourceObject.ClassificationLevelMaterialBalance
			End With
		End Sub
		
		''' <summary>
		''' Each property is paired with a column of the same name, so renaming either side means
		''' changing its pair here.
		''' </summary>
		Protected Overrides Sub InitPropertyMappings()
			MyBase.InitPropertyMappings()
			
			With PropertyMappings
				.Add("FieldOfficeID", "FieldOfficeID")
				.Add("RIS", "RIS")
				.Add("Acronym", "Acronym")
				.Add("FieldOfficeName", "FieldOfficeName")
				.Add("FieldOfficeShortName", "FieldOfficeShortName")
				.Add("ClassificationLevelTransaction", "ClassificationLevelTransaction")
				.Add("ClassificationLevelInventory", "ClassificationLevelInventory")
				.Add("ClassificationLevelMaterialBalance", "ClassificationLevelMaterialBalance")
			End With
		End Sub
		
		Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
			Return CType(GenericLookup(whereClause), Obj)
		End Function
		
		Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
			' The base translation is given FieldOfficeID as this table's key column.
			Return MyBase.TranslateFilter(filterCriteria, "FieldOfficeID")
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
		
		Public Property FieldOfficeID() As String
			Get
				' Convert.ToString turns Nothing or DBNull into an empty string, so the Trim here
				' never sees Nothing.
				Return Convert.ToString(GetValue("FieldOfficeID")).Trim()
			End Get
			Set(Value As String)
				' Stored trimmed and upper-cased, so "  ab1 " is kept as "AB1". Value must not be
				' Nothing, because Trim is called on it.
				SetValue("FieldOfficeID", UCase(Value.Trim))
			End Set
		End Property
		
		Public Property RIS() As String
			Get
				Return Convert.ToString(GetValue("RIS")).trim
			End Get
			Set (value As String)
				SetValue("RIS", UCase(Value.trim))
			End Set
		End Property
		
		Public Property Acronym() As String
			Get
				Return Convert.ToString(GetValue("Acronym")).trim
			End Get
			Set (value As String)
				SetValue("Acronym", UCase(Value.trim))
			End Set
		End Property
		
		Public Property FieldOfficeName() As String
			Get
				Return Convert.ToString(GetValue("FieldOfficeName")).trim
			End Get
			Set (value As String)
				SetValue("FieldOfficeName", UCase(Value.trim))
			End Set
		End Property
		
		Public Property FieldOfficeShortName() As String
			Get
				Return Convert.ToString(GetValue("FieldOfficeShortName")).trim
			End Get
			Set (value As String)
				SetValue("FieldOfficeShortName", UCase(Value.trim))
			End Set
		End Property
		
		Public Property ClassificationLevelTransaction() As Integer
			Get
				' Convert.ToInt32 gives 0 for Nothing but raises InvalidCastException for DBNull.
				Return Convert.ToInt32(GetValue("ClassificationLevelTransaction"))
			End Get
			Set (value As Integer)
				SetValue("ClassificationLevelTransaction", value)
			End Set
		End Property
		
		Public Property ClassificationLevelInventory() As Integer
			Get
				Return Convert.ToInt32(GetValue("ClassificationLevelInventory"))
			End Get
			Set (value As Integer)
				SetValue("ClassificationLevelInventory", value)
			End Set
		End Property
		
		Public Property ClassificationLevelMaterialBalance() As Integer
			Get
				Return Convert.ToInt32(GetValue("ClassificationLevelMaterialBalance"))
			End Get
			Set (value As Integer)
				SetValue("ClassificationLevelMaterialBalance", value)
			End Set
		End Property
		
        ''' <summary>
        ''' All three classification lists return the same "CLASSIFICATION NEW" static data list
        ''' from the parent's ReferenceLookup, so the three levels share one set of choices. They
        ''' need the entry to have a parent.
        ''' </summary>
        Public ReadOnly Property ClassificationLevelInventoryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property
		
        Public ReadOnly Property ClassificationLevelMaterialBalanceList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property
		
        Public ReadOnly Property ClassificationLevelTransactionList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property
		
        ''' <summary>
        ''' The parent's RIS collection serves as the set of choices for RIS.
        ''' </summary>
        Public ReadOnly Property RISList() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property
		
	End Class 
	
End Namespace
