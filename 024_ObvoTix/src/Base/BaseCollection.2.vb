' Keeps an abstract, list-based collection of BaseObject items in step with one DataTable of a
' DataSet, and serves the items to grid, combo and tree controls. GetData loads the DataSet from a
' business service, which is reached through .NET Remoting or a locally loaded assembly. Populate
' then wraps each row visible in the table's DefaultView, so the view's RowFilter and Sort decide
' which items appear and in what order. IndexMappings maps each item's TableIndex to its 1-based
' list position, and error reporting uses that position. DeletedRows holds copies of deleted rows
' keyed by TableIndex: Filter restores them before rebuilding the list and deletes them again
' afterwards. Save and SaveValid send only the pending changes through Validate to the service,
' and MergeErrors turns returned row errors into entries in Errors.
Option Strict On
Imports LSInterface
Imports GalnoNix
Imports System.ComponentModel
Imports System.Text
Imports System.Globalization
Imports System.Reflection
Imports System.Net.Sockets
Imports System.Runtime.Remoting

Namespace Base
''' <summary>
''' Derived types supply TableName, and optionally DerivedFields, ParentCriteria and extra property
''' mappings. Item order follows the table's DefaultView unless Sort falls back to an in-memory
''' comparer.
''' </summary>
Public MustInherit Class BaseCollection
    Inherits CollectionBase
    Implements IGridCollection, IComboCollection, ITreeCollection

#Region "  Private fields  "
    ''' <summary>
    ''' Cached by BusinessService; RefreshConnection resets it so the next access binds again.
    ''' </summary>
    Private mvarBusinessService As IBusinessLogic
    Private mvarDataSet As DataSet
    ''' <summary>
    ''' Keys are TableIndex values and values are DataRow copies of deleted rows; Filter,
    ''' MergeErrors and CountDetached read it, and Refresh(True) empties it.
    ''' </summary>
    Private mvarDeletedRows As SortedList
    Private mvarErrors As TelmeNo.Errors.Collection
    ''' <summary>
    ''' Maps an item's TableIndex to its 1-based position in the list; GetPosition reads it to place
    ''' errors.
    ''' </summary>
    Private mvarIndexMappings As SortedList
    ''' <summary>
    ''' Shared by every collection in the process; MaxID only ever moves it downward.
    ''' </summary>
    Private Shared mvarMaxID As Integer
    Private mvarPreFilter As String = ""
    Private mvarPreSort As String = ""
    Private mvarViewFilter As String = ""
    Private mvarViewSort As String = ""
    Private mvarPropertyMappings As SortedList
    Protected mvarPrimaryKey As String()
#End Region

#Region "  Entry/Exit  "
    ''' <summary>
    ''' InitPropertyMappings is overridable and runs here, before any field initialisers of a
    ''' derived class have run, so overrides must not depend on derived state.
    ''' </summary>
    Protected Sub New()
        InitPropertyMappings()
    End Sub

    Protected Sub New(gridConnection As IBusinessLogic)
        Me.New()
        mvarBusinessService = gridConnection
    End Sub
#End Region

#Region "  Public properties  "
    Public Overridable Property ParentObject() As BaseObject

    ''' <summary>
    ''' Every read stamps this collection as the item's Parent, so items handed out through grid,
    ''' combo or tree access always point back to their collection.
    ''' </summary>
    Protected Default ReadOnly Property BaseItem(index As Integer) As BaseObject
        Get
            Dim objObject As BaseObject

            objObject = CType(List(index), BaseObject)
            objObject.Parent = Me
            Return objObject
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property ComboItem(index As Integer) As Object Implements IComboCollection.ComboItem
        Get
            Return Me.BaseItem(index)
        End Get
    End Property

    ''' <summary>
    ''' Resolves the service lazily and caches it. When a remoting config is set, the config is
    ''' applied only if IBusinessLogic is not yet registered as a client type. The registered
    ''' entries are then searched case-insensitively for "LSInterface.IBusinessLogic", and the first
    ''' match is connected. If no match is found, or a RemotingException occurs, the business logic
    ''' class is created from the assembly file instead. Any other exception reaches the caller, and
    ''' nothing is cached in that case.
    ''' </summary>
    Protected Overridable ReadOnly Property BusinessService As IBusinessLogic
        Get
            Dim objService As IBusinessLogic
            Dim blnFound As Boolean

            If mvarBusinessService Is Nothing Then
                objService = Nothing
                Try
                    If Utility.BASECONFIG IsNot Nothing Then
                        If RemotingConfiguration.IsWellKnownClientType(GetType(IBusinessLogic)) Is Nothing Then
                            RemotingConfiguration.Configure(Utility.BASECONFIG, False)
                        End If
                        For Each entry As WellKnownClientTypeEntry In RemotingConfiguration.GetRegisteredWellKnownClientTypes()
                            If String.Compare(entry.TypeName, "LSInterface.IBusinessLogic", True) = 0 Then
                                objService = CType(RemotingServices.Connect(GetType(IBusinessLogic), entry.ObjectUrl), IBusinessLogic)
                                blnFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not blnFound Then
                        objService = CType([Assembly].LoadFrom(Utility.BUSINESSLOGICDLLNAME).CreateInstance("LSBusinessLogic.BusinessLogic"), IBusinessLogic)
                    End If
                Catch ex As RemotingException
                    objService = CType([Assembly].LoadFrom(Utility.BUSINESSLOGICDLLNAME).CreateInstance("LSBusinessLogic.BusinessLogic"), IBusinessLogic)
                End Try
                mvarBusinessService = objService
            End If
            Return mvarBusinessService
        End Get
    End Property

    ''' <summary>
    ''' Created empty on first use; GetData and AssignDataSet replace the whole DataSet, not just
    ''' its tables.
    ''' </summary>
    Public ReadOnly Property Data() As DataSet Implements IComboCollection.Data
        Get
            If mvarDataSet Is Nothing Then
                mvarDataSet = New DataSet
            End If
            Return mvarDataSet
        End Get
    End Property

    ''' <summary>
    ''' Created on first use; see the field for its key and value rules.
    ''' </summary>
    Protected Friend ReadOnly Property DeletedRows() As SortedList
        Get
            If mvarDeletedRows Is Nothing Then
                mvarDeletedRows = New SortedList
            End If
            Return mvarDeletedRows
        End Get
    End Property

    Public Overridable ReadOnly Property DerivedFields() As String
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' DataSet.GetChanges returns Nothing when no row in any table has a pending change, so Dirty
    ''' is true when anything in Data, not only this collection's table, is modified.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property Dirty() As Boolean
        Get
            If Me.Data.GetChanges Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public Property Errors() As TelmeNo.Errors.Collection
        Get
            If mvarErrors Is Nothing Then
                mvarErrors = New TelmeNo.Errors.Collection
            End If
            Return mvarErrors
        End Get
        Set(Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

    Protected Overridable ReadOnly Property GridConnection As IBusinessLogic Implements IGridCollection.OLEDBObject
        Get
            Return Me.BusinessService
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property GridItem(index As Integer) As IGridObject Implements IGridCollection.GridItem
        Get
            Return Me.BaseItem(index)
        End Get
    End Property

    Public ReadOnly Property IndexMappings() As SortedList
        Get
            If mvarIndexMappings Is Nothing Then
                mvarIndexMappings = New SortedList
            End If
            Return mvarIndexMappings
        End Get
    End Property

    ''' <summary>
    ''' Each read decrements the shared counter before returning it, so successive reads across all
    ''' instances give -1, -2, -3 and so on. This yields negative numbers that do not repeat within
    ''' a run.
    ''' </summary>
    Protected Shared ReadOnly Property MaxID() As Integer
        Get
            mvarMaxID -= 1
            Return mvarMaxID
        End Get
    End Property

    Public Overloads ReadOnly Property MyCount() As Integer Implements IGridCollection.MyCount
        Get
            Return MyBase.Count
        End Get
    End Property

    ''' <summary>
    ''' Set by AddNullEntry; Sort re-adds the null entry after clearing the list, and
    ''' ParseFilterCriteria clears the flag when it added the entry only temporarily.
    ''' </summary>
    Private Property NullEntryExists() As Boolean

    Public ReadOnly Property ObjectName() As String
        Get
            Return Me.GetType.FullName
        End Get
    End Property

    Public Overridable ReadOnly Property ParentCriteria() As String
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Trims the value, so passing Nothing raises a NullReferenceException.
    ''' </summary>
    Public Overridable Property PreFilter() As String Implements IComboCollection.PreFilter
        Get
            Return mvarPreFilter
        End Get
        Set(Value As String)
            mvarPreFilter = Value.Trim
        End Set
    End Property

    Public Property PreSort() As String Implements IComboCollection.PreSort
        Get
            Return mvarPreSort
        End Get
        Set(Value As String)
            mvarPreSort = Value.Trim
        End Set
    End Property

    Public ReadOnly Property PropertyMappings() As SortedList Implements IGridCollection.PropertyMappings
        Get
            Return mvarPropertyMappings
        End Get
    End Property

    ''' <summary>
    ''' When Data has no table named TableName, each read returns a new, empty table that belongs to
    ''' no DataSet, so rows added to it are not kept.
    ''' </summary>
    Public Overridable ReadOnly Property Table() As DataTable
        Get
            Dim dtTable As DataTable = Data.Tables(Me.TableName)

            If dtTable Is Nothing Then
                Return New DataTable
            Else
                Return dtTable
            End If
        End Get
    End Property

    Public Overridable ReadOnly Property TableName() As String Implements IBaseObject.TableName
        Get
            Return String.Empty
        End Get
    End Property

    Public Overridable ReadOnly Property TableNames() As String Implements IGridCollection.TableNames
        Get
            Return Me.TableName
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property TreeItem(index As Integer) As ITreeObject Implements ITreeCollection.TreeItem
        Get
            Return Me.BaseItem(index)
        End Get
    End Property

    Public Overridable ReadOnly Property PrimaryKey() As String()
        Get
            Return mvarPrimaryKey
        End Get
    End Property

    ''' <summary>
    ''' The new TableIndex is the number of rows in the table plus the detached rows held in
    ''' DeletedRows. For example, a table with 4 rows (the new one already added) and 1 detached
    ''' deleted copy gives TableIndex 5. A row whose TableIndex is already set keeps that value, and
    ''' only the property is updated. The mapping takes Count after the List.Add, which is the
    ''' 1-based position. SortedList.Add throws if that TableIndex is already mapped.
    ''' </summary>
    Public Overridable Function Add(obj As BaseObject) As BaseObject
        Dim objObject As BaseObject
        Dim index As Integer = List.Add(obj)
        Dim tIndex As Integer = Table.Rows.Count + CountDetached()

        With CType(obj, BaseObject)
            .Parent = Me
            If .Row IsNot Nothing Then
                If IsDBNull(obj.Row.Item("TableIndex")) Then
                    obj.Index = tIndex
                Else
                    obj.IndexPropertyOnly = Convert.ToInt32(obj.Row("TableIndex"))
                End If
                IndexMappings.Add(obj.Index, Count)
            End If
        End With

        objObject = CType(List(index), BaseObject)
        Return objObject
    End Function

    ''' <summary>
    ''' The row is added to the table before it is wrapped, so Add counts it in Table.Rows.Count
    ''' when it derives the new TableIndex.
    ''' </summary>
    Public Overridable Sub AddDefault()
        Dim drNew As DataRow = Table.NewRow

        AddNew(drNew)
        Add(drNew)
    End Sub

    Protected Friend Sub AddNew(row As DataRow)
        Table.Rows.Add(row)
    End Sub

    Public Overridable Sub AddNullEntry()
        Me.NullEntryExists = True
    End Sub

    Public Sub AssignDataSet(dataSetToAssign As DataSet) Implements IGridCollection.AssignDataSet
        mvarDataSet = dataSetToAssign
    End Sub

    ''' <summary>
    ''' The subset writes errors to the same Errors collection and edits the same DataSet as this
    ''' collection, so changes made through the subset appear here.
    ''' </summary>
    Protected Overridable Sub AssignToSubset(ByRef subsetCollection As BaseCollection)
        With subsetCollection
            .Errors = Me.Errors
            .AssignDataSet(Me.Data)
        End With
    End Sub

    ''' <summary>
    ''' Resolves a property name through PropertyMappings, for example "Index" to "TableIndex" with
    ''' the base mapping.
    ''' </summary>
    Public Function DataFieldName(propertyName As String) As String Implements IGridCollection.DataFieldName
        Return CStr(Me.PropertyMappings(propertyName))
    End Function

    Public Sub Delete()
        For Each obj As BaseObject In Me
            obj.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Clears both the collected error list and the RowError and column errors of every row in
    ''' every table of Data.
    ''' </summary>
    Public Sub ErrorsClear() Implements IComboCollection.ErrorsClear
        Errors.Clear()
        For Each dtTable As DataTable In Data.Tables
            For Each drRow As DataRow In dtTable.Rows
                If drRow.HasErrors Then drRow.ClearErrors()
            Next
        Next
    End Sub

    Public Sub Filter() Implements IGridCollection.Filter
        Filter(String.Empty)
    End Sub

    ''' <summary>
    ''' Turns the property-level criteria into a DataView expression first, because
    ''' ParseFilterCriteria needs the current items to find property types. Each deleted row is then
    ''' made current again so it passes the new RowFilter. If its deleted row is still in the table,
    ''' RejectChanges undoes the delete and the saved values are copied back. Otherwise a new row is
    ''' built from the copy. After the list is rebuilt, the same rows are deleted again, so their
    ''' items stay in the list as markers with deleted rows.
    ''' </summary>
    Public Sub Filter(filterCriteria As String) Implements IGridCollection.Filter
        Dim drRows As DataRow()
        Dim drDeleted As DataRow
        Dim drNew As DataRow
        Dim idxKey As Object
        Dim enumKey As IEnumerator

        If Not filterCriteria.Length = 0 Then
            filterCriteria = ParseFilterCriteria(filterCriteria)
        End If
        '*** Clear out the deleted rows, insure they still exist
        enumKey = Me.DeletedRows.Keys.GetEnumerator
        Do While enumKey.MoveNext
            idxKey = enumKey.Current

            drRows = Table.Select("TableIndex = '" & CStr(idxKey) & "'", String.Empty, DataViewRowState.Deleted)
            drDeleted = CType(Me.DeletedRows(idxKey), DataRow)
            If drRows IsNot Nothing AndAlso drRows.Length > 0 Then
                drRows(0).RejectChanges()
                drRows(0).ItemArray = drDeleted.ItemArray
            Else
                drNew = Table.NewRow
                drNew.ItemArray = drDeleted.ItemArray
                AddNew(drNew)
            End If
        Loop

        ' Both the items and the position map are emptied before Populate, because Add calls
        ' SortedList.Add, which would throw on a TableIndex left over from the old list.
        Clear()
        IndexMappings.Clear()
        SetFilterCriteria(filterCriteria)
        Populate()
        ResetIndexMappings()

        '*** Set the deleted rows back to leave the marker rows they were
        enumKey = Me.DeletedRows.Keys.GetEnumerator
        Do While enumKey.MoveNext
            idxKey = enumKey.Current

            drRows = Table.Select("TableIndex = '" & CStr(idxKey) & "'")
            If drRows IsNot Nothing AndAlso drRows.Length > 0 Then
                drRows(0).Delete()
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Returns the TableIndex of the first row that matches, in table order rather than view order.
    ''' It returns 0 when nothing matches or when the expression cannot be evaluated.
    ''' </summary>
    Public Function Find(findCriteria As String) As Integer
        Dim drRows As DataRow()

        If Not findCriteria.Length = 0 Then
            findCriteria = ParseFilterCriteria(findCriteria)
        End If
        Try
            drRows = Table.Select(findCriteria)
            If drRows IsNot Nothing AndAlso drRows.Length > 0 Then
                Return CInt(drRows(0)("TableIndex"))
            Else
                Return 0
            End If
        Catch ex As EvaluateException
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Reads the named property late-bound on each item in list order and returns the first whose
    ''' value converts to an equal Int32. Any exception, such as a missing property or a value that
    ''' cannot convert, ends the search with Nothing rather than moving on to the next item.
    ''' </summary>
    Public Function FindObjectInCollection(propertyname As String, value As Integer) As BaseObject
        Dim objType As Type

        For Each obj As BaseObject In Me
            objType = obj.GetType
            Try
                If Convert.ToInt32(objType.InvokeMember(propertyname,
                                                BindingFlags.GetProperty,
                                                Nothing,
                                                obj,
                                                Nothing)) = value Then
                    Return obj
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same search as the integer overload, but converts the property to a string and compares it
    ''' without regard to case.
    ''' </summary>
    Public Function FindObjectInCollection(propertyname As String, value As String) As BaseObject
        Dim objType As Type

        For Each obj As BaseObject In Me
            objType = obj.GetType
            Try
                If String.Compare(Convert.ToString(objType.InvokeMember(propertyname,
                                                                BindingFlags.GetProperty,
                                                                Nothing,
                                                                obj,
                                                                Nothing)), value, True) = 0 Then
                    Return obj
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' indexArray holds list positions, not TableIndex values. Each chosen item's row is added to a
    ''' new collection of the same runtime type, created through its parameterless constructor. That
    ''' collection shares this one's DataSet and Errors.
    ''' </summary>
    Public Function GenerateSubset(indexArray() As Integer) As IGridCollection Implements IGridCollection.GenerateSubset
        Dim subsetCollection As BaseCollection
        Dim index As Integer

        subsetCollection = CType(Me.GetType.InvokeMember(Nothing, BindingFlags.CreateInstance, Nothing, Nothing, Nothing), BaseCollection)

        AssignToSubset(subsetCollection)
        With subsetCollection
            For index = 0 To indexArray.Length - 1
                .Add(Me.BaseItem(indexArray(index)).Row)
            Next
        End With
        Return subsetCollection
    End Function

    ''' <summary>
    ''' Needs an existing item only to learn the concrete item type, which is then created with the
    ''' first matching row as its constructor argument. When the list is empty, a throwaway default
    ''' item is made. The row count of every table is taken first, so that afterwards only rows
    ''' beyond those counts are removed. For example, a table that had 5 rows and gained 1 loses
    ''' only the row at index 5. The returned object is not added to the list.
    ''' </summary>
    Protected Function GenericLookup(whereClause As String) As BaseObject
        Dim drRows As DataRow() = TableSelect(whereClause)
        Dim objdefault As Object
        Dim obj As BaseObject

        If drRows IsNot Nothing AndAlso drRows.Length > 0 Then
            If Me.Count > 0 Then
                objdefault = Me(0)
            Else
                ' The rows AddDefault appends, here and in child tables, are removed again; other
                ' pending changes stay for the save.
                Dim rowCounts As New Hashtable
                For Each dtTable As DataTable In Data.Tables
                    rowCounts(dtTable) = dtTable.Rows.Count
                Next
                AddDefault()
                objdefault = Me(0)
                Clear()
                IndexMappings.Clear()
                For Each dtTable As DataTable In Data.Tables
                    For intRow As Integer = dtTable.Rows.Count - 1 To CInt(rowCounts(dtTable)) Step -1
                        dtTable.Rows.RemoveAt(intRow)
                    Next
                Next
            End If
            obj = CType(objdefault.GetType.InvokeMember(Nothing, BindingFlags.CreateInstance, Nothing, Nothing, New Object() {drRows(0)}), BaseObject)
            obj.Parent = Me
            Return obj
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' When the source collection uses the same DataTable instance, the object is just added to the
    ''' list. Otherwise its values are copied to a new row here, with TableIndex cleared so Add
    ''' assigns a fresh one. The original row is then removed outright rather than deleted, so the
    ''' source table records no deletion for it.
    ''' </summary>
    Public Overridable Sub Graft(objectToGraft As Object)
        Dim objNew As DataRow
        Dim obj As BaseObject = CType(objectToGraft, BaseObject)

        If obj.Parent.Table Is Me.Table Then
            List.Add(obj)
            obj.Parent = Me
        Else
            With obj
                objNew = Table.NewRow
                objNew.ItemArray = obj.Row.ItemArray
                objNew.Item("TableIndex") = DBNull.Value
                AddNew(objNew)
                Add(objNew)
                obj.Row.Table.Rows.Remove(obj.Row)
                obj.Parent = Me
            End With
        End If
    End Sub

    ''' <summary>
    ''' Creates the map only once and always seeds Index to TableIndex, which DataFieldName, Find,
    ''' Filter and MapSortCriteria rely on when users filter or sort by Index.
    ''' </summary>
    Protected Overridable Sub InitPropertyMappings()
        If mvarPropertyMappings Is Nothing Then
            mvarPropertyMappings = New SortedList
            mvarPropertyMappings.Add("Index", "TableIndex")
        End If
    End Sub

    Public Overridable Function IsColumnVisible(dataFieldName As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' For each error row returned by the service, the matching row is looked up by TableIndex,
    ''' using the original version when the row is deleted. A matching row in the returned table is
    ''' tried first, then the copies in DeletedRows, and the first match found is used. If neither
    ''' matches, the message is reported at position 0. Messages are stripped of CR and LF and split
    ''' on ';', and every piece except the last is written. For example, "A;B;" writes A and B,
    ''' while "A;B" writes only A.
    ''' </summary>
    Protected Sub MergeErrors(tempData As DataSet)
        Dim drRow As DataRow
        Dim blnIsDetached As Boolean
        Dim intIndex As Integer
        Dim enumKey As IEnumerator

        For Each dtTable As DataTable In tempData.Tables
            For Each drRow In dtTable.GetErrors
                blnIsDetached = False
                For Each drTemp As DataRow In dtTable.Rows
                    If drRow.RowState = DataRowState.Deleted Then
                        intIndex = Convert.ToInt32(drRow.Item("TableIndex", DataRowVersion.Original))
                    Else
                        intIndex = Convert.ToInt32(drRow.Item("TableIndex"))
                    End If
                    If drTemp.RowState <> DataRowState.Deleted AndAlso Convert.ToInt32(drTemp.Item("TableIndex")) = intIndex Then
                        drTemp.RowError = drRow.RowError.Replace(vbCr, String.Empty)
                        drTemp.RowError = drTemp.RowError.Replace(vbLf, String.Empty)
                        If drTemp.RowError.IndexOf(";") >= 0 Then
                            Dim fields As String() = drTemp.RowError.Split(";"c)
                            For i As Integer = 0 To fields.Length - 2
                                WriteError("Validate", dtTable.TableName, fields(i), Convert.ToInt32(drTemp.Item("TableIndex")))
                            Next
                        Else
                            WriteError("Validate", dtTable.TableName, drTemp.RowError, Convert.ToInt32(drTemp.Item("TableIndex")))
                        End If
                        ' Marks the error as placed, so the DeletedRows search and the position-0
                        ' fallback below are skipped.
                        blnIsDetached = True
                        Exit For
                    End If
                Next
                If Not blnIsDetached Then
                    enumKey = Me.DeletedRows.Keys.GetEnumerator
                    Do While enumKey.MoveNext
                        Dim drTemp As DataRow = CType(Me.DeletedRows(enumKey.Current), DataRow)
                        If Convert.ToInt32(drTemp.Item("TableIndex")) = Convert.ToInt32(drRow.Item("TableIndex", DataRowVersion.Original)) Then
                            drTemp.RowError = drRow.RowError.Replace(vbCr, String.Empty)
                            drTemp.RowError = drTemp.RowError.Replace(vbLf, String.Empty)
                            If drTemp.RowError.IndexOf(";") >= 0 Then
                                Dim fields As String() = drTemp.RowError.Split(";"c)
                                For i As Integer = 0 To fields.Length - 2
                                    WriteError("Validate", dtTable.TableName, fields(i), Convert.ToInt32(drTemp.Item("TableIndex")))
                                Next
                            Else
                                WriteError("Validate", dtTable.TableName, drTemp.RowError, Convert.ToInt32(drTemp.Item("TableIndex")))
                            End If
                            blnIsDetached = True
                            Exit Do
                        End If
                    Loop
                End If
                If Not blnIsDetached Then
                    Dim strErrorMessage As String = drRow.RowError
                    Dim drWithError As DataRow = dtTable.Rows(0)

                    strErrorMessage = strErrorMessage.Replace(vbCr, String.Empty)
                    strErrorMessage = strErrorMessage.Replace(vbLf, String.Empty)
                    If strErrorMessage.IndexOf(";") >= 0 Then
                        Dim fields As String() = strErrorMessage.Split(";"c)
                        For i As Integer = 0 To fields.Length - 2
                            WriteError("Validate", dtTable.TableName, fields(i), 0)
                        Next
                    Else
                        WriteError("Validate", dtTable.TableName, strErrorMessage, 0)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Converts (property, value) pairs from Utility.ParseFilterString into a RowFilter expression,
    ''' with conditions joined by AND. Derived fields are delegated to the item's method named after
    ''' the property with the suffix "Filter". An empty value becomes "Is Null", and "!" alone
    ''' becomes "Is Not Null". A leading "!" negates the rest. A value containing % becomes Like; a
    ''' value containing # becomes an In list built from the text after the first #; anything else
    ''' becomes = or &lt;&gt;. For example, with Index as an integer property, "!5" gives
    ''' "TableIndex &lt;&gt; 5" and "#1,2" gives "TableIndex In (1,2)".
    ''' </summary>
    Protected Function ParseFilterCriteria(filterCriteria As String) As String
        Dim arrCrit As String(,) = Nothing
        Dim strWork As New StringBuilder
        Dim blnDoNegate As Boolean
        Dim NullEntry As Boolean
        Dim I As Integer
        Dim index As Integer
        Dim objSample As BaseObject
        Dim objType As Type

        ' BaseItem(0) needs an item to read property types from, so an empty list gets a null
        ' entry here. That entry is cleared again at the end.
        If Me.Count = 0 Then
            AddNullEntry()
            NullEntry = True
        End If
        objSample = Me.BaseItem(0)
        objType = objSample.GetType
        Utility.ParseFilterString(filterCriteria, arrCrit)
        For I = 0 To UBound(arrCrit)
            blnDoNegate = False
            If I > 0 Then strWork.Append(" AND ")
            If IsDerivedField(arrCrit(I, 0)) Then
                strWork.Append(CStr(objType.InvokeMember(arrCrit(I, 0) & "Filter", BindingFlags.InvokeMethod,
                                                         Nothing, objSample,
                                                         New Object() {arrCrit(I, 0) & ":" & arrCrit(I, 1)})))
            Else
                If arrCrit(I, 1).Length = 0 Then
                    strWork.Append(DataFieldName(arrCrit(I, 0)) & " Is Null")
                Else
                    If arrCrit(I, 1)(0) = "!"c Then
                        blnDoNegate = True
                        If arrCrit(I, 1).Length = 1 Then
                            strWork.Append(DataFieldName(arrCrit(I, 0)) & " Is Not Null")
                            Continue For
                        Else
                            arrCrit(I, 1) = arrCrit(I, 1).Substring(1)
                        End If
                    End If
                    strWork.Append(DataFieldName(arrCrit(I, 0)))
                    If arrCrit(I, 1).IndexOf("%"c) >= 0 Then
                        If blnDoNegate Then strWork.Append(" Not ")
                        strWork.Append(" Like '" & arrCrit(I, 1).Replace("'", "''") & "'")
                    Else
                        index = arrCrit(I, 1).IndexOf("#"c)
                        If index >= 0 Then
                            If blnDoNegate Then strWork.Append(" Not ")
                            strWork.Append(" In (")
                            ApplyQuotesIfNeeded(objType, strWork, arrCrit(I, 0), arrCrit(I, 1).Substring(index + 1), ","c)
                            strWork.Append(")")
                        Else
                            If blnDoNegate Then
                                strWork.Append(" <> ")
                            Else
                                strWork.Append(" = ")
                            End If
                            ApplyQuotesIfNeeded(objType, strWork, arrCrit(I, 0), arrCrit(I, 1), ControlChars.NullChar)
                        End If
                    End If
                End If
            End If
        Next
        If NullEntry Then
            Clear()
            Me.NullEntryExists = False
        End If

        Return strWork.ToString
    End Function

    ''' <summary>
    ''' Enumerating DefaultView applies the current RowFilter, Sort and row-state filter, so only
    ''' visible rows become items, in view order.
    ''' </summary>
    Protected Overridable Sub Populate()
        Dim drvRowView As DataRowView
        For Each drvRowView In Table.DefaultView
            Add(drvRowView.Row)
        Next
    End Sub

    ''' <summary>
    ''' Removes only the item from the list; its DataRow, position mapping and any DeletedRows entry
    ''' stay as they are.
    ''' </summary>
    Public Overridable Sub Prune(objectToPrune As Object)
        List.Remove(objectToPrune)
    End Sub

    Public Overridable Sub Refresh()
        Refresh(True)
    End Sub

    ''' <summary>
    ''' With getNewData true, the DataSet is refetched, and the deleted copies and position map are
    ''' discarded only if that fetch succeeds. If the fetch fails, the list is left empty. With
    ''' false, the list is rebuilt from the data already held.
    ''' </summary>
    Public Overridable Sub Refresh(getNewData As Boolean)
        Clear()
        If Not getNewData OrElse GetData() Then
            DeletedRows.Clear()
            IndexMappings.Clear()
            Populate()
        End If
    End Sub

    ''' <summary>
    ''' Clearing the cached service makes the BusinessService getter bind again before
    ''' RefreshConnection is called on the new instance.
    ''' </summary>
    Public Function RefreshConnection() As String Implements IComboCollection.RefreshConnection
        mvarBusinessService = Nothing
        Return BusinessService.RefreshConnection
    End Function

    ''' <summary>
    ''' Works only on Data.GetChanges, so unchanged rows are never sent. No changes counts as
    ''' success. Rows that fail validation block the whole save. A refused connection is recorded as
    ''' an error and returns false. On success, AcceptChanges commits every table in Data, which
    ''' also removes deleted rows from their tables. On failure, the service's row errors are merged
    ''' into Errors.
    ''' </summary>
    Public Overridable Function Save() As Boolean Implements IComboCollection.Save
        Dim blnThisTime As Boolean = True
        Dim dsTemp As DataSet = Data.GetChanges

        If dsTemp Is Nothing Then
            blnThisTime = True
        Else
            Validate(dsTemp)
            If dsTemp.HasErrors Then
                blnThisTime = False
            Else
                Try
                    blnThisTime = BusinessService.SaveData(dsTemp, Utility.USERNAME)
                Catch ex As SocketException
                    WriteConnectionFailure("Save")
                    blnThisTime = False
                End Try
                If blnThisTime Then
                    Data.AcceptChanges()
                Else
                    MergeErrors(dsTemp)
                End If
            End If
        End If

        Return blnThisTime
    End Function

    ''' <summary>
    ''' Unlike Save, rows that fail validation are dropped from the change set and the rest are
    ''' still sent. On success, only rows of this collection's table with a matching TableIndex are
    ''' accepted, so the failed rows stay pending. The list is then cleaned of deleted items.
    ''' </summary>
    Public Function SaveValid() As Boolean
        Dim dsTemp As DataSet = Data.GetChanges()
        Dim blnThisTime As Boolean

        If dsTemp Is Nothing Then
            blnThisTime = True
        Else
            Validate(dsTemp)
            If dsTemp.HasErrors Then
                '*** Remove all the bad rows
                For Each dtTemp As DataTable In dsTemp.Tables
                    If dtTemp.HasErrors Then
                        ' Rows are removed from the last to the first, so earlier indexes stay
                        ' valid as the collection shrinks.
                        For intRow As Integer = dtTemp.Rows.Count - 1 To 0 Step -1
                            If dtTemp.Rows(intRow).HasErrors Then
                                dtTemp.Rows.RemoveAt(intRow)
                            End If
                        Next
                    End If
                Next
            End If

            Try
                blnThisTime = BusinessService.SaveData(dsTemp, Utility.USERNAME)
            Catch ex As SocketException
                WriteConnectionFailure("Save Valid")
                blnThisTime = False
            End Try
            If blnThisTime Then
                For Each dtTemp As DataTable In dsTemp.Tables
                    For Each drSave As DataRow In dtTemp.Rows
                        For Each Row As DataRow In Table.Rows
                            ' Exit For must follow AcceptChanges, because accepting a deleted row
                            ' removes it from Table.Rows, and continuing the enumeration after
                            ' that would fail.
                            If RowTableIndex(drSave) = RowTableIndex(Row) Then
                                Row.AcceptChanges()
                                Exit For
                            End If
                        Next
                    Next
                Next
            Else
                MergeErrors(dsTemp)
            End If
        End If

        ' Deleted items are removed from the end backwards, and positions are then renumbered so
        ' that error positions match the shortened list.
        If blnThisTime Then
            For index As Integer = Count - 1 To 0 Step -1
                If Me.BaseItem(index).IsDeleted Then
                    List.RemoveAt(index)
                End If
            Next
            ResetIndexMappings()
        End If

        Return blnThisTime
    End Function

    ''' <summary>
    ''' Resets the view's RowFilter to just ParentCriteria.
    ''' </summary>
    Public Sub SetFilterCriteria()
        SetFilterCriteria(String.Empty)
    End Sub

    ''' <summary>
    ''' DataView can only sort real columns. When any sort key is a derived field, the in-memory
    ''' list is sorted with reflection and the positions are renumbered. Otherwise the view's Sort
    ''' is set with mapped column names and the list is rebuilt from the view, with the null entry
    ''' put back first. The RowFilter is reset to ParentCriteria unless a method named BuildCombo is
    ''' on the current call stack, in which case the existing filter is kept. An empty sortCriteria
    ''' changes nothing.
    ''' </summary>
    Public Sub Sort(sortCriteria As String) Implements IGridCollection.Sort, IComboCollection.Sort
        Dim objComparer As CollectionComparer

        If Not sortCriteria.Length = 0 Then
            If IsAnySortFieldDerived(sortCriteria) Then
                objComparer = New CollectionComparer
                objComparer.SortString = sortCriteria
                InnerList.Sort(objComparer)
                ResetIndexMappings()
            Else
                IndexMappings.Clear()
                If Not My.Application.Info.StackTrace.Contains("BuildCombo") Then SetFilterCriteria()
                Table.DefaultView.Sort = MapSortCriteria(sortCriteria)
                Clear()
                If NullEntryExists Then
                    AddNullEntry()
                End If
                Populate()
            End If
        End If
    End Sub

    Public Function TableSelect(whereClause As String) As DataRow()
        Return TableSelect(whereClause, Nothing)
    End Function

    Public Function TableSelect(whereClause As String, sortClause As String) As DataRow()
        ' Loads data first when the DataSet has no tables yet, so a lookup can run before any
        ' explicit Refresh.
        If Data.Tables.Count = 0 Then GetData()
        If sortClause Is Nothing Then
            Return Table.Select(whereClause.Trim)
        Else
            Return Table.Select(whereClause.Trim, sortClause.Trim)
        End If
    End Function

    ''' <summary>
    ''' Turns a filter on this collection into a condition on another table's id column. An empty
    ''' comparison gives "= 0", and "!" gives "&lt;&gt; 0". Otherwise Filter runs on this
    ''' collection, which changes its list and view filter as a side effect, and the id of each
    ''' remaining item goes into an In list. For example, ids 3 and 7 give "Col In (3,7)". When
    ''' nothing matches, "= -1" is used.
    ''' </summary>
    Public Function TranslateFilter(filterCriteria As String, idPropertyName As String) As String
        Dim strWork As New StringBuilder
        Dim strComparison As String = String.Empty

        Utility.FilterStringPieces(filterCriteria, strComparison)

        If strComparison.Length = 0 Then
            strWork.Append(DataFieldName(idPropertyName) & " = 0")
        ElseIf String.Compare(strComparison, "!") = 0 Then
            strWork.Append(DataFieldName(idPropertyName) & " <> 0")
        Else
            Filter(filterCriteria)
            If Count > 0 Then
                strWork.Append(DataFieldName(idPropertyName) & " In (")
                For Each obj As BaseObject In Me
                    ApplyQuotesIfNeeded(obj.GetType, strWork, idPropertyName, obj.GetValue(idPropertyName).ToString, ControlChars.NullChar)
                    strWork.Append(",")
                Next
                ' Drops the comma left after the last id.
                strWork.Remove(strWork.Length - 1, 1)
                strWork.Append(")")
            Else
                strWork.Append(DataFieldName(idPropertyName) & " = -1")
            End If
        End If
        Return strWork.ToString
    End Function

    Public Sub UnDelete()
        For Each obj As BaseObject In Me
            obj.UnDelete()
        Next
    End Sub

    ''' <summary>
    ''' GetChanges returns Nothing when nothing is pending, and the overload below then skips the
    ''' service call.
    ''' </summary>
    Public Overridable Sub Validate(Optional RunNumber As Integer = 0, Optional WorkDate As Date = Nothing) Implements IComboCollection.Validate
        Validate(Me.Data.GetChanges, RunNumber, WorkDate)
    End Sub

    ''' <summary>
    ''' Filter() first clears any user filter and rebuilds the list with the deleted rows as
    ''' markers, so IndexMappings covers every row whose errors may come back. A refused connection
    ''' is recorded, but any errors already on tempData are still merged.
    ''' </summary>
    Public Overridable Sub Validate(ByRef tempData As DataSet, Optional RunNumber As Integer = 0, Optional WorkDate As Date = Nothing)
        Filter()
        If tempData IsNot Nothing Then
            Try
                BusinessService.Validate(tempData, RunNumber, WorkDate)
            Catch ex As SocketException
                WriteConnectionFailure("Validate")
            End Try
            MergeErrors(tempData)
        End If
    End Sub

    ''' <summary>
    ''' GetPosition turns the TableIndex into a 1-based list position, or 0 when it is unknown or
    ''' negative.
    ''' </summary>
    Public Overridable Sub WriteError(functionName As String, objectName As String, errMsg As String, collectionIndex As Integer)
        TelmeNo.Errors.Utility.WriteError(Errors, objectName, functionName, errMsg, GetPosition(collectionIndex))
    End Sub

    ''' <summary>
    ''' Uses this collection's TableName as the object name and -1 as the index, which GetPosition
    ''' turns into position 0.
    ''' </summary>
    Public Sub WriteError(functionName As String, errMsg As String)
        WriteError(functionName, TableName, errMsg, -1)
    End Sub
