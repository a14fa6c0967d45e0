#Region " Imports Statements "
Imports LSBase
Imports LSBase.BaseCollection
Imports NS_Utility.Utility
Imports System.Data.SqlClient

#End Region

Namespace StaticData
#Region " Collection Class "
''' <summary>
''' Collection for the StaticData table. One table holds many value groups, told apart by FieldName.
''' </summary>
Public NotInheritable Class Collection
   Inherits TeltaLia.Collection

#Region " Constructors "
   ''' <summary>
   ''' Default constructor; it only calls the base constructor.
   ''' </summary>
   Public Sub New()
        '************************************************************************/
        'Sub: Collection            ' New Collection
        'Description: The static data collection constructor. 
        '
        '************************************************************************/
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Passes the audit flag through to the base collection.
    ''' </summary>
    Public Sub New(p_auditFlag As Boolean)
        '************************************************************************/
        'Sub: Collection(bool)                ' New Collection
        'Description: The static data collection constructor with audit flag parameter.
        ' 
        '************************************************************************/
        MyBase.New(p_auditFlag)
   End Sub

#End Region

#Region " Properties and Methods "
   ''' <summary>
   ''' Every stored entry is a StaticData Obj, so this cast holds for loaded rows and for the blank
   ''' entry alike.
   ''' </summary>
   Default Public Shadows ReadOnly Property Item(ByVal index As Int32) As Obj
      Get
            '************************************************************************/
            'Property:  Item (StaticData)         ' Default list item 
            'Description: Return the indexed item from the internal list. This is the default
            '               list item for the collection since it has no 'name' property. 
            '
            '************************************************************************/
            Return (CType(BaseItem(index), Obj))
      End Get
   End Property
   Public Overrides ReadOnly Property TableName() As String
      Get
            '************************************************************************/
            'Property:      TableName
            'Description:  Return the name of the table. This is the one property that the
            '               sub-classed collection must define. 
            '************************************************************************/
            Return ("StaticData")
      End Get
   End Property

   ''' <summary>
   ''' Loaded rows are wrapped as StaticData Obj so the typed Item cast works.
   ''' </summary>
   Protected Overrides Sub Add(ByVal row As DataRow)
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
        ' Treats the last item as the row just added by the base AddDefault, so the base call must
        ' come first.
        With (Me.Item(Me.Count - 1))
            ' The new row takes its ID from MaxID. This is set after the base default so it is the
            ' last value written.
            .StaticDataID = MaxID
        End With
   End Sub
   Public Overrides Sub AddNullEntry()
        '************************************************************************/
        'Sub:   AddNullEntry               ' Overloaded AddNull Entry (StaticData)
        'Description: When a new row is added to the collection, a null entry
        '               is added that simplifies the FillComboBox call on the base
        '               Grid Object. Please note that like the 'Add Default' method
        '               it is invoked on the 'Add' event of the BaseGrid.
        '
        '************************************************************************/
        MyBase.AddNullEntry()
      ' The blank entry is built without a row and keeps the typed Item cast valid.
      Dim myObj As New Obj
      MyBase.Add(myObj)
      myObj = Nothing
   End Sub
   Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        '************************************************************************/
        'Sub: Clone       ' Overloaded Clone method(StaticData)
        'Description: Copy data from the current instance of the to an instance
        '               of an object that is subordinate to the NS_Base.Base object. 
        ' 
        '************************************************************************/
        MyBase.Clone(colObject)
      ' Throws InvalidCastException if colObject is not a StaticData Obj.
      Dim currentObj As Obj
      currentObj = CType(colObject, Obj)
      Dim targetObj As Obj
      ' The target is the last item, so the base Clone must have appended it first.
      targetObj = Me.Item(Me.Count - 1)
      With targetObj
         ' StaticDataID is not copied, so the clone keeps the ID the new row already holds and two
         ' rows never share one through this copy.
         .FieldName = currentObj.FieldName

         .IDCode = currentObj.IDCode
         .Description = currentObj.Description
         .cl1 = currentObj.cl1
         .cl2 = currentObj.cl2

      End With

   End Sub

   Protected Overrides Sub InitPropertyMappings()
        '************************************************************************/
        'Sub: InitPropertyMappings      ' Overloaded Code Data Add method (StaticData)
        'Description: This method initialize the mappings from the Database column
        '     names to the object properties
        '
        '************************************************************************/
        MyBase.InitPropertyMappings()

      With Me.PropertyMappings
         ' StaticDataID is mapped for load and save even though Clone leaves it alone.
         .Add("StaticDataID", "StaticDataID")
         .Add("FieldName", "FieldName")

         .Add("IDCode", "IDCode")
         .Add("Description", "Description")
         .Add("cl1", "cl1")
         .Add("cl2", "cl2")


      End With
   End Sub



   ''' <summary>
   ''' The where clause should identify one row. The result is cast to StaticData Obj.
   ''' </summary>
   Protected Function Lookup(ByVal whereClause As String) As Obj
        '************************************************************************/
        'Function:   Lookup      ' Overloaded Look Up method based on staticdata
        'Description: This function looks up and returns a single instance of an object
        '             of the specified type. It takes a where clause as a parameter
        '             which should identify a single object in the database table.
        '
        '************************************************************************/
        Return CType(MyBase.GenericLookup(whereClause), Obj)
   End Function
   ''' <summary>
   ''' Filters apply to FieldName, which is the group key, not to StaticDataID.
   ''' </summary>
   Public Function TranslateFilter(ByVal filterCriteria As String) As String
        '************************************************************************/
        'Function:   Translate Look Up Filter      ' Overloaded Look Up method based on staticdata
        '
        '************************************************************************/
        Return (MyBase.TranslateFilter(filterCriteria, "FieldName"))
    End Function

