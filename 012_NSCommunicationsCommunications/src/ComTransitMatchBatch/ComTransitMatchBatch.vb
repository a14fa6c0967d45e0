Option Strict Off
Option Explicit On

Imports NS_Base
Imports NS_Utility
Imports NS_Interface
Imports RalraLor
Imports System.Data.SqlClient

Namespace ComTransitMatchBatch
''' <summary>
''' A collection of ComTransitMatchBatch objects
''' </summary>
Public Class Collection
    Inherits NSBase.NSBaseCollection


    ''' <summary>
    ''' If set, will raise events as the current batch changes.
    ''' </summary>
    ''' <param name="message">Empty string to indicate that the current batch has completed, the current material otherwise.</param>
    ''' <remarks></remarks>
    Public Event CurrentMaterial(ByVal message As String)

#Region "Private Methods"
    Private Shared mvarBusinessService As INSBusinessLogic
    Private mvarProcessData As ProcessData
    Private mvarReferenceLookup As ReferenceLookup
#End Region

#Region "Public Interface"

    ''' <summary>
    ''' Overrides the ParentCriteria property to load based upon
    ''' this object's parent object   
    ''' </summary>
    ''' <value></value>
    ''' <returns>Filter which allows only child objects to match to be loaded</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            ' Without a parent header the base filter is used, so the load is not narrowed to a
            ' single header.
            If ParentComHeader Is Nothing Then
                Return MyBase.ParentCriteria
            Else
                With ParentComHeader
                    ' Builds an equality filter on the mapped HeaderId column, e.g. a parent with
                    ' HeaderId 42 gives "<column> = 42". The id is numeric, so it is joined
                    ' without quotes.
                    Return DataFieldName("HeaderId") & " = " & .HeaderId
                End With
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets the ComHeader which is this object's parent
    ''' </summary>
    ''' <value></value>
    ''' <returns>ComHeader</returns>
    ''' <remarks></remarks>
    Friend Property ParentComHeader() As ComHeader.Obj
        Get
            ' CType throws InvalidCastException if ParentObject holds anything other than a
            ' ComHeader.Obj. Nothing passes through as Nothing.
            Return CType(ParentObject, ComHeader.Obj)
        End Get
        Set(ByVal value As ComHeader.Obj)
            ParentObject = value
        End Set
    End Property
#End Region