#End Region

#Region "  Private methods  "
    ''' <summary>
    ''' Quotes are chosen from the property's CLR type: String and Boolean values are single-quoted
    ''' with embedded quotes doubled, and other non-date types go in bare. A DateTime value d
    ''' becomes a whole-day range. An "=" already appended turns into "&gt;= #d# And Col &lt;
    ''' #d+1#", and "&lt;&gt;" turns into "&lt; #d# Or Col &gt;= #d+1#", with the trailing operator
    ''' removed first. Dates are parsed in the current culture and written in the invariant culture.
    ''' Each value is followed by a comma, and the final comma is removed.
    ''' </summary>
    Private Sub ApplyQuotesIfNeeded(objType As Type, ByRef filterString As StringBuilder, fieldName As String, value As String, separator As Char)
        Dim arrValue As String() = value.Split(separator)
        Dim blnSingleQuoteRequired As Boolean
        Dim blnDoubleQuoteRequired As Boolean
        Dim tyeType As Type
        Dim strTypeName As String

        tyeType = objType.GetProperty(fieldName).PropertyType
        strTypeName = tyeType.Name
        If strTypeName.ToUpper = "STRING" OrElse strTypeName.ToUpper = "BOOLEAN" Then
            blnSingleQuoteRequired = True
        ElseIf strTypeName.ToUpper = "DATETIME" Then
            blnDoubleQuoteRequired = True
        End If

        With filterString
            For intFilter As Integer = 0 To arrValue.Length - 1
                If blnSingleQuoteRequired Then
                    .Append("'" & arrValue(intFilter).Trim.Replace("'", "''") & "',")
                ElseIf blnDoubleQuoteRequired Then
                    Dim strCriteria As String = .ToString
                    Dim dtFirstDate As Date = Date.Parse(arrValue(intFilter).Trim)
                    Dim dtSecondDate As Date = DateAdd(DateInterval.Day, 1, dtFirstDate)

                    If strCriteria.TrimEnd.EndsWith("<>") Then
                        .Remove(strCriteria.LastIndexOf("<>"), 2)
                        .Append("< #" & dtFirstDate.ToString(CultureInfo.InvariantCulture) & "# Or " & DataFieldName(fieldName) & " >= #" & dtSecondDate.ToString(CultureInfo.InvariantCulture) & "#,")
                    Else
                        If strCriteria.TrimEnd.EndsWith("=") Then .Remove(strCriteria.LastIndexOf("="), 1)
                        .Append(">= #" & dtFirstDate.ToString(CultureInfo.InvariantCulture) & "# And " & DataFieldName(fieldName) & " < #" & dtSecondDate.ToString(CultureInfo.InvariantCulture) & "#,")
                    End If
                Else
                    .Append(arrValue(intFilter).Trim & ",")
                End If
            Next
            .Remove(.Length - 1, 1)
        End With
    End Sub

    ''' <summary>
    ''' Counts deleted copies whose row is Detached, meaning they are held only in DeletedRows. Add
    ''' includes them so that new TableIndex values leave room for those copies.
    ''' </summary>
    Private Function CountDetached() As Integer
        Dim intTotal As Integer

        For Each Entry As DictionaryEntry In Me.DeletedRows
            Dim drRow As DataRow = CType(Entry.Value, DataRow)

            If drRow.RowState = DataRowState.Detached Then intTotal += 1
        Next
        Return intTotal
    End Function

    ''' <summary>
    ''' A deleted row's current version cannot be read, so its TableIndex comes from the Original
    ''' version.
    ''' </summary>
    Private Function RowTableIndex(row As DataRow) As Integer
        If row.RowState = DataRowState.Deleted Then
            Return Convert.ToInt32(row.Item("TableIndex", DataRowVersion.Original))
        End If
        Return Convert.ToInt32(row.Item("TableIndex"))
    End Function

    ''' <summary>
    ''' Replaces the whole DataSet with the service's result for TableNames, PreFilter and PreSort.
    ''' Only a SocketException is caught; it is recorded, shown to the user and reported as false.
    ''' </summary>
    Private Function GetData() As Boolean
        Try
            mvarDataSet = BusinessService.GetData(Me.TableNames, Me.PreFilter, Me.PreSort)
        Catch ex As SocketException
            WriteConnectionFailure("GetData")
            TelmeNo.Errors.Utility.ShowErrors(Errors)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The SortedList indexer returns Nothing for a missing key, which this maps to position 0, as
    ''' it does any negative index.
    ''' </summary>
    Protected Function GetPosition(index As Integer) As Integer
        If index < 0 OrElse Me.IndexMappings(index) Is Nothing Then
            Return 0
        Else
            Return CInt(Me.IndexMappings(index))
        End If
    End Function

    Private Function IsAnySortFieldDerived(sortCriteria As String) As Boolean
        Dim arrCriteria As String(,) = Nothing

        Utility.ParseSortString(sortCriteria, arrCriteria)
        For intIndex As Integer = 0 To UBound(arrCriteria)
            If IsDerivedField(arrCriteria(intIndex, 0)) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Wraps both strings in commas and compares them in upper case, so a field matches only a
    ''' whole entry. For example, DerivedFields "Total,Age" becomes ",TOTAL,AGE,", which contains
    ''' ",AGE,". A space after a comma in DerivedFields would stop that entry from matching.
    ''' </summary>
    Private Function IsDerivedField(fieldName As String) As Boolean
        Dim strWork As String

        If DerivedFields.Length <> 0 AndAlso fieldName.Length <> 0 Then
            strWork = "," & DerivedFields.ToUpper & ","
            If strWork.IndexOf("," & fieldName.ToUpper & ",") >= 0 Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds a DataView Sort string from (property, direction) pairs. For example, ("Index",
    ''' "DESC") gives "TableIndex DESC", and the pairs are joined by commas.
    ''' </summary>
    Private Function MapSortCriteria(sortCriteria As String) As String
        Dim strWork As New StringBuilder
        Dim arrCriteria As String(,) = Nothing

        Utility.ParseSortString(sortCriteria, arrCriteria)

        For index As Integer = 0 To UBound(arrCriteria)
            strWork.Append(DataFieldName(arrCriteria(index, 0)) & " " & arrCriteria(index, 1) & ",")
        Next
        strWork.Remove(strWork.Length - 1, 1)
        Return strWork.ToString
    End Function

    ''' <summary>
    ''' Numbers items from 1 in current list order. Items without a Row take no number, so later
    ''' items shift down. For example, items A, B (no row) and C map to 1 and 2.
    ''' </summary>
    Private Sub ResetIndexMappings()
        Dim intNext As Integer

        With Me.IndexMappings
            .Clear()
            intNext = 0
            For Each obj As BaseObject In Me
                If obj.Row IsNot Nothing Then
                    intNext += 1
                    .Add(obj.Index, intNext)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' ParentCriteria is always applied, and a non-empty filter is ANDed onto it. A blank filter
    ''' leaves only the parent criteria.
    ''' </summary>
    Private Sub SetFilterCriteria(filterCriteria As String)
        Dim dvTable As DataView
        Dim strParentCriteria As String

        Try
            dvTable = Me.Table.DefaultView
            strParentCriteria = Me.ParentCriteria
            If filterCriteria.Trim.Length = 0 Then
                dvTable.RowFilter = strParentCriteria
            ElseIf strParentCriteria.Length = 0 Then
                dvTable.RowFilter = filterCriteria
            Else
                dvTable.RowFilter = strParentCriteria & " And " & filterCriteria
            End If
        Catch ex As EvaluateException
            'it is going to blow since we are using this to clear the filter @ times
        End Try
    End Sub
#End Region

#Region "  Protected methods  "
    ''' <summary>
    ''' The message names the configured remoting file, and WriteError places it at position 0.
    ''' </summary>
    Protected Sub WriteConnectionFailure(methodName As String)
        WriteError(methodName, String.Format("The server pointed to in the config file ({0}) actively refused your connection.", Utility.BASECONFIG))
    End Sub
