Imports LSBase
Imports NS_Base.NSBase


Namespace MELBERIADataDictionary

''' <summary>
''' The Collection of Objects Associated with DataDictionary.
''' </summary>
Public NotInheritable Class Collection
	Inherits TeltaLia.Collection
	#Region " Collection Class Framework "

	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' The default Item
	''' </summary>
	''' <param name="index">The index of the item</param>
	Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
		Get
			Return (CType(MyBase.BaseItem(index), Obj))
		End Get
	End Property

	''' <summary>
	''' Gets the table referenced by the collection. 
	''' </summary>
	Public Overrides ReadOnly Property Table() As DataTable
		Get
			' A parented collection reads its rows from the parent's data set rather than its own,
			' so both share one table looked up by TableName.
			If ParentObject Is Nothing Then
				Return MyBase.Table
			Else
				Return ParentObject.Parent.Data.Tables(Me.TableName)
			End If
		End Get
	End Property

	''' <summary>
	''' The name of the Table from which the collection is derived
	''' </summary>
	Public Overrides ReadOnly Property TableName() As String
		Get
			' This name is the key for the table in the parent's data set, so it must match the
			' table name there.
			TableName = "DataDictionary"
		End Get
	End Property

	''' <summary>
	''' This subroutine adds an object of type Obj to the collection,
	''' based on the data in the input DataRow.  All properties of
	''' the object are assigned values.  The input DataRow must not
	''' be Null.
	''' </summary>
	''' <param name="row">DataRow which contain the information to be
	''' loaded into the collection.</param>
	Protected Overrides Sub Add(ByVal row As DataRow)
		MyBase.Add(New Obj(row))
	End Sub

	Public Overrides Sub AddDefault()
		MyBase.AddDefault()
	End Sub

	''' <summary>
	''' This subroutine adds a NULL Object to the collection.  Properties
	''' of the object would not be assigned by the Subroutine.  This can
	''' be used by the UI to force the User to perform an Add rather than
	''' do an In-Line Edit of the Grid.
	''' </summary>
	Public Overrides Sub AddNullEntry()
		MyBase.AddNullEntry()
		' The blank Obj is built without a DataRow, so none of its properties are set from data.
		MyBase.Add(New Obj)
	End Sub

	''' <summary>
	''' Initializes the property/column pairs, used by Fill Command Data for 
	''' Selects and Inserts 
	''' </summary>
	''' <remarks>
	''' When PropertyMappings.Add is called the First value is the Value
	''' of the Column Name and the Second Value is the propertyName property
	''' of the BaseColumn object.
	'''</remarks>
	Protected Overrides Sub InitPropertyMappings()
		MyBase.InitPropertyMappings()
		Dim myProps As SortedList = PropertyMappings
		' Each entry pairs a column name with a property name. Description and NumericPrecision
		' are mapped to different names, so renaming either side breaks those two entries.
		myProps.Add("LibName", "LibraryName")
		myProps.Add("DataFieldName", "DataFieldName")
		myProps.Add("VBCaption", "VBCaption")
		myProps.Add("Description", "DictionaryDescr")
		myProps.Add("DataWidth", "DataWidth")
		myProps.Add("Justify", "Justify")
		myProps.Add("NumericPrecision", "DecimalPrecision")
	End Sub

	''' <summary>
	''' This function looks up an object by library name and data field name.
	''' </summary>
	Public Function LookupBy(ByVal libName As String, ByVal fieldName As String) As Obj
		' Both inputs are trimmed and single quotes are doubled before they go into the filter.
		' For example, "  O'NEIL " becomes 'O''NEIL'. A Nothing argument throws on Trim.
		LookupBy = CType(GenericLookup(MyBase.DataFieldName("LibName") & " = '" & libName.Trim.Replace("'", "''") & "' AND " & MyBase.DataFieldName("DataFieldName") & " = '" & fieldName.Trim.Replace("'", "''") & "'"), Obj)
	End Function

	#End Region

	#Region " Configurable Properties "

	Private mvarJustifys As ValueItem.Collection
	''' <summary>
	''' The list of justification values
	''' </summary>
	Public ReadOnly Property Justifys As ValueItem.Collection
		Get
			' Built once per collection on first use and then reused; it reports to the
			' collection's Errors.
			If mvarJustifys Is Nothing Then
				mvarJustifys = New ValueItem.Collection
				With (mvarJustifys)
					.Errors = Me.Errors
					.Add("Center", "Center")
					.Add("Left", "Left")
					.Add("Right", "Right")
				End With
			End If
			Return mvarJustifys
		End Get
	End Property

	#End Region