#Region "Base Overrides and Publics"
    Public ReadOnly Property ReferenceLookup As RalraLor.ReferenceLookup
        Get
            'Return dataset for the identifier
            If Not ParentComHeader Is Nothing Then
                ' When the header sits in a collection, that collection's lookup is shared, so
                ' every match row under the header uses the same instance.
                If Not ParentComHeader.MyParent Is Nothing Then Return ParentComHeader.MyParent.ReferenceLookup
            End If

            ' With no header chain, a new lookup is built on every call and reports into this
            ' collection's Errors. A caller that needs one instance must keep the reference.
            Dim lReferenceLookup As New RalraLor.ReferenceLookup()
            With lReferenceLookup
                .Errors = Errors
            End With

            Return lReferenceLookup
        End Get
    End Property

    ''' <summary>
    ''' Gets a ComTransitMatchBatch.Obj item from this collection.   
    ''' </summary>
    ''' <value></value>
    ''' <returns>A ComTransitMatchBatch.Obj</returns>
    ''' <remarks></remarks>
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            ' The cast holds because Add only ever stores Obj instances for rows loaded into this
            ' collection.
            Return CType(BaseItem(index), Obj)
        End Get
    End Property


    ''' <summary>
    ''' Name of the table supported by this object
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "ComTransitMatchBatch"
        End Get
    End Property

    ''' <summary>
    ''' Sames as table name, but will be a comma delimited list if more than one table (joined tables).   
    ''' This is used to Lock the appropriate data tables.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property TableNames() As String
        Get
            ' Locking covers the whole communication table group, not only ComTransitMatchBatch.
            ' The list is identical to the one in ComTransitMatchObl, so both collections lock the
            ' same set.
            Return "ComHeader, ComLinkCom, ComLink741Header, ComLink741Material, ComLink741Obligation, ComBatch, ComMaterial, ComTransitMatchMass, ComTransitMatchBatch, ComTransitMatchObl"
        End Get
    End Property

    ''' <summary>
    ''' Adds a ComTransitMatchBatch.Obj object to the collection based upon the
    ''' passed in DataRow.
    ''' </summary>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Add(ByVal row As DataRow)
        BaseAdd(New Obj(row))
    End Sub

    ''' <summary>
    ''' Adds a new ComTransitMatchBatch.Obj object to the collection 
    ''' and sets its default values
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub AddDefault()
        ' The base call appends the new row, which makes Me(Count - 1) that row.
        MyBase.AddDefault()
        With Me(Count - 1)
            ' Empty strings still pass through the setters' Trim and ToUpper, so they are stored
            ' as "".
            .ShipperRIS = ""
            .ReceiverRIS = ""
            .TransferNumber = ""
            .CorrectionNumber = ""
            .ActionCode = ""
            .MaterialType = ""
            .BatchNumber = ""
            .CountryOfObligation = ""
            .ElementWeight = 0
            .IsotopeWeight = 0
            ' The default is the local current date and time, not UTC.
            .ActivityDate = Now()
            .ProcessPeriod = 0
            .SeriesId = 0
            .VersionId = 0
            ' ParentComHeader must be set first. With no parent, this line throws
            ' NullReferenceException after the empty row has already been appended.
            .HeaderId = ParentComHeader.HeaderId
        End With
    End Sub

    ''' <summary>
    ''' Sets up the Property Mappings SortedList   
    ''' </summary>
    ''' <remarks>Calls the base InitPropertyMappings then sets up
    ''' the object specific Property Mappings.</remarks>
    Protected Overrides Sub InitPropertyMappings()
        ' SortedList.Add throws ArgumentException on a duplicate key, so no entry here may repeat
        ' a key the base has already registered.
        MyBase.InitPropertyMappings()
        Dim lList As SortedList
        lList = PropertyMappings
        With lList
            ' Each entry maps a property name to its column. Here the two names are identical.
            .Add("ShipperRIS", "ShipperRIS")
            .Add("ReceiverRIS", "ReceiverRIS")
            .Add("TransferNumber", "TransferNumber")
            .Add("CorrectionNumber", "CorrectionNumber")
            .Add("ActionCode", "ActionCode")
            .Add("MaterialType", "MaterialType")
            .Add("BatchNumber", "BatchNumber")
            .Add("CountryOfObligation", "CountryOfObligation")
            .Add("ElementWeight", "ElementWeight")
            .Add("IsotopeWeight", "IsotopeWeight")
            .Add("ActivityDate", "ActivityDate")
            .Add("ProcessPeriod", "ProcessPeriod")
            .Add("SeriesId", "SeriesId")
            .Add("VersionId", "VersionId")
            .Add("HeaderId", "HeaderId")
        End With
    End Sub

#End Region

End Class


''' <summary>
''' This class contains the properties and methods to support
''' entries in a ComTransitMatchBatch table.
''' </summary>
''' <remarks></remarks>
Public Class Obj
    Inherits NSBase.NSBaseObject