#End Region

#Region "  CollectionComparer class  "
    ''' <summary>
    ''' Orders items by reflection over the properties named in SortString. Keys are tried in turn,
    ''' and the first one that differs decides the order.
    ''' </summary>
    Private Class CollectionComparer
        Implements IComparer

        Private mvarSortString As String

        Public Property SortString() As String
            Get
                Return mvarSortString
            End Get
            Set(Value As String)
                mvarSortString = Value.Trim
            End Set
        End Property

        ''' <summary>
        ''' Parses SortString again on every comparison and passes the pairs to the typed overload.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim objX As BaseObject
            Dim objY As BaseObject
            Dim arrCriteria As String(,) = Nothing

            objX = CType(x, BaseObject)
            objY = CType(y, BaseObject)
            Utility.ParseSortString(SortString, arrCriteria)
            Return Compare(objX, objY, arrCriteria)
        End Function

        ''' <summary>
        ''' Only Boolean, DateTime, Int32 and String properties are compared; other types count as
        ''' equal and fall through to the next key. Any direction other than "ASC" (ignoring case),
        ''' including an empty one, reverses the result. The property type is read from x alone, so
        ''' both items must expose the same properties.
        ''' </summary>
        Private Function Compare(x As BaseObject, y As BaseObject, criteria As String(,)) As Integer
            Dim intResult As Integer
            Dim objType As Type
            Dim strTypeName As String

            objType = x.GetType
            For I As Integer = 0 To UBound(criteria)
                strTypeName = objType.GetProperty(criteria(I, 0)).PropertyType.Name.Trim.ToUpper
                If String.Compare(strTypeName, "BOOLEAN", True) = 0 Then
                    intResult = CBool(objType.InvokeMember(criteria(I, 0), BindingFlags.GetProperty, Nothing, x, Nothing)).CompareTo( _
                                CBool(objType.InvokeMember(criteria(I, 0), BindingFlags.GetProperty, Nothing, y, Nothing)))
                ElseIf String.Compare(strTypeName, "DATETIME", True) = 0 Then
                    intResult = CDate(objType.InvokeMember(criteria(I, 0), BindingFlags.GetProperty, Nothing, x, Nothing)).CompareTo( _
                                CDate(objType.InvokeMember(criteria(I, 0), BindingFlags.GetProperty, Nothing, y, Nothing)))
                ElseIf String.Compare(strTypeName, "INT32", True) = 0 OrElse String.Compare(strTypeName, "INTEGER") = 0 Then
                    intResult = CInt(objType.InvokeMember(criteria(I, 0), BindingFlags.GetProperty, Nothing, x, Nothing)).CompareTo( _
                                                  CInt(objType.InvokeMember(criteria(I, 0), BindingFlags.GetProperty, Nothing, y, Nothing)))
                ElseIf String.Compare(strTypeName, "STRING", True) = 0 Then
                    intResult = String.Compare(CStr(objType.InvokeMember(criteria(I, 0), BindingFlags.GetProperty, Nothing, x, Nothing)), _
                                                  CStr(objType.InvokeMember(criteria(I, 0), BindingFlags.GetProperty, Nothing, y, Nothing)))
                End If
                If intResult = 0 Then
                    Continue For
                End If
                If Not String.Compare(criteria(I, 1), "ASC", True) = 0 Then
                    intResult = intResult * -1
                End If
                Return intResult
            Next
            Return intResult
        End Function
    End Class
#End Region

End Class
End Namespace
