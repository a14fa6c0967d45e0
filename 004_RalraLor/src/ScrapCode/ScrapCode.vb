#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region

#Region " Imports Statements "
Imports System.Data.SqlClient
Imports NS_Utility.Utility
Imports LSBase
Imports LSBase.BaseCollection

#End Region

Namespace ScrapCode
#Region " Collection Class "
''' <summary>
''' Collection for the ScrapCode table. Each loaded row is wrapped in a ScrapCode Obj, so the typed
''' Item below can cast every entry.
''' </summary>
Public NotInheritable Class Collection
   Inherits TeltaLia.Collection

    Public Sub New()
        '************************************************************************/
        'Sub: Collection            ' New Collection
        'Description: The ScrapCode collection constructor. 
        '
        '************************************************************************/
        MyBase.New()
    End Sub
    Public Sub New(p_auditFlag As Boolean)
        '************************************************************************/
        'Sub: Collection(bool)                ' New Collection
        'Description: The ScrapCode collection constructor. 
        ' 
        '************************************************************************/
        MyBase.new(p_auditFlag)
    End Sub
    Default Public Shadows ReadOnly Property Item(index As Int32) As Obj
        Get
            '************************************************************************/
            'Property:  Item (ScrapCode)         ' Default list item 
            'Description: Return the indexed item from the internal list. This is the default
            '               list item for the collection since it has no 'name' property. 
            '
            '************************************************************************/
            Return CType(BaseItem(index), Obj)

        End Get
    End Property
    Public Overrides ReadOnly Property TableName() As String
        Get
            '************************************************************************/
            'Property:      TableName
            'Description:  Return the name of the table. This is the one property that the
            '               sub-classed collection must define. 
            '************************************************************************/
            Return "ScrapCode"

        End Get
    End Property

    Protected Overrides Sub Add(row As DataRow)
        '************************************************************************/
        'Sub:   Add               ' overloaded Add method 
        'Description: This method allows the addition of specific object 
        '              sub-classes
        '
        '************************************************************************/
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        '************************************************************************/
        'Sub:    AddDefault()               ' Overloaded Add DEfault
        'Description: When a new row is added to the collection this method is
        '               called to provide default column values. The default
        '               values can then be overridden by calling code.
        '
        '************************************************************************/
        MyBase.AddDefault()
        ' Treats the last item as the row just added. The base AddDefault must run first, or this
        ' would overwrite an existing row.
        With Me.Item(Count - 1)
            ' Set to an empty string, not Nothing, because the setter calls Trim and would throw
            ' on Nothing.
            .ScrapCode = ""
        End With
    End Sub
    Public Overrides Sub AddNullEntry()
        '************************************************************************/
        'Sub:   AddNullEntry               ' Overloaded AddNull Entry (ScrapCode)
        'Description: When a new row is added to the collection, a null entry
        '               is added that simplifies the FillComboBox call on the base
        '               Grid Object. Please note that like the 'Add Default' method
        '               it is invoked on the 'Add' event of the BaseGrid.
        '
        '************************************************************************/
        MyBase.AddNullEntry()
        ' The blank entry is a ScrapCode Obj built without a row, so the typed Item cast still
        ' works on it.
        Dim myObj As New Obj
        MyBase.Add(myObj)
        myObj = Nothing
    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        '************************************************************************/
        'Sub: Clone       ' Overloaded Clone method(ScrapCode)
        'Description: Copy data from the current instance of the to an instance
        '               of an object that is subordinate to the NS_Base.Base object. 
        ' 
        '************************************************************************/
        MyBase.Clone(colObject)
        ' Throws InvalidCastException if colObject is not a ScrapCode Obj.
        Dim currentObj As Obj = CType(colObject, Obj)
        ' The copy target is the last item. The base Clone must have appended it before this line
        ' runs.
        Dim targetObj As Obj = Me.Item(Me.Count - 1)
        ' Only these five fields are copied here. ScrapCode keeps whatever value the new row
        ' already holds.
        With targetObj
            .Usage = currentObj.Usage
            .CompCode = currentObj.CompCode
            .Description = currentObj.Description
            .StartDate = currentObj.StartDate
            .EndDate = currentObj.EndDate
        End With

    End Sub
    Protected Overrides Sub InitPropertyMappings()
        '************************************************************************/
        'Sub: InitPropertyMappings      ' Overloaded Code Data Add method (scrapCode)
        'Description: This method initialize the mappings from the Database column
        '     names to the object properties
        '
        '************************************************************************/
        MyBase.InitPropertyMappings()

        ' Each entry pairs a property name with a database column. Here the names are identical,
        ' so renaming either side means changing both.
        With Me.PropertyMappings
            .Add("ScrapCode", "ScrapCode")
            .Add("Usage", "Usage")
            .Add("CompCode", "CompCode")
            .Add("Description", "Description")
            .Add("StartDate", "StartDate")
            .Add("EndDate", "EndDate")
        End With
    End Sub

    ''' <summary>
    ''' The where clause should match one row. The result is cast to ScrapCode Obj, so another type
    ''' would throw.
    ''' </summary>
    Protected Function Lookup(ByVal whereClause As String) As Obj
        '************************************************************************/
        'Function:   Lookup      ' Overloaded Look Up method based on scrap code
        'Description: This function looks up and returns a single instance of an object
        '             of the specified type. It takes a where clause as a parameter
        '             which should identify a single object in the database table.
        '
        '************************************************************************/
        Return CType(GenericLookup(whereClause), Obj)
    End Function
    ''' <summary>
    ''' Lookup filters are always applied to the ScrapCode column.
    ''' </summary>
    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        '************************************************************************/
        'Function:   Translate Look Up Filter      ' Overloaded Look Up method based on scrap code changes
        'Description: This function returns a where clause for the got back from the Look UP utility scrap 'Record
        '
        '************************************************************************/
        Return (MyBase.TranslateFilter(filterCriteria, "ScrapCode"))
    End Function
End Class
#End Region

#Region " Object Class "
''' <summary>
''' One ScrapCode row. Text setters trim and upper-case, so " ab1 " is stored as "AB1".
''' </summary>
Public NotInheritable Class Obj
   Inherits TeltaLia.Obj

