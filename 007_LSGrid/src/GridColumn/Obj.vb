' Gives a read-only view of one grid column by merging two sources. The data-dictionary entry
' supplies width, description, justification, caption and numeric precision. The grid-set row
' supplies the names, order, visibility, editability and row background. The constructor only
' stores both references, and each property reads through them on every call, so later changes to
' either object show through. Neither argument is checked, so a Nothing argument surfaces only
' when a property that reads it is called.
Namespace GridColumn
Public Class Obj
	Private mvarGridSet As GridSet.Obj
	Private mvarDataDictionary As DataDictionary.Obj

	Public Sub New(ByVal gridSet As GridSet.Obj, ByVal dataDictionary As DataDictionary.Obj)
		mvarGridSet = gridSet
		mvarDataDictionary = dataDictionary
	End Sub

	Public ReadOnly Property DataWidth() As ObvoTix.Base.NullableInt32
		Get
			Return mvarDataDictionary.DataWidth
		End Get
	End Property

	Public ReadOnly Property Description() As String
		Get
			Return mvarDataDictionary.Description
		End Get
	End Property

	Public ReadOnly Property Justify() As String
		Get
			Return mvarDataDictionary.Justify
		End Get
	End Property

	Public ReadOnly Property VBCaption() As String
		Get
			Return mvarDataDictionary.VBCaption
		End Get
	End Property

	Public ReadOnly Property NumericPrecision() As ObvoTix.Base.NullableInt32
		Get
			Return mvarDataDictionary.NumericPrecision
		End Get
	End Property

	Public ReadOnly Property Application() As String
		Get
			Application = mvarGridSet.Application
		End Get
	End Property

	''' <summary>
	''' Widens the Integer ColumnOrder of the grid-set row to Int64.
	''' </summary>
	Public ReadOnly Property ColumnOrder() As Int64
		Get
			Return mvarGridSet.ColumnOrder
		End Get
	End Property

	Public ReadOnly Property DataFieldName() As String
		Get
			DataFieldName = mvarGridSet.DataFieldName
		End Get
	End Property

	''' <summary>
	''' Exposes the grid-set row's ColumnEditable value under a shorter name.
	''' </summary>
	Public ReadOnly Property Editable() As Boolean
		Get
			Return mvarGridSet.ColumnEditable
		End Get
	End Property

	Public ReadOnly Property FormName() As String
		Get
			FormName = mvarGridSet.FormName
		End Get
	End Property

	Public ReadOnly Property GridName() As String
		Get
			GridName = mvarGridSet.GridName
		End Get
	End Property

	Public ReadOnly Property LibName() As String
		Get
			LibName = mvarGridSet.LibName
		End Get
	End Property

	Public ReadOnly Property Visible() As Boolean
		Get
			Return mvarGridSet.Visible
		End Get
	End Property

	Public ReadOnly Property RowBackground() As String
		Get
			Return mvarGridSet.RowBackground
		End Get
	End Property
End Class
End Namespace