#Region "Base Overrides and Publics"

    Private mvarSetEditable As Boolean = False

    ''' <summary>
    ''' Creates a new ComTransitMatchBatch.Obj object based upon a DataRow
    ''' </summary>
    ''' <param name="row">DataRow from ComTransitMatchBatch table</param>
    ''' <remarks>Only called by ComTransitMatchBatch.Collection</remarks>
    Public Sub New(ByVal row As DataRow)
        ' Values are read from this row, so its columns must carry the mapped names.
        MyBase.New(row)
    End Sub

    ''' <summary>
    ''' Creates a new ComTransitMatchBatch.Obj object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The identity column is left to the database to fill.
        MyBase.New()
        'Do not include ID as it is a auto-incrementing identifier generated
    End Sub

#End Region

#Region "Public Interface"

    ''' <summary>
    ''' Gets or sets the ShipperRIS, stored as Uppercase text with no leading or trailing 
    ''' blanks.
    ''' </summary>
    ''' <value>ShipperRIS columm in a ComTransitMatchBatch table.</value>
    ''' <remarks></remarks>
    Public Property ShipperRIS() As String
        Get
            ' A null or DBNull column reads back as an empty string rather than Nothing.
            Return Convert.ToString(GetValue("ShipperRIS"))
        End Get
        Set(ByVal value As String)
            'Always stored as uppercase
            SetValue("ShipperRIS", value.Trim.ToUpper)
        End Set
    End Property
    ''' <summary>
    ''' As in every text setter here, Trim throws NullReferenceException on Nothing. Values are
    ''' stored trimmed and uppercased in the current culture, e.g. " ab12 " becomes "AB12".
    ''' </summary>
    Public Property ReceiverRIS() As String
        Get
            Return Convert.ToString(GetValue("ReceiverRIS"))
        End Get
        Set(ByVal value As String)
            'Always stored as uppercase
            SetValue("ReceiverRIS", value.Trim.ToUpper)
        End Set
    End Property
    Public Property TransferNumber() As String
        Get
            Return Convert.ToString(GetValue("TransferNumber"))
        End Get
        Set(ByVal value As String)
            'Always stored as uppercase
            SetValue("TransferNumber", value.Trim.ToUpper)
        End Set
    End Property
    Public Property CorrectionNumber() As String
        Get
            Return Convert.ToString(GetValue("CorrectionNumber"))
        End Get
        Set(ByVal value As String)
            'Always stored as uppercase
            SetValue("CorrectionNumber", value.Trim.ToUpper)
        End Set
    End Property
    Public Property ActionCode() As String
        Get
            Return Convert.ToString(GetValue("ActionCode"))
        End Get
        Set(ByVal value As String)
            'Always stored as uppercase
            SetValue("ActionCode", value.Trim.ToUpper)
        End Set
    End Property
    Public Property MaterialType() As String
        Get
            Return Convert.ToString(GetValue("MaterialType"))
        End Get
        Set(ByVal value As String)
            'Always stored as uppercase
            SetValue("MaterialType", value.Trim.ToUpper)
        End Set
    End Property
    Public Property BatchNumber() As String
        Get
            Return Convert.ToString(GetValue("BatchNumber"))
        End Get
        Set(ByVal value As String)
            'Always stored as uppercase
            SetValue("BatchNumber", value.Trim.ToUpper)
        End Set
    End Property
    Public Property CountryOfObligation() As String
        Get
            Return Convert.ToString(GetValue("CountryOfObligation"))
        End Get
        Set(ByVal value As String)
            'Always stored as uppercase
            SetValue("CountryOfObligation", value.Trim.ToUpper)
        End Set
    End Property
    Public Property ElementWeight() As Double
        Get
            Return Convert.ToDouble(GetValue("ElementWeight"))
        End Get
        Set(ByVal value As Double)
            SetValue("ElementWeight", value)
        End Set
    End Property
    Public Property IsotopeWeight() As Double
        Get
            Return Convert.ToDouble(GetValue("IsotopeWeight"))
        End Get
        Set(ByVal value As Double)
            SetValue("IsotopeWeight", value)
        End Set
    End Property
    Public Property ActivityDate() As Date
        Get
            ' The value round-trips through text, so it must parse as a date in the current
            ' culture. An empty or null column throws InvalidCastException.
            Return CDate(Convert.ToString(GetValue("ActivityDate")))
        End Get
        Set(ByVal value As Date)
            SetValue("ActivityDate", value)
        End Set
    End Property
    Public Property ProcessPeriod() As Integer
        Get
            ' CInt on text throws on an empty or null column and rounds a fractional value to
            ' even, e.g. "2.5" gives 2 and "3.5" gives 4.
            Return CInt(Convert.ToString(GetValue("ProcessPeriod")))
        End Get
        Set(ByVal value As Integer)
            SetValue("ProcessPeriod", value)
        End Set
    End Property
    Public Property SeriesId() As Integer
        Get
            Return CInt(Convert.ToString(GetValue("SeriesId")))
        End Get
        Set(ByVal value As Integer)
            SetValue("SeriesId", value)
        End Set
    End Property
    Public Property VersionId() As Integer
        Get
            Return CInt(Convert.ToString(GetValue("VersionId")))
        End Get
        Set(ByVal value As Integer)
            SetValue("VersionId", value)
        End Set
    End Property
    Public Property HeaderId As Integer
        Get
            ' Convert.ToInt32 throws on DBNull but returns 0 for Nothing.
            Return Convert.ToInt32(GetValue("HeaderId"))
        End Get
        Set(ByVal value As Integer)
            SetValue("HeaderId", value)
        End Set
    End Property


    ''' <summary>
    ''' Gets the collection that contains this object.
    ''' </summary>
    ''' <value></value>
    ''' <returns>Collection which is this object's parent.</returns>
    ''' <remarks></remarks>
    Public Shadows ReadOnly Property MyParent() As Collection
        Get
            ' Returns Nothing when the object has no parent collection. The cast throws if the
            ' parent is a different collection type.
            Return CType(Parent, Collection)
        End Get
    End Property

    ''' <summary>
    ''' Override of base which always allows editing
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Editable As Boolean
        Get
            ' Always True, whatever state the row is in.
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Marks this object for deletion in the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Delete()
        MyBase.Delete()
    End Sub

    ''' <summary>
    ''' Unmark's this object from being deleted
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub UnDelete()
        MyBase.UnDelete()
    End Sub

    Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)
    End Sub

    ''' <summary>
    ''' Implementation to support UI delete   
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetEditable()
        'this method supports the UI
        mvarSetEditable = True
    End Sub

    ''' <summary>
    ''' Implementation to support UI delete   
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetNonEditable()
        'this method supports the UI
        mvarSetEditable = False
    End Sub

#End Region


End Class

End Namespace