#Region " Constructors "
   'Called from collection.  default object creation.
   Public Sub New(ByVal row As DataRow)
      MyBase.New(row)
   End Sub

   'Called to create a new blank object.
   Public Sub New()
      MyBase.New()
   End Sub
#End Region

#Region " Properties "

   Public Property ScrapCode() As String
      Get
         Return (Convert.ToString(MyBase.GetValue("ScrapCode")))
      End Get
      Set(value As String)
         ' Calls Trim on value, so assigning Nothing throws NullReferenceException.
         MyBase.SetValue("ScrapCode", value.Trim().ToUpper())
      End Set
   End Property                              'Scrap Codes

   Public Property Usage() As String
      Get
         Return (Convert.ToString(MyBase.GetValue("Usage")))
      End Get
      Set(value As String)
         MyBase.SetValue("Usage", value.Trim().ToUpper())
      End Set
   End Property                                          '  scrap code applicability

   Public Property CompCode() As String
      Get
         Return (Convert.ToString(MyBase.GetValue("CompCode")))
      End Get
      Set(value As String)
         MyBase.SetValue("CompCode", value.Trim().ToUpper())
      End Set
   End Property

    Public Property Description() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("Description")))
        End Get
        Set(value As String)
            ' Description is upper-cased too, so mixed-case text entered by users is not kept.
            MyBase.SetValue("Description", value.Trim().ToUpper())
        End Set
    End Property


    ' New column to hold the effective Start and end Date for each scrap code
    Public Property StartDate() As Date
      Get
         ' Reads and writes go through the paired GalnoNix helpers. Change both directions together
         ' so a stored value round-trips.
         Return GalnoNix.Utility.EvalDateForNull(MyBase.GetValue("StartDate"))
      End Get
      Set(value As Date)
         MyBase.SetValue("StartDate", GalnoNix.Utility.TranslateToNull(value))
      End Set
   End Property
   Public Property EndDate() As Date
      Get
         Return GalnoNix.Utility.EvalDateForNull(MyBase.GetValue("EndDate"))
      End Get
      Set(value As Date)
         MyBase.SetValue("EndDate", GalnoNix.Utility.TranslateToNull(value))
      End Set
   End Property

   ''' <summary>
   ''' Choices come from the parent's shared reference lookup, not from this row's own data.
   ''' </summary>
   Public ReadOnly Property CompCodeList() As CompCode.Collection
      Get
         Return (MyParent.ReferenceLookup.CompCodes)
      End Get
   End Property
   Public ReadOnly Property UsageList() As StaticData.Collection
      Get
         ' The key is upper case, matching how StaticData stores FieldName values, since its
         ' setter upper-cases them.
         Return (MyParent.ReferenceLookup.StaticDataList("SCRAP APPLICABILITY"))
      End Get
   End Property

#Region " Methods "
#End Region

#End Region

End Class
#End Region

End Namespace
