Option Strict Off
Option Explicit On

Imports NS_Base
Imports NS_Utility
Imports NS_Interface
Imports RalraLor
Imports System.Data.SqlClient

Namespace ComTransitMatchObl
	''' <summary>
	''' A collection of ComTransitMatchObl objects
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
                ' With no parent header the base criteria apply, so the collection is not limited
                ' to one header's obligation rows.
                If ParentComHeader Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentComHeader
                        ' Filters on the mapped HeaderId column using the parent's numeric id,
                        ' e.g. HeaderId 7 gives "<column> = 7". No quoting is needed for an
                        ' integer.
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
                ' CType throws InvalidCastException when ParentObject is set to a type other than
                ' ComHeader.Obj. A missing parent reads as Nothing.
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
                    ' The header's own collection supplies the lookup when present, so obligation
                    ' rows share it with the rest of that header's data.
                    If Not ParentComHeader.MyParent Is Nothing Then Return ParentComHeader.MyParent.ReferenceLookup
                End If

                ' Without a header chain, every call creates a separate lookup whose errors go to
                ' this collection's Errors. Keep the returned reference if one instance is needed.
                Dim lReferenceLookup As New RalraLor.ReferenceLookup()
                With lReferenceLookup
                    .Errors = Errors
                End With

                Return lReferenceLookup
            End Get
        End Property

        ''' <summary>
        ''' Gets a ComTransitMatchObl.Obj item from this collection.   
        ''' </summary>
        ''' <value></value>
        ''' <returns>A ComTransitMatchObl.Obj</returns>
        ''' <remarks></remarks>
        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                ' The cast relies on Add storing only Obj instances.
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
                Return "ComTransitMatchObl"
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
                ' Locks the full communication table group. The list is the same as in
                ' ComTransitMatchBatch, so saving either collection locks the same tables.
                Return "ComHeader, ComLinkCom, ComLink741Header, ComLink741Material, ComLink741Obligation, ComBatch, ComMaterial, ComTransitMatchMass, ComTransitMatchBatch, ComTransitMatchObl"
            End Get
        End Property

        ''' <summary>
        ''' Adds a ComTransitMatchObl.Obj object to the collection based upon the
        ''' passed in DataRow.
        ''' </summary>
        ''' <param name="row"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub Add(ByVal row As DataRow)
            BaseAdd(New Obj(row))
        End Sub

        ''' <summary>
        ''' Adds a new ComTransitMatchObl.Obj object to the collection 
        ''' and sets its default values
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub AddDefault()
            ' The base call appends the new row, so Me(Count - 1) below addresses it.
            MyBase.AddDefault()
            With Me(Count - 1)
                ' Setting "" still runs Trim and ToUpper, so the stored value is an empty string.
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
                ' Uses local time from Now(), not UTC.
                .ActivityDate = Now()
                .ProcessPeriod = 0
                .SeriesId = 0
                .VersionId = 0
                ' Throws NullReferenceException when ParentComHeader is not set, and by then the
                ' blank row is already in the collection.
                .HeaderId = ParentComHeader.HeaderId
                ' ObligationID is the one default beyond those of ComTransitMatchBatch, and it
                ' starts at 0.
                .ObligationID = 0
            End With
        End Sub

        ''' <summary>
        ''' Sets up the Property Mappings SortedList   
        ''' </summary>
        ''' <remarks>Calls the base InitPropertyMappings then sets up
        ''' the object specific Property Mappings.</remarks>
        Protected Overrides Sub InitPropertyMappings()
            ' The base mappings are added first. SortedList.Add throws ArgumentException if any
            ' key below repeats one of them.
            MyBase.InitPropertyMappings()
            Dim lList As SortedList
            lList = PropertyMappings
            With lList
                ' Property name and column name are the same for every entry in this table.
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
                ' ObligationID is the only mapping this table has beyond the ComTransitMatchBatch
                ' set. Its key must stay unique in the list.
                .Add("ObligationID", "ObligationID")
                .Add("HeaderId", "HeaderId")
            End With
        End Sub

#End Region

    End Class


    ''' <summary>
    ''' This class contains the properties and methods to support
    ''' entries in a ComTransitMatchObl table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Obj
        Inherits NSBase.NSBaseObject

#Region "Base Overrides and Publics"

        Private mvarSetEditable As Boolean = False

        ''' <summary>
        ''' Creates a new ComTransitMatchObl.Obj object based upon a DataRow
        ''' </summary>
        ''' <param name="row">DataRow from ComTransitMatchObl table</param>
        ''' <remarks>Only called by ComTransitMatchObl.Collection</remarks>
        Public Sub New(ByVal row As DataRow)
            ' The row supplies all values, so its column names must match the mappings.
            MyBase.New(row)
        End Sub

        ''' <summary>
        ''' Creates a new ComTransitMatchObl.Obj object
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The auto-incrementing identity is assigned by the database.
            MyBase.New()
            'Do not include ID as it is a auto-incrementing identifier generated
        End Sub

#End Region

#Region "Public Interface"

        ''' <summary>
        ''' Gets or sets the ShipperRIS, stored as Uppercase text with no leading or trailing 
        ''' blanks.
        ''' </summary>
        ''' <value>ShipperRIS columm in a ComTransitMatchObl table.</value>
        ''' <remarks></remarks>
        Public Property ShipperRIS() As String
            Get
                ' Null or DBNull reads back as an empty string, never Nothing.
                Return Convert.ToString(GetValue("ShipperRIS"))
            End Get
            Set(ByVal value As String)
                'Always stored as uppercase
                SetValue("ShipperRIS", value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' Each text setter calls Trim and ToUpper, so Nothing throws NullReferenceException. Input
        ''' is stored trimmed and uppercased in the current culture, e.g. " gb01 " becomes "GB01".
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
                ' The date is converted to text and parsed back, so it must parse in the current
                ' culture. An empty or null column throws.
                Return CDate(Convert.ToString(GetValue("ActivityDate")))
            End Get
            Set(ByVal value As Date)
                SetValue("ActivityDate", value)
            End Set
        End Property
        Public Property ProcessPeriod() As Integer
            Get
                ' CInt of the text throws for an empty or null column and rounds fractions to
                ' even, e.g. "2.5" gives 2.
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
        Public Property ObligationID() As Integer
            Get
                ' Read like the other integer fields: empty or null text throws, and fractional
                ' text rounds to even.
                Return CInt(Convert.ToString(GetValue("ObligationID")))
            End Get
            Set(ByVal value As Integer)
                SetValue("ObligationID", value)
            End Set
        End Property
        Public Property HeaderId As Integer
            Get
                ' Convert.ToInt32 returns 0 for Nothing but throws on DBNull.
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
                ' Gives Nothing if the object is not in a collection. The cast throws for any
                ' other collection type.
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
                ' Returns True regardless of the row's state.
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
