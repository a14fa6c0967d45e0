' Holds GridSet rows for the base collection. The overrides give the base its table name and
' property mappings, and Add wraps each DataRow in an Obj. When IncludeDataDictionary is on,
' TableNames also lists DataDictionary, and each row's DataDictionarys property becomes available.
' The DataDictionary property lazily loads a whole dictionary collection that shares this
' collection's Errors.
Imports LSInterface

Namespace GridSet
Public NotInheritable Class Collection
	Inherits ObvoTix.Base.BaseCollection

	Private mvarIncludeDataDictionary As Boolean
	Private mvarDataDictionary As DataDictionary.Collection

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal gridConnection As IBusinessLogic)
		MyBase.New(gridConnection)
	End Sub

	Public ReadOnly Property DataDictionary() As DataDictionary.Collection
		Get
			If mvarDataDictionary Is Nothing Then
				' The collection is built without a connection, unlike the one in
				' GridColumn.Collection.Refresh. It is refreshed once, on the first read, and then
				' reused.
				mvarDataDictionary = New DataDictionary.Collection
				With mvarDataDictionary
					.Errors = Errors
					.Refresh()
				End With
			End If

			Return mvarDataDictionary
		End Get
	End Property

	Public Property IncludeDataDictionary() As Boolean
		Get
			Return mvarIncludeDataDictionary
		End Get
		Set(ByVal Value As Boolean)
			mvarIncludeDataDictionary = Value
		End Set
	End Property

	Default Public Shadows ReadOnly Property Item(ByVal Index As Integer) As Obj
		Get
			Return CType(MyBase.BaseItem(Index), Obj)
		End Get
	End Property

	Public Overrides ReadOnly Property TableName() As String
		Get
			TableName = "GridSet"
		End Get
	End Property

	Public Overrides ReadOnly Property TableNames() As String
		Get
			If IncludeDataDictionary Then
				TableNames = "GridSet, DataDictionary"
			Else
				TableNames = Me.TableName
			End If
		End Get
	End Property

	Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

		MyBase.Add(New Obj(row))

	End Sub

	Public Overrides Sub AddDefault()
		MyBase.AddDefault()

		' The entry at Count - 1 is treated as the one the base just appended. It becomes editable
		' with ColumnOrder 0.
		With Me.Item(Me.Count - 1)
			.ColumnEditable = True
			.ColumnOrder = 0
		End With
	End Sub

	Public Overrides Sub AddNullEntry()
		MyBase.AddNullEntry()

		'Use the default constructor to add a NullEntry into the grid
		MyBase.Add(New Obj())

	End Sub

	Protected Overrides Sub InitPropertyMappings()
		MyBase.InitPropertyMappings()

		' Each call pairs a property name with a second name. Only LibName/LibraryName and
		' ColumnEditable/Editable differ.
		With Me.PropertyMappings
			.Add("Application", "Application")
			.Add("FormName", "FormName")
			.Add("GridName", "GridName")
			.Add("LibName", "LibraryName")
			.Add("DataFieldName", "DataFieldName")
			.Add("Visible", "Visible")
			.Add("ColumnEditable", "Editable")
			.Add("ColumnOrder", "ColumnOrder")
			.Add("RowBackground", "RowBackground")
		End With
	End Sub
End Class
End Namespace
