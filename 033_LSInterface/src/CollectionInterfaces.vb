' The collection-side contracts of LSInterface, as ObvoTix.Base.BaseCollection and BaseObject
' implement them and the grids and combos call them.

''' <summary>
''' An object that names its table.
''' </summary>
Public Interface IBaseObject
    ''' <summary>
    ''' Read-only. IGridCollection inherits this interface, so every grid collection exposes this
    ''' single TableName next to its own TableNames string.
    ''' </summary>
    ReadOnly Property TableName() As String
End Interface

''' <summary>
''' A row object a grid shows.
''' </summary>
Public Interface IGridObject
    ''' <summary>
    ''' Read-only, so a grid can ask a row whether it may be edited but cannot change that through
    ''' this contract.
    ''' </summary>
    ReadOnly Property Editable() As Boolean
End Interface

''' <summary>
''' A row object of a tree.
''' </summary>
Public Interface ITreeObject
End Interface

''' <summary>
''' A collection a grid shows and edits.
''' </summary>
Public Interface IGridCollection
    Inherits IBaseObject

    ReadOnly Property Dirty() As Boolean
    Property Errors() As TelmeNo.Errors.Collection
    ''' <summary>
    ''' Rows come back typed as IGridObject, so through this contract a grid sees only Editable on a
    ''' row, and anything more needs a cast.
    ''' </summary>
    ReadOnly Property GridItem(ByVal index As Integer) As IGridObject
    ReadOnly Property Count() As Integer
    ReadOnly Property MyCount() As Integer
    ''' <summary>
    ''' The collection hands out its business tier as an IBusinessLogic, the contract that also
    ''' declares GetData, SaveData and Validate.
    ''' </summary>
    ReadOnly Property OLEDBObject() As IBusinessLogic
    ReadOnly Property ObjectName() As String
    ReadOnly Property PropertyMappings() As SortedList
    ReadOnly Property TableNames() As String
    Sub AssignDataSet(ByVal dataSetToAssign As DataSet)
    Function DataFieldName(ByVal propertyName As String) As String
    Sub Delete()
    Sub Filter()
    Sub Filter(ByVal filterCriteria As String)
    ''' <summary>
    ''' Takes the positions to keep as an Integer array and returns an IGridCollection;
    ''' ITreeCollection declares the same signature, so a tree's subset also comes back as a grid
    ''' collection.
    ''' </summary>
    Function GenerateSubset(ByVal indexArray() As Integer) As IGridCollection
    Sub Refresh()
    Function RefreshConnection() As String
    Function Save() As Boolean
    Function SaveValid() As Boolean
    Sub SetFilterCriteria()
    Sub Sort(ByVal sortCriteria As String)
    Sub UnDelete()
    ''' <summary>
    ''' In Visual Basic, #12:00:00 AM# is Date.MinValue (midnight, January 1 of year 1), so a caller
    ''' that passes neither argument gets that date and a RunNumber of 0.
    ''' </summary>
    Sub Validate(Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
    ''' <summary>
    ''' tempData is ByRef, so the implementation may replace the caller's DataSet variable with
    ''' another DataSet.
    ''' </summary>
    Sub Validate(ByRef tempData As DataSet, Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
    Sub WriteError(ByVal functionName As String, ByVal objectName As String, ByVal errMsg As String, ByVal collectionIndex As Integer)
End Interface

''' <summary>
''' A collection a combo lists.
''' </summary>
Public Interface IComboCollection
    ''' <summary>
    ''' Items come back as Object rather than a typed row, so a caller must cast what it gets.
    ''' </summary>
    ReadOnly Property ComboItem(ByVal index As Integer) As Object
    ReadOnly Property Data() As DataSet
    ReadOnly Property Dirty() As Boolean
    Property Errors() As TelmeNo.Errors.Collection
    ReadOnly Property MyCount() As Integer
    ReadOnly Property ObjectName() As String
    ''' <summary>
    ''' PreFilter and PreSort are read-write, unlike every other property of this interface except
    ''' Errors, so a caller can change them through this contract.
    ''' </summary>
    Property PreFilter() As String
    Property PreSort() As String
    Sub AddNullEntry()
    Sub Delete()
    Sub ErrorsClear()
    Sub Filter()
    Sub Filter(ByVal filterCriteria As String)
    Sub Refresh()
    Function RefreshConnection() As String
    Function Save() As Boolean
    Function SaveValid() As Boolean
    Sub SetFilterCriteria()
    Sub Sort(ByVal sortCriteria As String)
    Sub UnDelete()
    Sub Validate(Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
    Sub Validate(ByRef tempData As DataSet, Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
    Sub WriteError(ByVal functionName As String, ByVal objectName As String, ByVal errMsg As String, ByVal collectionIndex As Integer)
End Interface

''' <summary>
''' A collection a tree shows; objects move between collections with Graft and Prune.
''' </summary>
Public Interface ITreeCollection
    ReadOnly Property Dirty() As Boolean
    Property Errors() As TelmeNo.Errors.Collection
    ReadOnly Property MyCount() As Integer
    ReadOnly Property ObjectName() As String
    ''' <summary>
    ''' ITreeObject declares no members, so a tree gets nothing from a row through this contract
    ''' without a cast.
    ''' </summary>
    ReadOnly Property TreeItem(ByVal index As Integer) As ITreeObject
    Sub Delete()
    Sub Filter()
    Sub Filter(ByVal filterCriteria As String)
    Function GenerateSubset(ByVal indexArray() As Integer) As IGridCollection
    ''' <summary>
    ''' Graft and Prune take Object, so the compiler does not check what is moved, and any type
    ''' check is left to the implementing collection at run time.
    ''' </summary>
    Sub Graft(ByVal objectToGraft As Object)
    Sub Prune(ByVal objectToPrune As Object)
    Sub Refresh()
    Function Save() As Boolean
    Function SaveValid() As Boolean
    Sub SetFilterCriteria()
    Sub Sort(ByVal sortCriteria As String)
    Sub UnDelete()
    Sub Validate(Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
    Sub Validate(ByRef tempData As DataSet, Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
    Sub WriteError(ByVal functionName As String, ByVal objectName As String, ByVal errMsg As String, ByVal collectionIndex As Integer)
End Interface
