Option Strict On
Option Explicit On 

Imports System
Imports System.Runtime
Imports System.Runtime.CompilerServices
Imports System.Data
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Net.Sockets
Imports System.Text
Imports LSInterface
Imports TelmeNo.Errors
Imports ObvoTix.Base
Imports GalnoNix.Utility

Namespace Base
Partial Public MustInherit Class BaseCollection
	Inherits System.Collections.CollectionBase
	Implements IGridCollection, IComboCollection, ITreeCollection

	Private mvarBusinessService As IBusinessLogic
	Private mvarDataSet As DataSet
	Private mvarDeletedRows As SortedList
	Private mvarErrors As Collection
	Private mvarIndexMappings As SortedList
	Private mvarParentObject As BaseObject
	Private mvarPreFilter As String = ""
	Private mvarPreSort As String = ""
	Private mvarPropertyMappings As SortedList
	Private mvarViewFilter As String = ""
	Private mvarViewSort As String = ""
	Private mvarPrimaryKey As String()
	'Used by descendent classes that do not have a natural id property which are used to create
	'objects that are not persisted in a database but are tracked by the collection for the user

	Private Shared mvarMaxID As Integer
	Private mvarNullEntryExists As Boolean

	'Used by collection objects in the Combo property to represent
	'an empty selection
	'Handles combo entries for database pulled objects

	Protected Sub New()
		InitPropertyMappings()
	End Sub

	Protected Sub New(ByVal gridConnection As IBusinessLogic)

		' Chaining to the parameterless constructor makes sure the property mappings exist before
		' the service is stored.
		Me.New()

		mvarBusinessService = gridConnection

	End Sub

	Default Protected ReadOnly Property BaseItem(ByVal index As Integer) As BaseObject
        Get
            Dim item As BaseObject

            item = CType(List.Item(index), BaseObject)
            ' Parent is set on every access, so an object read through the indexer always points
            ' back to this collection.
            item.Parent = Me

            Return item

        End Get
	End Property

	' Provides common access to the business service used to
	' obtain data and perform other  manipulations.
	' Not derived from the BaseObject as Remoting wouldn't allow
	' the datasdet to be usable on the client.
	Protected Overridable ReadOnly Property BusinessService() As IBusinessLogic
		Get

			' The service is created once and then cached. RefreshConnection clears the cache to
			' force a new one.
			Dim retBusLogic As IBusinessLogic
			Dim success As Boolean

			If mvarBusinessService Is Nothing Then

				retBusLogic = Nothing

				Try

					If BASECONFIG IsNot Nothing Then

						' Remoting is configured only when no client type for IBusinessLogic is
						' registered yet, so repeated calls do not register it twice.
						If RemotingConfiguration.IsWellKnownClientType(GetType(IBusinessLogic)) Is Nothing Then
							RemotingConfiguration.Configure(BASECONFIG, False)
						End If

						'USING REMOTING - clients expecting remoting have config values:
						Dim ee As WellKnownClientTypeEntry() = RemotingConfiguration.GetRegisteredWellKnownClientTypes()

						For Each o As WellKnownClientTypeEntry In ee
							With o
								' Only a registered entry whose type name matches, ignoring case,
								' is used as the remote endpoint.
								If String.Compare(.TypeName, "LSInterface.IBusinessLogic", True) = 0 Then

									' Connect builds a proxy without contacting the server. A
									' server that cannot be reached shows up later as a
									' SocketException in GetData, Validate and SaveData, which
									' catch it.
									retBusLogic = CType(RemotingServices.Connect(GetType(IBusinessLogic), .ObjectUrl), IBusinessLogic)
									success = True

									Exit For
								End If
							End With
						Next

					End If

					'SKIPPING REMOTING
					If Not success Then

						' When no matching remoting entry exists, or remoting fails, the business
						' logic is loaded in-process from the configured assembly.
						Dim dyn As Assembly = Assembly.LoadFrom(BUSINESSLOGICDLLNAME)
						retBusLogic = CType(dyn.CreateInstance(BUSINESSLOGICNAME), IBusinessLogic)

					End If

				Catch ex As RemotingException

					'REMOTING ERROR - must be skipping remoting
					Dim dyn As Assembly = Assembly.LoadFrom(BUSINESSLOGICDLLNAME)
					retBusLogic = CType(dyn.CreateInstance(BUSINESSLOGICNAME), IBusinessLogic)

				End Try

				mvarBusinessService = retBusLogic

			End If

			Return mvarBusinessService

		End Get
	End Property

	Public ReadOnly Property ComboItem(ByVal index As Integer) As Object Implements IComboCollection.ComboItem
        Get
            Return BaseItem(index)
        End Get
	End Property

	' DataProperty
	Public ReadOnly Property Data() As DataSet Implements IComboCollection.Data
        Get

            If mvarDataSet Is Nothing Then
                mvarDataSet = New DataSet
            End If

            Return mvarDataSet

        End Get

	End Property

	'----------------------------------------------------------------------
	' Holds rows that have been detached from the table but need to be
	' stored in order to undo a series of deletes or update status.
	'----------------------------------------------------------------------
	Protected Friend ReadOnly Property DeletedRows() As SortedList
        Get

            If mvarDeletedRows Is Nothing Then
                mvarDeletedRows = New SortedList
            End If

            Return mvarDeletedRows

        End Get
	End Property

	' This is the list of fields that are derived and so cannot be sorted on by the database directly.
	' It is used by the Sort code, and is Separated by commas without any empty spaces (no ", ").
	Public Overridable ReadOnly Property DerivedFields() As String
        Get
            Return String.Empty
        End Get
	End Property

	Public ReadOnly Property GridItem(ByVal index As Integer) As IGridObject Implements IGridCollection.GridItem
        Get

            Return BaseItem(index)

        End Get
	End Property

	' Dirty is true if any table of Me.Data has added, modified or deleted rows.
	Public ReadOnly Property Dirty() As Boolean Implements IComboCollection.Dirty, IGridCollection.Dirty, ITreeCollection.Dirty
        Get
            ' GetChanges returns Nothing exactly when no table has added, modified or deleted
            ' rows.
            If Data.GetChanges Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
	End Property

	' Notice that Errors is not Friend, but is Public, as the Grid needs access to it.
	Public Property Errors() As Collection Implements IComboCollection.Errors, IGridCollection.Errors, ITreeCollection.Errors
        Get

            If mvarErrors Is Nothing Then
                mvarErrors = New Collection()
            End If

            Return mvarErrors

        End Get
        Set(ByVal Value As Collection)
            mvarErrors = Value
        End Set
	End Property

	' GridConnection Property
	' This is provided for backwards compatibility
	Protected Overridable ReadOnly Property GridConnection() As IBusinessLogic Implements IGridCollection.OLEDBObject
		Get
			Return BusinessService
		End Get
	End Property

	' Used to Line Up Grid Rows with Relevant Collection Objects
	Public ReadOnly Property IndexMappings() As SortedList
        Get

            If mvarIndexMappings Is Nothing Then
                mvarIndexMappings = New SortedList
            End If

            Return mvarIndexMappings

        End Get
	End Property


	Protected Shared ReadOnly Property MaxID() As Integer
        Get

            ' Reading MaxID changes state. Each read lowers a counter shared by every collection
            ' in the process and returns the new value, so the first read gives -1 and the next
            ' gives -2. Read it once and keep the result.
            mvarMaxID -= 1
            Return mvarMaxID

        End Get
	End Property

	Public ReadOnly Property MyCount() As Integer Implements IComboCollection.MyCount, IGridCollection.MyCount, IGridCollection.Count, ITreeCollection.MyCount
        Get
            Return Count
        End Get
	End Property

	' Indicates that a Null Entry Exists in the Collection
	Private Property NullEntryExists() As Boolean
        Get
            Return mvarNullEntryExists
        End Get
        Set(ByVal Value As Boolean)
            mvarNullEntryExists = Value
        End Set
	End Property

	Public ReadOnly Property ObjectName() As String Implements IComboCollection.ObjectName, IGridCollection.ObjectName, ITreeCollection.ObjectName
        Get

            Return Me.GetType.FullName

        End Get
	End Property

	' This will be used in the Grid to Identify a ParentKey when it encounters a Child Table
	'ASSUME: Table.Property (maybe something like Project.Id) in the database is the Parent Key get property
	Public Overridable ReadOnly Property ParentCriteria() As String
        Get
            Return String.Empty
        End Get
	End Property

	' Holds the parent object in a parent child relationship
	Public Overridable Property ParentObject() As BaseObject
        Get
            Return mvarParentObject
        End Get
        Set(ByVal Value As BaseObject)
            mvarParentObject = Value
        End Set
	End Property

	' A Pre-Filter is the Filter Criteria that defines the rows that are returned from the db.
	Public Overridable Property PreFilter() As String Implements IComboCollection.PreFilter
        Get
            Return mvarPreFilter
        End Get
        Set(ByVal Value As String)
            ' The value must not be Nothing, because it is trimmed.
            mvarPreFilter = Value.Trim
        End Set
	End Property

	' A Pre-Sort is the Sort Criteria that defines the order in which db rows are returned.
	Public Property PreSort() As String Implements IComboCollection.PreSort
        Get
            Return mvarPreSort
        End Get
        Set(ByVal Value As String)
            mvarPreSort = Value.Trim
        End Set
	End Property

	'----------------------------------------------------------------------
	' Provides a mapping between messed up db property names and a proper
	' english-like name.  Ex: "CreatorName"  --->  "ORIGINATOR_TEXT"
	' This is needed so that all the collection objects can have property
	' names that are identical, as they should be.  It requires that one
	' descendent of each table Initialize this SortedList with its property
	' mappings; then, it reuses them for all other objects pulling the
	' same data.  This method should improve speed when using GenerateSubset
	' as it avoids reflection.
	'----------------------------------------------------------------------
	Public ReadOnly Property PropertyMappings() As SortedList Implements IGridCollection.PropertyMappings
        Get
            Return mvarPropertyMappings
        End Get
	End Property

	Public Overridable ReadOnly Property Table() As DataTable
        Get

            Dim datatab As DataTable = Data.Tables(TableName)

            ' When Data has no table of this name, a new empty table is returned on every call and
            ' not stored. Rows added to it are lost.
            Return If(datatab Is Nothing,
                (New DataTable()),
                datatab)

        End Get
	End Property

	Public Overridable ReadOnly Property TableName() As String Implements IBaseObject.TableName
        Get
            Return String.Empty
        End Get
		' NOTICE: Values for this property are hardcoded; your objects must do so themselves!
	End Property

	'----------------------------------------------------------------------
	' Provides a string listing all tables pulled by this collection.
	' Each should be seperated by the database seperator (commas) and no
	' spaces.  It will be used by BaseBusinessLogic.GetData(...) to fill
	' the dataset with all these tables at once.
	'----------------------------------------------------------------------
	Public Overridable ReadOnly Property TableNames() As String Implements IGridCollection.TableNames
        Get
            Return Me.TableName
        End Get
	End Property

	Public ReadOnly Property TreeItem(ByVal index As Integer) As ITreeObject Implements ITreeCollection.TreeItem
        Get
            Return BaseItem(index)
        End Get
	End Property

	Public Overridable ReadOnly Property PrimaryKey() As String()
        Get
            Return mvarPrimaryKey
        End Get
	End Property

	' Add Method - Used for Non-Database Objects in a Grid
	' This Method Should Be Used When Adding New Objects to the Collection (New Rows for a DB-based Collection)
	Public Overridable Function Add(ByVal obj As BaseObject) As BaseObject

        Dim result As Integer
        Dim nextIndex As Integer

        ' Add the object to the list of inner items.
        result = Me.List.Add(obj)

        ' New indexes start after the table's rows plus the detached deleted rows, so a detached
        ' row's number is never reused. Example: 5 rows in Table and 2 detached entries in
        ' DeletedRows give the next index 7.
        nextIndex = Table.Rows.Count + Me.CountDetached()

        With obj

            .Parent = Me

            '-----------------------------------------------------------------------
            ' This is to accomodate the way VB Collections work.  Their indexes start
            ' with 1 and end with Count.  This is generally never going to be a
            ' problem as if the combo is based on a subset of the data the indexes are
            ' zero-based while if the combo is based off of the parent data's table then
            ' there will be a leading and trailing row with a -1 index; setting those
            ' index values to the count in this Friend property (which the grid accesses)
            ' makes it so they end up defaulting to blank.
            '-----------------------------------------------------------------------
            If .Row IsNot Nothing Then

                ' A row with a null TableIndex gets a new index here. A row that already has one
                ' keeps it, and only the property is set from it.
                If IsDBNull(.Row("TableIndex")) Then
                    .Index = nextIndex
                Else
                    .IndexPropertyOnly = Convert.ToInt32(.Row("TableIndex"))
                End If

                ' The stored value is Count after the add, which is the object's 1-based position
                ' in the list. SortedList.Add throws if another object already uses the same
                ' Index.
                IndexMappings.Add(.Index, Count)

            End If

        End With

        ' Return the The last object.
        Return CType(Me.List.Item(result), BaseObject)

	End Function

	' The following procedure uses the current Me.Row (the collection object's DataRow) because it may be a
	' smaller datarowview within a databinding. Thus, it lets me add rows to the table within a RowEnter event.
	'NOTE: The RowEnter event is where all intial values for all columns should NOT be assigned as the grid doesn't 
	'like their values being set when we want it to only read them. Use the RowEdit event instead.
	Public Overridable Sub AddDefault()

		Dim dr As DataRow

		' The row is added to Table before it is wrapped in a collection object.
		dr = Table.NewRow()
		AddNew(dr)
		Add(dr)

	End Sub

	' AddNew Procedure - Used for an existing DataSet based Collection in a Grid
	Protected Friend Sub AddNew(ByVal row As DataRow)

		Table.Rows.Add(row)

	End Sub

	' AddNullEntry Method - Used to Facilitate Combos
	Public Overridable Sub AddNullEntry() Implements IComboCollection.AddNullEntry
		NullEntryExists = True
	End Sub

	' Assign the dataset that this collection will use
	' Some collections will supply this for themselves.
	' If so, override this procedure to do nothing.
	' Necessary for use with the GridControlTesting program
	' in conjunction with the GetDataSet procedure.
	Public Sub AssignDataSet(ByVal dataSetToAssign As DataSet) Implements IGridCollection.AssignDataSet

		mvarDataSet = dataSetToAssign

	End Sub

	' Use this to transfer application-specific objects when generating a subset.
	' Descendents should first call this procedure, before assigning new values.
	Protected Overridable Sub AssignToSubset(ByRef subsetCollection As BaseCollection)

		' Descendants call this first and then add their own values. The subset gets this
		' collection's Errors and DataSet objects, not copies.
		With subsetCollection
			.Errors = Errors
			.AssignDataSet(Data)
		End With

	End Sub

	' Returns a string with the value of the corresponding datacolumn
	' Useful in creating expressions without resorting to using magic strings
    Public Function DataFieldName(ByVal propertyName As String) As String Implements IGridCollection.DataFieldName

        ' Returns Nothing when the property has no mapping.
        Return DirectCast(PropertyMappings(propertyName), String)

    End Function

	Public Sub Delete() Implements IComboCollection.Delete, IGridCollection.Delete, ITreeCollection.Delete

        For Each obj As BaseObject In Me
            obj.Delete()
        Next

	End Sub

	' ErrorsClear Method
	' Prepares for the refresh of the collection errors
	Public Sub ErrorsClear() Implements IComboCollection.ErrorsClear

		Dim dr As DataRow

		' Clear all the Application level Errors
		Errors.Clear()

		' Clear all the row level errors
		' This affects the grid cell edit marker as it uses a different method of marking a cell in error.
		For Each dt As DataTable In Data.Tables
			For Each dr In dt.Rows
				With dr
					If .HasErrors Then
						.ClearErrors()
					End If
				End With
			Next
		Next

	End Sub

	' Filter Method
	' Filters the Data according to Rows
	Public Sub Filter() Implements IComboCollection.Filter, IGridCollection.Filter, ITreeCollection.Filter

		Filter("")

	End Sub

    ' Filter Method
    ' Filters the Data According to the Criteria Specified
    Public Sub Filter(ByVal filterCriteria As String) _
     Implements IComboCollection.Filter, IGridCollection.Filter, ITreeCollection.Filter

        If filterCriteria.Length <> 0 Then

            filterCriteria = ParseFilterCriteria(filterCriteria)

        End If

        Dim rows() As DataRow
        Dim drOld As DataRow
        Dim dr As DataRow
        Dim keys As IEnumerator = DeletedRows.Keys.GetEnumerator()

        Do While keys.MoveNext()

            ' Filter first puts every row held in DeletedRows back into Table, so those rows take
            ' part in repopulation and keep their TableIndex. Only rows still marked Deleted match
            ' here, because the Deleted row-state filter is passed.
            rows = Table.Select("TableIndex = '" & CStr(keys.Current) & "'", "", DataViewRowState.Deleted)
            drOld = CType(DeletedRows(keys.Current), DataRow)

            If rows IsNot Nothing AndAlso rows.Length > 0 Then

                ' RejectChanges clears the Deleted state. The saved ItemArray is then copied back
                ' so the row shows its values from the moment it was deleted.
                rows(0).RejectChanges()
                rows(0).ItemArray = drOld.ItemArray

            Else

                ' This branch runs for a detached row, which no longer exists in Table. A new row
                ' is built from the saved values, so it enters Table in Added state.
                dr = Table.NewRow
                dr.ItemArray = drOld.ItemArray
                AddNew(dr)

            End If

        Loop

        Clear()

        IndexMappings.Clear()

        ' The criteria were already parsed above, before the collection was cleared.
        ' ParseFilterCriteria needs Me(0), so this order matters.
        SetFilterCriteria(filterCriteria)

        Populate()

        ResetIndexMappings()

        keys = DeletedRows.Keys.GetEnumerator()

        Do While keys.MoveNext()
            ' Select here uses the default current row state, so it finds only the rows restored
            ' at the top of this method.
            rows = Table.Select("TableIndex = '" & CStr(keys.Current) & "'")
            If rows IsNot Nothing AndAlso rows.Length > 0 Then
                ' After repopulation the restored rows are deleted again. A row that was re-added
                ' through NewRow is in Added state, so Delete detaches it instead of marking it
                ' Deleted. CountDetached counts those rows.
                rows(0).Delete()
            End If
        Loop

    End Sub

    ' Find Method
    Public Function Find(ByVal findCriteria As String) As Integer

        ' Returns the TableIndex of the first match. The value 0 is returned both when nothing
        ' matches and when the expression cannot be evaluated.
        Dim rows() As DataRow

        If findCriteria.Length <> 0 Then
            findCriteria = ParseFilterCriteria(findCriteria)
        End If

        Try

            rows = Table.Select(findCriteria)

            If rows IsNot Nothing AndAlso rows.Length > 0 Then
                Return CInt(rows(0)("TableIndex"))
            Else
                Return 0
            End If

        Catch ex As EvaluateException

            Return 0

        End Try

	End Function

	Public Function FindObjectInCollection(ByVal propertyname As String, ByVal value As Integer) As BaseObject

		Dim t As Type
		Dim val As Object

        For Each obj As BaseObject In Me
            t = obj.GetType()
            Try
                val = t.InvokeMember(propertyname, BindingFlags.GetProperty, Nothing, obj, Nothing)
                If Convert.ToInt32(val) = value Then
                    Return obj
                End If
            Catch ex As Exception
                ' Any reflection or conversion error ends the search with Nothing, even if later
                ' objects would match.
                Return Nothing
            End Try
        Next
        Return Nothing

	End Function

	Public Function FindObjectInCollection(ByVal propertyname As String, ByVal value As String) As BaseObject

		Dim t As System.Type
		Dim val As Object

        For Each obj As BaseObject In Me
            t = obj.GetType()
            Try
                val = t.InvokeMember(propertyname, BindingFlags.GetProperty, Nothing, obj, Nothing)
                ' String values are compared ignoring case.
                If String.Compare(Convert.ToString(val), value, True) = 0 Then
                    Return obj
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        Next

        Return Nothing

	End Function

	' GenerateSubset Function - Used to Filter Data?
	Public Function GenerateSubset(ByVal indexArray() As Integer) As IGridCollection Implements ITreeCollection.GenerateSubset, IGridCollection.GenerateSubset

		' Create a new instance of the current collection object using reflection.
		' Alternative is to create an abstract method.
		Dim result As BaseCollection = CType(Me.GetType.InvokeMember(Nothing, BindingFlags.CreateInstance, Nothing, Nothing, Nothing), BaseCollection)

		' Assign to Errors Collection and New DataSet
		AssignToSubset(result)

		' The subset is created through a public parameterless constructor on the concrete type.
		' It shares this collection's Errors and DataSet by reference, so edits made through the
		' subset change this collection's data. indexArray holds list positions, not TableIndex
		' values.
		With result

			' Loop Through Array
			For counter As Integer = 0 To indexArray.Length - 1

				' Pass on ItemArray from Master DataRow to Result DataSet
                .Add(Me.BaseItem(indexArray(counter)).Row)

			Next

		End With

		' Return Subset
		Return result

	End Function

	' GenericLookup Lookup -- used in ComboLoad() 
	Protected Function GenericLookup(ByVal whereClause As String) As BaseObject

		Dim dr As DataRow()
		Dim results As BaseObject
		Dim obj As Object

		' Select the Group Data Row
		dr = TableSelect(whereClause)

		' If no rows returned, then return
		If dr IsNot Nothing Then

			If dr.Length > 0 Then

				' Check for default (null) entry
				If Me.Count > 0 Then
					' The object is used only for its runtime type. That type needs a constructor
					' that takes a DataRow.
					obj = Me(0)
				Else
					' On an empty collection a throwaway row supplies the prototype. The rows AddDefault
					' appends, here and in child tables, are removed again, so they leave no pending insert
					' for the save, and the other pending changes stay.
					Dim rowCounts As New Hashtable
					For Each dt As DataTable In Data.Tables
						rowCounts(dt) = dt.Rows.Count
					Next
					AddDefault()
					obj = Me(0)
					'None of the changes should be submitted to the database so
					'remove the rows added for the default entry.
					Me.Clear()
					IndexMappings.Clear()
					For Each dt As DataTable In Data.Tables
						For i As Integer = dt.Rows.Count - 1 To CInt(rowCounts(dt)) Step -1
							dt.Rows.RemoveAt(i)
						Next
					Next
				End If

				results = CType(obj.GetType.InvokeMember(Nothing, BindingFlags.CreateInstance, Nothing, Nothing,
					New Object() {dr(0)}), BaseObject)
				' The result is not added to the list. Parent is set only so the object can reach
				' this collection.
				results.Parent = Me

				Return results

			End If

		End If

		Return Nothing

	End Function

	' Grafts an incoming orphaned BaseTypeTreeObject to the appropriate collection
	' in the tree structure.
	Public Overridable Sub Graft(ByVal objectToGraft As Object) Implements ITreeCollection.Graft

		Dim obj As BaseObject

		obj = CType(objectToGraft, BaseObject)

		' An object whose parent collection uses the same DataTable instance is moved by reference
		' only, and its row stays as it is.
		If obj.Parent.Table Is Table Then

			Me.List.Add(obj)
			obj.Parent = Me

		Else

			With obj

				Dim dr As DataRow

				dr = Table.NewRow
				dr.ItemArray = .Row.ItemArray
				' TableIndex is cleared so that Add gives the row a fresh index in this
				' collection.
				dr("TableIndex") = DBNull.Value
				Me.AddNew(dr)
				Add(dr)
				' The source row is removed outright rather than marked Deleted. Its old table
				' therefore records no delete to save.
				.Row.Table.Rows.Remove(.Row)

				.Parent = Me

			End With

		End If

	End Sub

	''' <summary>
	''' This runs from the base constructor, so an override runs before the derived class's own
	''' constructor body. The "Index" to "TableIndex" mapping is always present.
	''' </summary>
	Protected Overridable Sub InitPropertyMappings()

		If mvarPropertyMappings Is Nothing Then
			mvarPropertyMappings = New SortedList
			mvarPropertyMappings.Add("Index", "TableIndex")
		End If

	End Sub

	' Returns True if the GetDataSet procedure will return the column.  It returns False
	' otherwise.  This is needed when table's will have columns not viewable by the user.
	Public Overridable Function IsColumnVisible(ByVal dataFieldName As String) As Boolean
		' Properties and methods can be hidden here and should return the correct value.
		' However, all other column names should be evaluated in the base object.
		Return True
	End Function

	' MergeErrors Procedure
	Protected Sub MergeErrors(ByVal tempData As DataSet)

        ' MergeErrors copies row errors from a validated or saved change set into Errors. It
        ' places each error at the list position of the row with the same TableIndex: first a live
        ' row, then an entry in DeletedRows, and otherwise position 0.
        Dim dr As DataRow
        Dim keys As IEnumerator = DeletedRows.Keys.GetEnumerator()
        Dim selected As Boolean
        Dim recIndex As Integer

        ' Loop Through the Errors Available in Error Collection
        For Each dt As DataTable In tempData.Tables
            For Each drErr As DataRow In dt.GetErrors()

                ' Write Error in advanced.errors.collection
                selected = False

                For Each row As DataRow In dt.Rows
                    With row
                        If drErr.RowState = DataRowState.Deleted Then
                            ' The current values of a deleted row cannot be read, so its
                            ' TableIndex is taken from the Original version.
                            recIndex = Convert.ToInt32(drErr("TableIndex", DataRowVersion.Original))
                        Else
                            recIndex = Convert.ToInt32(drErr("TableIndex"))
                        End If

                        If .RowState <> DataRowState.Deleted AndAlso
                         Convert.ToInt32(.Item("TableIndex")) = recIndex Then

                            .RowError = drErr.RowError.Replace(vbCr, String.Empty)
                            .RowError = .RowError.Replace(vbLf, String.Empty)

                            If .RowError.IndexOf(";") >= 0 Then
                                Dim split() As String = .RowError.Split(";"c)
                                ' Messages are split on ';' and the text after the last ';' is not
                                ' written. So "A;B;" writes "A" and "B", while "A;B" writes only
                                ' "A". A message with no ';' is written whole.
                                For i As Integer = 0 To split.Length - 2
                                    WriteError("Validate", dt.TableName, split(i), Convert.ToInt32(.Item("TableIndex")))
                                Next
                            Else
                                WriteError("Validate", dt.TableName, .RowError, Convert.ToInt32(.Item("TableIndex")))
                            End If

                            selected = True
                            Exit For

                        End If
                    End With
                Next

                If Not selected Then

                    ' If not, check to see if it was against a deleted row that's still in deletedrows.
                    ' If so, replace the error that was logged against the deleted row for the one coming into the drErr variable.

                    keys.Reset()
                    ' Errors are matched to deleted rows by TableIndex. keys is reset above for
                    ' each error row, so every error searches the whole list.
                    Do While keys.MoveNext
                        dr = CType(DeletedRows(keys.Current), DataRow)
                        'Compare the non-DB Key value in the found row ("TableIndex") with
                        'the value the error row used to have. If they are equal, then replace the error info.
                        With dr
                            If Convert.ToInt32(.Item("TableIndex")) = Convert.ToInt32(drErr("TableIndex", DataRowVersion.Original)) Then

                                'Replace the Error entirely by rewriting the error . . .
                                .RowError = drErr.RowError.Replace(vbCr, String.Empty)
                                .RowError = .RowError.Replace(vbLf, String.Empty)

                                If .RowError.IndexOf(";") >= 0 Then
                                    Dim split() As String = .RowError.Split(";"c)
                                    For i As Integer = 0 To split.Length - 2
                                        WriteError("Validate", dt.TableName, split(i), Convert.ToInt32(.Item("TableIndex")))
                                    Next
                                Else
                                    WriteError("Validate", dt.TableName, .RowError, Convert.ToInt32(.Item("TableIndex")))
                                End If

                                selected = True
                                Exit Do

                            End If
                        End With
                    Loop

                End If

                If Not selected Then

                    ' If not, write it against the first record in the list.
                    Dim rowError As String = drErr.RowError

                    ' An error that matched no row is written at position 0, which marks it as a
                    ' collection-level error.
                    With dt.Rows(0)

                        rowError = rowError.Replace(vbCr, String.Empty)
                        rowError = rowError.Replace(vbLf, String.Empty)

                        If rowError.IndexOf(";") >= 0 Then
                            Dim split() As String = rowError.Split(";"c)
                            For i As Integer = 0 To split.Length - 2
                                WriteError("Validate", dt.TableName, split(i), 0)
                            Next
                        Else
                            WriteError("Validate", dt.TableName, rowError, 0)
                        End If

                    End With

                End If

            Next 'Each drErr in tables errors

        Next 'Each Table in tempData.Tables

	End Sub

	' Returns a text where clause for a group of AND'd or-ed
	' statements.	These statements can be "less than" or
	' "greater than", and include all the basic relationships
	' other than equality.
    ' Eg. For a filter criteria of "ID_LOGS < 102, ID_LOGS > 105"
    ' the following would be returned: "ID_LOGS < 102 OR ID_LOGS > 105"
    ' conditions are in the following format:
    '   [Property Name]@[= | < | > | <= | >=][Property Value]," "[Property Value]," ..."
    '      else if the condition is a group as in:
    '          [Property Name]@10 11 145 21 234 222
    '              the value of the property name can equal any of the values if the proper connector is used
    '   ex.  ID_ACTION@10 11 229 246 <> 306 307 (indicates 'In' the property ID_ACTION in the first group of
    '                                            numbers and 'Not' in the second grouping)
    '        if the condition is not a group as in:
    '          OffPropname~[Netid, Address, PropId]
    '              ex. ID_PROPERTY=1
    '

    ' Returns a text where clause for or-ed statements
    Protected Function ParseFilterCriteria(ByVal filterCriteria As String) As String

        ' The result is a DataView/Select expression in which the criteria are joined with AND.
        ' Property names are turned into columns through PropertyMappings. A property with no
        ' mapping gives an empty field name.
        Dim opParm As Boolean
        Dim filterArray As String(,) = Nothing
        Dim builder As New StringBuilder
        Dim primaryNull As Boolean

        ' Me(0) is used as a prototype to find property types and filter methods through
        ' reflection. On an empty collection this relies on AddNullEntry to supply an item. That
        ' item is cleared again at the end.
        If Count = 0 Then
            AddNullEntry()
            primaryNull = True
        End If

        Dim defaultObject As BaseObject = Me(0)
        Dim typ As Type = defaultObject.GetType

        ParseFilterString(filterCriteria, filterArray)

        For criterion As Integer = 0 To UBound(filterArray)

            ' A derived field calls the prototype's method named "<Field>Filter" with
            ' "Field:Value", and that method's returned string is appended in place of a column
            ' test.
            opParm = False

            If (criterion > 0) Then
                builder.Append(" AND ")
            End If

            ' Test to determine if the particular filter is a Derived Field.
            If IsDerivedField(filterArray(criterion, 0)) Then

                ' If so, append the Filter Function defined in the Respective Business Object
                Dim obj As Object() = {filterArray(criterion, 0) & ":" & filterArray(criterion, 1)}

                ' Return the Filter String defined in the Respective Business Object
                builder.Append(DirectCast(typ.InvokeMember(filterArray(criterion, 0) & "Filter", BindingFlags.InvokeMethod, Nothing, defaultObject, obj), String))

            Else

                ' An empty value means the column must be null.
                If filterArray(criterion, 1).Length = 0 Then

                    builder.Append(DataFieldName(filterArray(criterion, 0)) & " Is Null")

                Else

                    ' Test to see if there is a not operator present
                    ' Note that the not is only appended to the front
                    ' of other operators that follow.  It may not stand
                    ' by itself.
                    If filterArray(criterion, 1)(0) = "!"c Then

                        ' A leading '!' negates the operator that follows. Example: "!ab%" gives
                        ' "COL Not Like 'ab%'", and "!5" gives "COL <> 5".
                        opParm = True

                        ' '!' on its own means Is Not Null, and the next criterion follows.
                        If filterArray(criterion, 1).Length = 1 Then
                            builder.Append(DataFieldName(filterArray(criterion, 0)) & " Is Not Null")
                            Continue For
                        End If

                        filterArray(criterion, 1) = filterArray(criterion, 1).Substring(1)

                    End If

                    builder.Append(DataFieldName(filterArray(criterion, 0)))

                    ' Test to see if this is like "A*"
                    ' These type of values come from the filter box.
                    If filterArray(criterion, 1).IndexOf("%"c) >= 0 Then

                        ' If so, append the like operator
                        If opParm Then
                            builder.Append(" Not ")
                        End If

                        builder.Append(" Like '" & filterArray(criterion, 1).Replace("'", "''") & "'")

                    Else

                        ' A value containing '#' becomes an In list. The comma-separated values
                        ' after the '#' are the members, so "#1,2,3" gives "COL In (1,2,3)".
                        Dim index As Integer = filterArray(criterion, 1).IndexOf("#"c)

                        ' Determine if a list of grouped fields exists for the
                        ' filter column.
                        If index >= 0 Then

                            If opParm Then
                                ' If so, append an Not In statement
                                builder.Append(" Not ")
                            End If

                            ' Append In Statement
                            builder.Append(" In (")

                            ' Add the list of non-comma separated words.
                            ApplyQuotesIfNeeded(typ, builder, filterArray(criterion, 0), filterArray(criterion, 1).Substring(index + 1), ","c)

                            ' Add the close parenthetesis
                            builder.Append(")")

                        Else

                            If opParm Then
                                ' If so, append inverse of expected equality operator
                                builder.Append(" <> ")
                            Else
                                builder.Append(" = ")
                            End If

                            ' A NullChar separator never splits the value, so exactly one value is
                            ' appended.
                            ApplyQuotesIfNeeded(typ, builder, filterArray(criterion, 0), filterArray(criterion, 1), ControlChars.NullChar)

                        End If

                    End If

                End If

            End If

        Next

        ' The prototype entry added for parsing is removed so it does not stay in the collection.
        If primaryNull Then
            Clear()
            NullEntryExists = False
        End If

        Return builder.ToString

    End Function

    ' Place the filtered data into the collection certain descendents may override this.
    Protected Overridable Sub Populate()

        ' The collection order follows Table.DefaultView, so the view's RowFilter and Sort decide
        ' which rows appear and in what order.
        For Each drv As DataRowView In Table.DefaultView
            Add(drv.Row)
        Next

    End Sub

	' One would think that it is more 'natural' to use the Item or Key properties which would be based on the table
	' structure.  However, when dealing with a grid the 'Key' is used to track rows in the collection.  Therefore, you
	' rely only on the Index property of the collection as it is based on the order it was -added- to the collection.
	' In addition, it is impossible to reliably 'sync' the list or internal table to what the grid is displaying if a multiselect
	' grid is involved.  No record keeping can be done to track it, and it does not use properties
	' You cannot rely on the Index being the same as the ITEM of the collection, unless
	' the grid is in single row select mode.

	' Prune Method
	Public Overridable Sub Prune(ByVal objectToPrune As Object) Implements ITreeCollection.Prune

		' Only the object is removed from the list. Its row in Table is not touched.
		List.Remove(objectToPrune)

	End Sub

	' Refresh Method
	' Repopulates the Dataset and binds to the Grid.
	Public Overridable Sub Refresh() Implements IComboCollection.Refresh, IGridCollection.Refresh, ITreeCollection.Refresh

		Refresh(True)

	End Sub

	Public Overridable Sub Refresh(ByVal getNewData As Boolean)
		Clear()
		' The list is cleared before loading. When GetData fails the collection stays empty while
		' DeletedRows and IndexMappings are kept. With getNewData False the list is rebuilt from
		' the current DataSet.
		If (Not getNewData) OrElse GetData() Then
            DeletedRows.Clear()

            IndexMappings.Clear()

            Populate()

        End If
	End Sub

	' RefreshDBConnection Function - Used to Refresh the Database Remoting Interface
	Public Function RefreshConnection() As String Implements IComboCollection.RefreshConnection, IGridCollection.RefreshConnection
		' Set the Business Service to Nothing to Force a New Session
		mvarBusinessService = Nothing
		' Return the New Session, Which Will Establish a New Connection in the Property
		Return BusinessService.RefreshConnection
	End Function

	' Save Function - Used to Save Changes in the Dataset back the DataBase
	Public Overridable Function Save() As Boolean Implements IComboCollection.Save, IGridCollection.Save, ITreeCollection.Save

        ' Data.GetChanges returns Nothing when nothing changed, and that counts as a successful
        ' save.
        Dim result As Boolean = True
        Dim changes As DataSet = Data.GetChanges

        If changes Is Nothing Then

            result = True

        Else

            ' Invoke Validate Method
            Validate(changes)

            ' Check for Errors -- Halt Save
            If changes.HasErrors Then

                ' One validation error anywhere stops the whole save, so nothing is sent.
                result = False

            Else

                ' Invoke Save Method & Check for Success
                Try
                    result = BusinessService.SaveData(changes, USERNAME)
                Catch ex As SocketException
                    WriteConnectionFailure("Save")
                    ' A refused connection is recorded in Errors, and the row-level errors from
                    ' the change set are merged below.
                    result = False
                End Try

                ' AcceptChanges covers every table in Data, so all rows become Unchanged only
                ' after the server reports success.
                If result Then
                    ' Accept Changes
                    Data.AcceptChanges()
                Else
                    ' Object-level errors are linked to the row/column as well as the entire collection.
                    MergeErrors(changes)
                End If

            End If

        End If

        Return result

	End Function

    ' SaveValid Function
    ' Saves Valid Data to the Database
    Public Function SaveValid() As Boolean Implements IComboCollection.SaveValid, IGridCollection.SaveValid, ITreeCollection.SaveValid

        ' SaveValid sends the rows that passed validation and keeps the failed rows pending in
        ' Data with their errors.
        Dim result As Boolean
        Dim changes As DataSet = Data.GetChanges

        If changes Is Nothing Then

            result = True

        Else

            ' Invoke Validate Method
            Validate(changes)

            ' Sync Up Dataset and BusinessObjectCollection for Deletes
            If changes.HasErrors Then

                ' Only the change set is pruned. The failed rows stay in Data, so they are still
                ' pending after this save.
                For Each dt As DataTable In changes.Tables
                    With dt
                        If .HasErrors Then
                            ' The loop runs backward because RemoveAt shifts the positions of the
                            ' rows after it.
                            For i As Integer = .Rows.Count - 1 To 0 Step -1
                                If .Rows(i).HasErrors Then
                                    .Rows.RemoveAt(i)
                                End If
                            Next
                        End If
                    End With
                Next

            End If

            ' Invoke Save Method
            Try
                result = BusinessService.SaveData(changes, USERNAME)
            Catch ex As SocketException
                WriteConnectionFailure("Save Valid")
                result = False
            End Try

            ' If Successful, Accept Changes
            If result Then

                For Each dt As DataTable In changes.Tables
                    For Each savedRow As DataRow In dt.Rows
                        ' Only Table is updated here. Rows of other tables in Data stay pending
                        ' even after a successful save.
                        For Each row As DataRow In Table.Rows
                            If RowTableIndex(savedRow) = RowTableIndex(row) Then
                                row.AcceptChanges()
                                Exit For
                            End If
                        Next
                    Next
                Next

            Else

                ' Object-level errors are linked to the row/column as well as the entire collection.
                MergeErrors(changes)

            End If

        End If

        ' Remove Deleted Rows from Collection
        If result Then

            ' This also runs when there were no changes. It steps backward so RemoveAt does not
            ' skip items. The mappings are then rebuilt to match the shorter list.
            For i As Integer = Count - 1 To 0 Step -1

                Dim item As BaseObject = BaseItem(i)

                If item.IsDeleted Then
                    List.RemoveAt(i)
                End If

            Next

            ResetIndexMappings()

        End If

        ' Return the Save Status
        Return result

    End Function

    ' SetFilterCriteria Method
    Public Sub SetFilterCriteria() _
  Implements IComboCollection.SetFilterCriteria, IGridCollection.SetFilterCriteria, ITreeCollection.SetFilterCriteria
        SetFilterCriteria("")
    End Sub

    ' Sort Method
    Public Sub Sort(ByVal sortCriteria As String) _
        Implements IComboCollection.Sort, IGridCollection.Sort, ITreeCollection.Sort

        ' If the sort criteria is not nothing, then sort
        If sortCriteria.Length <> 0 Then

            ' Test for Database Evaluatable Fields
            If IsAnySortFieldDerived(sortCriteria) Then

                ' Sort is Derived, Sort the Inner-List
                Dim comp As New CollectionComparer
                ' A derived field cannot be sorted by the DataView, so the objects are sorted in
                ' memory and Table.DefaultView is left unchanged.
                comp.SortString = sortCriteria
                InnerList.Sort(comp)
                ResetIndexMappings()

            Else

                ' Sort is Database Evaluatable, Sort the Table
                ' Clear the Index Mappings
                IndexMappings.Clear()

                ' Default Sort
                If Not My.Application.Info.StackTrace.Contains("BuildCombo") Then
                    ' Sorting by column resets the row filter to ParentCriteria, which drops any
                    ' user filter. This is skipped when BuildCombo appears on the call stack.
                    SetFilterCriteria()
                End If

                ' Sort Command and Rebind Collection to Table
                Table.DefaultView.Sort = MapSortCriteria(sortCriteria)

                ' Clear the Inner List
                Clear()

                ' The null entry is added back before Populate so it stays first in the list.
                If NullEntryExists Then
                    AddNullEntry()
                End If

                ' Populate the Collection
                Populate()

            End If

        End If

    End Sub

    ' TableSelect Method
    ' Wraper for Table.Select Method
    Public Overloads Function TableSelect(ByVal whereClause As String) As DataRow()

        Return TableSelect(whereClause, Nothing)

    End Function

    ' TableSelect Method
    ' Wraper for Table.Select Method
    Public Overloads Function TableSelect(ByVal whereClause As String, ByVal sortClause As String) As DataRow()

        ' Ensure that DataSet Exists
        If Data.Tables.Count = 0 Then
            ' GetData replaces the whole DataSet, so earlier references to Data, such as those
            ' held by subsets, keep the old one.
            GetData()
        End If

        ' If the sortClause is Nothing -- Use Table.Select(whereClause)
        ' Otherwise, use Table.Select(whereClause, sortClause)
        If sortClause Is Nothing Then
            Return Table.Select(whereClause.Trim)
        Else
            Return Table.Select(whereClause.Trim, sortClause.Trim)
        End If

    End Function

    ' TranslateFilter Method
    Public Function TranslateFilter(ByVal filterCriteria As String, ByVal idPropertyName As String) As String

        ' The result is an expression on the id column. An empty filter gives "= 0", a lone "!"
        ' gives "<> 0", and no matching objects gives "= -1". Example: matches with ids 4 and 7
        ' give "ID_COL In (4,7)".
        Dim result As New StringBuilder
        Dim onlyPropName As String = ""

        FilterStringPieces(filterCriteria, onlyPropName)

        If onlyPropName.Length = 0 Then

            ' No Filter
            result.Append(DataFieldName(idPropertyName) & " = 0")

        ElseIf String.Compare(onlyPropName, "!") = 0 Then

            ' Only Allowable
            result.Append(DataFieldName(idPropertyName) & " <> 0")

        Else

            ' Obtain the Filtered Collection
            Filter(filterCriteria)

            ' Filter above replaces this collection's contents and view filter as a side effect.
            If Count > 0 Then

                ' Filtered In Subset
                result.Append(DataFieldName(idPropertyName) & " In (")

                For Each Item As BaseObject In Me
                    ApplyQuotesIfNeeded(Item.GetType, result, idPropertyName, Item.GetValue(idPropertyName).ToString, ControlChars.NullChar)
                    result.Append(",")
                Next

                result.Remove(result.Length - 1, 1)
                result.Append(")")

            Else

                ' No Object in Collection that Matches Criteria
                result.Append(DataFieldName(idPropertyName) & " = -1")

            End If

        End If

        Return result.ToString

    End Function

    ' UnDelete Method
    Public Sub UnDelete() _
     Implements IComboCollection.UnDelete, IGridCollection.UnDelete, ITreeCollection.UnDelete

        For Each Item As BaseObject In Me
            Item.UnDelete()
        Next

    End Sub

    ' Validate Method
    Public Overloads Overridable Sub Validate(Optional ByVal RunNumber As Integer = 0,
        Optional ByVal WorkDate As Date = #12:00:00 AM#) _
        Implements IComboCollection.Validate, IGridCollection.Validate, ITreeCollection.Validate

        ' Validate checks only pending changes. When there are none, tempData is Nothing and
        ' nothing is sent.
        Dim changes As DataSet = Data.GetChanges
        Me.Validate(changes, RunNumber, WorkDate)

    End Sub

    ' Validate Method
    ' using the collection's DataSet as input.
    Public Overloads Overridable Sub Validate(ByRef tempData As DataSet,
     Optional ByVal RunNumber As Integer = 0,
     Optional ByVal WorkDate As Date = #12:00:00 AM#) Implements IComboCollection.Validate, IGridCollection.Validate, ITreeCollection.Validate

        ' Filter to make sure that the rows that are 'deleted' are still
        ' in the dataset for Validate(). This allows them to be identified
        Me.Filter()

        'This precludes the need to add them back in and store the previous conditions.

        If Not tempData Is Nothing Then

            ' Validate Data
            Try

                ' Validate runs Filter() above, which resets the row filter to ParentCriteria and
                ' rebuilds the list. Errors come back on the rows of tempData.
                BusinessService.Validate(tempData, RunNumber, WorkDate)

            Catch ex As SocketException
                WriteConnectionFailure("Validate")
            End Try

            ' Write Errors
            MergeErrors(tempData)

        End If

    End Sub

	' WriteError Procedure
	Public Overridable Overloads Sub WriteError(ByVal functionName As String, ByVal objectName As String,
     ByVal errMsg As String, ByVal collectionIndex As Integer) _
     Implements IComboCollection.WriteError, IGridCollection.WriteError, ITreeCollection.WriteError

        ' collectionIndex is a TableIndex. It is turned into the object's list position before the
        ' error is stored.
        TelmeNo.Errors.Utility.WriteError(Me.Errors, objectName, functionName, errMsg, GetPosition(collectionIndex))

    End Sub

	Public Overloads Sub WriteError(ByVal functionName As String, ByVal errMsg As String)

		' The value -1 maps to position 0 through GetPosition, so the error applies to the
		' collection as a whole.
		WriteError(functionName, TableName, errMsg, -1)

	End Sub

	' UTILITIES
	' Applies quotes and pound signs to parameter strings so that they will be
	' accepted by the advanced select functions.		
	Private Sub ApplyQuotesIfNeeded(ByVal objType As System.Type, ByRef filterString As StringBuilder,
	 ByVal fieldName As String, ByVal value As String, ByVal separator As Char)

        ' Values are formatted by the named property's type on objType. String and Boolean values
        ' are quoted, DateTime values become day ranges, and all others are appended as they are.
        ' The property must exist on objType.
        Dim isString As Boolean
        Dim isDate As Boolean
        Dim VBArray() As String = value.Split(separator)

        ' Get a reference to the property's information.
        Dim fieldInfo As PropertyInfo = objType.GetProperty(fieldName)

        ' Get the name of the property's type.
        Dim typeName As String = fieldInfo.PropertyType.Name

        ' If the property is a string type then set the value to be enclosed in quotes.
        If String.Compare(typeName, "STRING", True) = 0 OrElse String.Compare(typeName, "BOOLEAN", True) = 0 Then
            isString = True
        ElseIf String.Compare(typeName, "DATETIME", True) = 0 Then
            isDate = True
        End If

        With filterString
            For i As Integer = 0 To VBArray.Length - 1
                If isString Then
                    .Append("'" & VBArray(i).Trim.Replace("'", "''") & "',")
                ElseIf isDate Then

                    With .ToString
                        ' A date compared for equality matches the whole day. "= D" becomes ">=
                        ' #D# And field < #D+1 day#".
                        Dim filterDate As Date = Date.Parse(VBArray(i).Trim)
                        Dim dayAfter As Date = DateAdd(DateInterval.Day, 1, filterDate)

                        ' A negated date matches outside the day: "< #D# Or field >= #D+1 day#".
                        ' The operator already in the builder is removed first.
                        If .TrimEnd.EndsWith("<>") Then

                            filterString.Remove(.LastIndexOf("<>"), 2)
                            filterString.Append("< " & "#" & filterDate.ToString(Globalization.CultureInfo.InvariantCulture) & "#" & _
                                " Or " & DataFieldName(fieldName) & " >= " & "#" & dayAfter.ToString(Globalization.CultureInfo.InvariantCulture) & "#,")
                        Else
                            If .TrimEnd.EndsWith("=") Then filterString.Remove(.LastIndexOf("="), 1)
                            filterString.Append(">= " & "#" & filterDate.ToString(Globalization.CultureInfo.InvariantCulture) & "#" &
                                " And " & DataFieldName(fieldName) & " < " & "#" & dayAfter.ToString(Globalization.CultureInfo.InvariantCulture) & "#,")
                        End If

                    End With
                Else
                    .Append(VBArray(i).Trim & ",")
                End If
            Next
            ' Every branch ends with a comma, so the final one is removed here.
            .Remove(.Length - 1, 1)
        End With

	End Sub

	' Returns the number of deleted rows that are currently 'detached'.
	Private Function CountDetached() As Integer

		' Detached entries no longer have a row in Table but still hold TableIndex numbers, so
		' they are counted when new indexes are chosen.
		Dim dr As DataRow
		Dim detachedCount As Integer

		Dim iter As IDictionaryEnumerator = DeletedRows.GetEnumerator()
		While iter.MoveNext()
			Dim entry As DictionaryEntry = CType(iter.Current, DictionaryEntry)
			dr = CType(entry.Value, DataRow)
			If dr.RowState = DataRowState.Detached Then
				detachedCount += 1
			End If
		End While

		Return detachedCount

	End Function

	' A deleted row's TableIndex is read from its original version.
	Private Function RowTableIndex(ByVal row As DataRow) As Integer
		If row.RowState = DataRowState.Deleted Then
			Return Convert.ToInt32(row("TableIndex", DataRowVersion.Original))
		End If
		Return Convert.ToInt32(row("TableIndex"))
	End Function

	' GetData Procedure
	' Set the DataBaseFilter and SortFilter, then Call
	' This Sub with the TableNames that will Fill the data.
    Private Function GetData() As Boolean

        Try
            ' The returned DataSet replaces Data entirely. A refused connection is recorded and
            ' shown at once, and the method then returns False.
            mvarDataSet = BusinessService.GetData(TableNames, PreFilter, PreSort)
        Catch ex As SocketException
            WriteConnectionFailure("GetData")
            TelmeNo.Errors.Utility.ShowErrors(Errors)
            Return False
        End Try

        Return True

	End Function

	'-----------------------------------------------
	'RETRIEVE THE POSITION OF THE COLLECTION INDEX 
	'-----------------------------------------------
	Protected Function GetPosition(ByVal index As Integer) As Integer

        ' IndexMappings maps a TableIndex to a 1-based list position. A negative index or a
        ' missing key gives 0, the collection-level position.
        If index >= 0 AndAlso IndexMappings(index) IsNot Nothing Then
            Return DirectCast(IndexMappings(index), Integer)
        Else
            Return 0        'Default to the first row (used when collection is empty)
        End If

	End Function

	' Test sort criteria for sorting by a Derived Field
	Private Function IsAnySortFieldDerived(ByVal sortCriteria As String) As Boolean

		Dim sortArray As String(,) = Nothing

        ParseSortString(sortCriteria, sortArray)

        For counter As Integer = 0 To UBound(sortArray)
            If IsDerivedField(sortArray(counter, 0)) Then
                Return True
            End If
        Next

        ' No Derived Fields found in this sort
        Return False

	End Function

	Private Function IsDerivedField(ByVal fieldName As String) As Boolean

		Dim tmp As String

		' If the string length is zero return a false.
        ' If the fieldname is not in the list of DerivedFields, result is False
        If DerivedFields.Length <> 0 AndAlso fieldName.Length <> 0 Then
            'Adding information to make sure there are no accidential hits on .IndexOf
            'if the desired word is not a full word and simply part of a listed word
            tmp = "," & DerivedFields.ToUpper & ","
            ' Commas are added at both ends so only whole names match, ignoring case. With
            ' "Total,Age", the field "Tot" does not match.
            If tmp.IndexOf("," & fieldName.ToUpper & ",") >= 0 Then
                Return True
            End If
        End If

        Return False

	End Function

	Private Function MapSortCriteria(ByVal sortCriteria As String) As String

		' Each sort field is mapped to its column and keeps its direction. Example: "Name ASC,Id
		' DESC" gives "NAME_COL ASC,ID_COL DESC", with the trailing comma removed.
		Dim sortArray As String(,) = Nothing
		Dim builder As New StringBuilder

        ParseSortString(sortCriteria, sortArray)

        For counter As Integer = 0 To UBound(sortArray)
            builder.Append(DataFieldName(sortArray(counter, 0)) & " " & sortArray(counter, 1) & ",")
        Next
        builder.Remove(builder.Length - 1, 1)

        Return builder.ToString

    End Function

    ' We are here because the collection has been filtered or refreshed, and the Dataset data does
    ' not need to be redistributed.
    Private Sub ResetIndexMappings()

        ' Positions are numbered from 1 in list order, and objects without a Row get no number.
        ' Example: objects with Index 3 and 5 map to 1 and 2.
        With IndexMappings
            .Clear()
            Dim seq As Integer = 0
            For Each obj As BaseObject In Me
                If obj.Row IsNot Nothing Then
                    seq += 1
                    .Add(obj.Index, seq)
                End If
            Next
        End With

	End Sub

	Private Sub SetFilterCriteria(ByVal filterCriteria As String)

		' ParentCriteria is always ANDed in front of the filter. An invalid expression throws
		' EvaluateException, which is caught here, so the caller sees no error.
		Try
			With Table.DefaultView

				' Get the Parent Criteria, which is Always ANDed to the Filter Criteria
				Dim s As String = ParentCriteria

				' The filterCriteria is already parsed and ready to use if it exists.
				If filterCriteria.Trim.Length = 0 Then

					.RowFilter = s

				Else

					If s.Length = 0 Then
						.RowFilter = filterCriteria
					Else
						.RowFilter = s & " And " & filterCriteria
					End If

				End If

            End With

        Catch ex As EvaluateException
            ' Ignore error as it's a data-entry error (bad filter)
        End Try

    End Sub

    '----------------------------------------------------------------------
    ' Writes a general connection failure error to this collection's
    ' error collection.
    '----------------------------------------------------------------------
    Protected Sub WriteConnectionFailure(ByVal methodName As String)

        WriteError(methodName, String.Format("The server pointed to in the config file ({0}) actively refused your connection.", BASECONFIG))

    End Sub

#Region " CollectionComparer Class "

    'Used for sorting a collection which is not from the table.
    '(ie.  Non-Database Objects)
    Private Class CollectionComparer
        Implements IComparer

        ''' <summary>
        ''' The comparer sorts objects by their property values through reflection. The sort string
        ''' is parsed again on every comparison.
        ''' </summary>
        Private mvarSortString As String

        ' Assign the Sort String (With Default Ordering as Undefined)
        Public Property SortString() As String
            Get
                Return mvarSortString
            End Get
            Set(ByVal Value As String)
                mvarSortString = Value.Trim
            End Set
        End Property

        ' Compare Method
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
         Implements IComparer.Compare

            'The parameters are actually BaseTypes of any parent or child collection.
            Dim a As BaseObject = CType(x, BaseObject)
            Dim b As BaseObject = CType(y, BaseObject)
            Dim criteria As String(,) = Nothing

            ' PARSE SORT STRING
            ParseSortString(SortString, criteria)

            ' PROCEED WITH SORT COMPARISON IN METHOD
            Return Compare(a, b, criteria)

        End Function

        ' Private Compare Method
        Private Function Compare(ByVal x As BaseObject, ByVal y As BaseObject, ByVal criteria As String(,)) As Integer

            ' Only Boolean, DateTime, Int32 and String properties are compared. Any other type
            ' counts as equal and falls through to the next criterion. Every direction except
            ' "ASC", including an empty one, sorts descending.
            Dim compareVal As Integer
            Dim typ As Type = x.GetType
            Dim pi As PropertyInfo
            Dim typeName As String

            ' Length of Number of Comparison Criteria (-1 Due to Zero-Index)
            Dim upper As Integer = UBound(criteria)

            ' Loop through the Collection
            For counter As Integer = 0 To upper

                ' Get Type -- Boolean, Date, Integer, String or Other
                pi = typ.GetProperty(criteria(counter, 0))
                typeName = pi.PropertyType.Name.Trim.ToUpper

                ' Fork based on the Type of Object
                If String.Compare(typeName, "BOOLEAN", True) = 0 Then

                    compareVal = DirectCast(typ.InvokeMember(criteria(counter, 0), BindingFlags.GetProperty, Nothing, x, Nothing), Boolean).CompareTo(DirectCast(typ.InvokeMember(criteria(counter, 0), BindingFlags.GetProperty, Nothing, y, Nothing), Boolean))

                ElseIf String.Compare(typeName, "DATETIME", True) = 0 Then

                    compareVal = DirectCast(typ.InvokeMember(criteria(counter, 0), BindingFlags.GetProperty, Nothing, x, Nothing), Date).CompareTo(DirectCast(typ.InvokeMember(criteria(counter, 0), BindingFlags.GetProperty, Nothing, y, Nothing), Date))

                ElseIf String.Compare(typeName, "INT32", True) = 0 OrElse String.Compare(typeName, "INTEGER") = 0 Then

                    compareVal = DirectCast(typ.InvokeMember(criteria(counter, 0), BindingFlags.GetProperty, Nothing, x, Nothing), Integer).CompareTo(DirectCast(typ.InvokeMember(criteria(counter, 0), BindingFlags.GetProperty, Nothing, y, Nothing), Integer))


                ElseIf String.Compare(typeName, "STRING", True) = 0 Then

                    compareVal = [String].Compare(DirectCast(typ.InvokeMember(criteria(counter, 0), BindingFlags.GetProperty, Nothing, x, Nothing), String), DirectCast(typ.InvokeMember(criteria(counter, 0), BindingFlags.GetProperty, Nothing, y, Nothing), String))

                    'Leave the compare value at zero for all other types.

                End If

                ' Process Comparison
                If compareVal <> 0 Then

                    ' Check the sort order to determine whether to reverse the sort
                    If String.Compare(criteria(counter, 1), SORTDIRECTIONASCENDING, True) <> 0 Then
                        compareVal *= -1
                    End If

                    Return compareVal
                End If

            Next

            Return compareVal

        End Function

    End Class

#End Region

End Class
End Namespace
