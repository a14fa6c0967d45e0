' Builds the column list for one grid by reading its GridSet rows and pairing each with its
' matching data-dictionary entry. The caller sets Application, FormName, GridName and
' GridConnection, then calls Refresh. The three names form the row filter, and the connection is
' handed to both the GridSet and DataDictionary collections. Errors is created on first read and
' is passed to the GridSet collection, so both report into one list.
Imports LSInterface
Imports TelmeNo

Namespace GridColumn
Public Class Collection
	Inherits CollectionBase

	Private mvarApplication As String
	Private mvarFormName As String
	Private mvarGridName As String
	Private mvarGridConnection As IBusinessLogic
	Private mvarErrors As Errors.Collection

	Public Property Application() As String
		Get
			Application = mvarApplication
		End Get
		Set(ByVal Value As String)
			' The value is trimmed, so the filter built in Refresh never carries stray spaces.
			' Assigning Nothing throws.
			mvarApplication = Value.Trim
		End Set
	End Property

	Public Property Errors() As Errors.Collection
		Get
			' The collection is created lazily, so the getter never returns Nothing, even after
			' Nothing has been assigned.
			If mvarErrors Is Nothing Then
				mvarErrors = New Errors.Collection
			End If

			Errors = mvarErrors
		End Get
		Set(ByVal Value As Errors.Collection)
			mvarErrors = Value
		End Set
	End Property

	Public Property FormName() As String
		Get
			FormName = mvarFormName
		End Get
		Set(ByVal Value As String)
			mvarFormName = Value.Trim
		End Set
	End Property

	Public Property GridName() As String
		Get
			GridName = mvarGridName
		End Get
		Set(ByVal Value As String)
			mvarGridName = Value.Trim
		End Set
	End Property

	Public Property GridConnection() As IBusinessLogic
		Get
			GridConnection = mvarGridConnection
		End Get
		Set(ByVal Value As IBusinessLogic)
			mvarGridConnection = Value
		End Set
	End Property

	Default Public ReadOnly Property Item(ByVal Index As Integer) As Obj
		Get
			Item = CType(List.Item(Index), Obj)
		End Get
	End Property

	Public Function Add(ByVal gridSet As GridSet.Obj, ByVal dataDictionary As DataDictionary.Obj) As Obj

		Dim objItem As Obj = New Obj(gridSet, dataDictionary)
		List.Add(objItem)

		'return the object created
		Return objItem

	End Function

	Public Sub Refresh()

		' Purpose	:	Initiates reading of the table from sql

		Dim collGridSet As GridSet.Collection = New GridSet.Collection(GridConnection)
		Dim objGridSet As GridSet.Obj
		Dim collDataDictionary As DataDictionary.Collection = New DataDictionary.Collection(GridConnection)
		Dim objDataDictionary As DataDictionary.Obj

		With collGridSet
			.Errors = Errors
			' Single quotes are doubled inside each literal. For example, FormName "Cust's"
			' becomes FormName = 'Cust''s'.
			.PreFilter = "Application = '" & Replace(Application, "'", "''") & "' " & _
			              "AND FormName = '" & Replace(FormName, "'", "''") & "' " & _
			              "AND GridName = '" & Replace(GridName, "'", "''") & "'"
			' Rows arrive in ColumnOrder, so the columns are added in display order.
			.PreSort = "ColumnOrder ASC"
			.Refresh()
		End With

		' Existing items are not cleared first, so a second Refresh appends another set.
		For Each objGridSet In collGridSet
			objDataDictionary = collDataDictionary.LookupBy(objGridSet.LibName, objGridSet.DataFieldName)
			' A GridSet row with no dictionary entry for its LibName and DataFieldName gets no
			' column.
			If objDataDictionary IsNot Nothing Then
				Add(objGridSet, objDataDictionary)
			End If
		Next

	End Sub

End Class
End Namespace