End Class

''' <summary>
''' The Object class for DataDictionary
''' </summary>
Public NotInheritable Class Obj
	Inherits TeltaLia.Obj

	#Region " Object Class Framework "

	Public Sub New(ByVal row As DataRow)
		MyBase.New(row)
	End Sub

	''' <summary>
	''' Empty New
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Gets/Sets the LibName Property
	''' </summary>
	Public Property LibName() As String
		Get
			Return Convert.ToString(Me.GetValue("LibName"))
		End Get
		Set(ByVal Value As String)
			' Values are trimmed but not upper-cased. A Nothing value throws on Trim.
			MyBase.SetValue("LibName", Value.Trim)
		End Set
	End Property

	''' <summary>
	''' Gets/Sets the DataFieldName Property
	''' </summary>
	Public Property DataFieldName() As String
		Get
			Return Convert.ToString(Me.GetValue("DataFieldName"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("DataFieldName", Value.Trim)
		End Set
	End Property

	''' <summary>
	''' Gets/Sets the VBCaption Property
	''' </summary>
	Public Property VBCaption() As String
		Get
			Return Convert.ToString(Me.GetValue("VBCaption"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("VBCaption", Value.Trim)
		End Set
	End Property

	''' <summary>
	''' Gets/Sets the Description Property
	''' </summary>
	Public Property Description() As String
		Get
			Return Convert.ToString(Me.GetValue("Description"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("Description", Value.Trim)
		End Set
	End Property

	''' <summary>
	''' Gets/Sets the DataWidth Property
	''' </summary>
	Public Property DataWidth() As Base.NullableInt32
		Get
			' DBNull becomes a null NullableInt32, because Convert.ToInt32 would throw on DBNull.
			If Me.GetValue("DataWidth") Is DBNull.Value Then
				Return New Base.NullableInt32(True)
			Else
				Return New Base.NullableInt32(Convert.ToInt32(Me.GetValue("DataWidth")))
			End If
		End Get
		Set(ByVal Value As Base.NullableInt32)
			' A null value is written back as DBNull so the column stays empty rather than zero.
			If Value.IsNull Then
				MyBase.SetValue("DataWidth", DBNull.Value)
			Else
				MyBase.SetValue("DataWidth", Value.Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets/Sets the Justify Property
	''' </summary>
	Public Property Justify() As String
		Get
			Return Convert.ToString(Me.GetValue("Justify"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("Justify", Value.Trim)
		End Set
	End Property

	''' <summary>
	''' Gets/Sets the NumericPrecision Property
	''' </summary>
	Public Property NumericPrecision() As Base.NullableInt32
		Get
			If Me.GetValue("NumericPrecision") Is DBNull.Value Then
				Return New Base.NullableInt32(True)
			Else
				Return New Base.NullableInt32(Convert.ToInt32(Me.GetValue("NumericPrecision")))
			End If
		End Get
		Set(ByVal Value As Base.NullableInt32)
			If Value.IsNull Then
				MyBase.SetValue("NumericPrecision", DBNull.Value)
			Else
				MyBase.SetValue("NumericPrecision", Value.Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The cast throws if this object's parent is not a DataDictionary collection.
	''' </summary>
	Friend Shadows ReadOnly Property MyParent() As Collection
		Get
			Return (CType(MyBase.Parent, Collection))
		End Get
	End Property

	#End Region

	#Region " Configurable Properties "

	''' <summary>
	''' This needs a parent collection, and every object gets the parent's single list.
	''' </summary>
	Public ReadOnly Property JustifyList() As ValueItem.Collection
		Get
			Return MyParent.Justifys
		End Get
	End Property

	#End Region

End Class

End Namespace