#End Region

End Class
#End Region

#Region " Object Class "
Public NotInheritable Class Obj
   Inherits TeltaLia.Obj

#Region " Properties "

#Region " Constructors "
   'Called from collection.  default object creation.
   Public Sub New(ByVal row As DataRow)
      MyBase.New(row)
   End Sub

   'Called to create a new blank object.
   Public Sub New()
      MyBase.New()
   End Sub

   ''' <summary>
   ''' Convert.ToInt32 returns 0 for Nothing but throws InvalidCastException for DBNull.
   ''' </summary>
   Public Property StaticDataID() As Int32
      Get
            '************************************************************************/
            'Property:     StaticDataID 
            '
            '************************************************************************/
            Return (Convert.ToInt32(MyBase.GetValue("StaticDataID")))
      End Get
      Set(ByVal value As Int32)
            '************************************************************************/
            'Property:     StaticDataID 
            '
            '************************************************************************/
            MyBase.SetValue("StaticDataID", value)
      End Set
   End Property

   ''' <summary>
   ''' FieldName names the group a value belongs to. It is stored upper case, so callers must ask
   ''' for groups in upper case, as the "SCRAP APPLICABILITY" and "WEIGHT REPORT UNIT" lookups do.
   ''' </summary>
   Public Property FieldName() As String
      Get
            '************************************************************************/
            'Property:     FieldName
            '
            '************************************************************************/
            Return (Convert.ToString(MyBase.GetValue("FieldName")))
      End Get
      Set(ByVal value As String)
            '************************************************************************/
            'Property:     FieldName
            '
            '************************************************************************/
            MyBase.SetValue("FieldName", value.Trim.ToUpper())
      End Set
   End Property

   Public Property IDCode() As String
      Get
            '************************************************************************/
            'Property:     IDCode
            '
            '************************************************************************/
            Return (Convert.ToString(MyBase.GetValue("IDCode")))
      End Get
      Set(ByVal value As String)
            '************************************************************************/
            'Property:     IDCode
            '
            '************************************************************************/
            MyBase.SetValue("IDCode", value.Trim.ToUpper())
      End Set
   End Property

   Public Property Description() As String
      Get
            '************************************************************************/
            'Property:     Description
            '
            '************************************************************************/
            Return (Convert.ToString(MyBase.GetValue("Description")))
      End Get
      Set(ByVal value As String)
            '************************************************************************/
            'Property:     Description
            '
            '************************************************************************/
            MyBase.SetValue("Description", value.Trim.ToUpper())
      End Set
   End Property
   ''' <summary>
   ''' Stored trimmed and upper-cased like the other text fields.
   ''' </summary>
   Public Property cl1() As String
      Get
            '************************************************************************/
            'Property:     Cl1
            '
            '************************************************************************/
            Return (Convert.ToString(MyBase.GetValue("cl1")))
      End Get
      Set(ByVal value As String)
            '************************************************************************/
            'Property:     Cl1
            '
            '************************************************************************/
            MyBase.SetValue("cl1", value.Trim.ToUpper())
      End Set
   End Property

   ''' <summary>
   ''' Stored trimmed and upper-cased like the other text fields.
   ''' </summary>
   Public Property cl2() As String
      Get
            '************************************************************************/
            'Property:     Cl2
            '
            '************************************************************************/
            Return (Convert.ToString(MyBase.GetValue("cl2")))
      End Get
      Set(ByVal value As String)
            '************************************************************************/
            'Property:     Cl2
            '
            '************************************************************************/
            MyBase.SetValue("cl2", value.Trim.ToUpper())
      End Set
   End Property

#End Region

#End Region

End Class
#End Region


End Namespace
