#Region " Imports Statements "
Imports LSBase.BaseCollection
Imports NS_Utility.Utility
#End Region

Namespace SAMSRISAddress
#Region " Collection Class "
''' <summary>
''' Collection for the SAMSRISAddress table. Lookup filters apply to RIS.
''' </summary>
Public NotInheritable Class Collection
   Inherits TeltaLia.Collection

#Region " Constructors "
   Public Sub New()
      MyBase.New()
   End Sub
   Public Sub New(ByVal p_auditFlag As Boolean)
      MyBase.New(p_auditFlag)
   End Sub
#End Region

#Region " Properties and Methods "
   Default Public Shadows ReadOnly Property Item(ByVal index As Int32) As Obj
      Get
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
            Return ("SAMSRISAddress")
      End Get
   End Property

   ''' <summary>
   ''' Loaded rows are wrapped as SAMSRISAddress Obj so the typed Item cast works.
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
        ' Treats the last item as the row just added by the base AddDefault. The value is an empty
        ' string rather than Nothing because the setter calls Trim.
        With Me.Item(Me.Count - 1)
            .RIS = ""
        End With
   End Sub

   Public Overrides Sub AddNullEntry()
        '************************************************************************/
        'Sub:   AddNullEntry               ' Overloaded AddNull Entry (SAMSAddress)
        'Description: When a new row is added to the collection, a null entry
        '               is added that simplifies the FillComboBox call on the base
        '               Grid Object. Please note that like the 'Add Default' method
        '               it is invoked on the 'Add' event of the BaseGrid.
        '
        '************************************************************************/

        MyBase.AddNullEntry()
        ' The blank entry keeps the typed Item cast valid.
        Dim myObj As New Obj
        MyBase.Add(myObj)
        myObj = Nothing
   End Sub

   Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        '************************************************************************/
        'Sub: Clone       ' Overloaded Clone method(SAMSAddress)
        'Description: Copy data from the current instance of the to an instance
        '               of an object that is subordinate to the NS_Base.Base object. 
        ' 
        '************************************************************************/
        MyBase.Clone(colObject)
        ' Throws InvalidCastException if colObject is not a SAMSRISAddress Obj.
        Dim currentObj As Obj = CType(colObject, Obj)
        ' The target is the last item, so the base Clone must have appended it first.
        Dim targetObj As Obj = Me.Item(Me.Count - 1)
        With targetObj
            ' Every mapped field is copied here, including RIS.
            .RIS = currentObj.RIS
            .LicenseNumber = currentObj.LicenseNumber
            .AddrLine1 = currentObj.AddrLine1
            .AddrLine2 = currentObj.AddrLine2
            .AddrLine3 = currentObj.AddrLine3
            .AddrLine4 = currentObj.AddrLine4
            .Attn = currentObj.Attn
            .Phone = currentObj.Phone
            .ReplaceAllowed = currentObj.ReplaceAllowed
        End With
   End Sub

    Protected Overrides Sub InitPropertyMappings()
        '************************************************************************/
        'Sub: InitPropertyMappings      ' Overloaded Code Data Add method (SAMSAddress)
        'Description: This method initialize the mappings from the Database column
        '     names to the object properties
        '
        '************************************************************************/
        MyBase.InitPropertyMappings()

        ' Each entry pairs a property name with a database column. The names are identical, so
        ' renaming either side means changing both.
        With Me.PropertyMappings
            .Add("RIS", "RIS")
            .Add("LicenseNumber", "LicenseNumber")
            .Add("AddrLine1", "AddrLine1")
            .Add("AddrLine2", "AddrLine2")
            .Add("AddrLine3", "AddrLine3")
            .Add("AddrLine4", "AddrLine4")
            .Add("Attn", "Attn")
            .Add("Phone", "Phone")
            .Add("ReplaceAllowed", "ReplaceAllowed")
        End With
   End Sub

   ''' <summary>
   ''' Hides the AddressMemo column from the grid. Every other column defers to the base rule.
   ''' </summary>
   Public Overrides Function IsColumnVisible(ByVal DataFieldName As String) As Boolean
      Select Case DataFieldName
         ' Select Case uses the default binary compare, so only the exact spelling "AddressMemo"
         ' is hidden.
         Case "AddressMemo"
            Return (False)
      End Select
      Return (MyBase.IsColumnVisible(DataFieldName))
   End Function
   Protected Function Lookup(ByVal whereClause As String) As Obj
        '************************************************************************/
        'Function:   Lookup      ' Overloaded Look Up method based on SAMSAddress
        'Description: This function looks up and returns a single instance of an object
        '             of the specified type. It takes a where clause as a parameter
        '             which should identify a single object in the database table.
        '
        '************************************************************************/
        Return CType(MyBase.GenericLookup(whereClause), Obj)
   End Function

    ''' <summary>
    ''' Filters apply to the RIS column.
    ''' </summary>
    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        '************************************************************************/
        'Function:   Translate Look Up Filter      ' Overloaded Translate Look Up Filter method based on RIS
        'Description: This function translates the look up filter criteria
        '             on the RIS column.
        '
        '************************************************************************/
        Return (MyBase.TranslateFilter(filterCriteria, "RIS"))
    End Function
#End Region

End Class
#End Region

#Region " Object Class "
''' <summary>
''' One mailing-address row. Text setters trim and upper-case, so " main st " is stored as "MAIN
''' ST".
''' </summary>
Public NotInheritable Class Obj
    Inherits TeltaLia.Obj

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

#Region " Properties "

   '************************************************************************/
   'Property: RIS
   '
   '************************************************************************/

    Public Property RIS() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("RIS")))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("RIS", value.Trim.ToUpper())
        End Set
    End Property


    Public Property LicenseNumber() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("LicenseNumber")))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("LicenseNumber", value.Trim.ToUpper())
        End Set
    End Property

    Public Property AddrLine1() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("AddrLine1")))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("AddrLine1", value.Trim.ToUpper())
        End Set
    End Property

    Public Property AddrLine2() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("AddrLine2")))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("AddrLine2", value.Trim.ToUpper())
        End Set
    End Property

    Public Property AddrLine3() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("AddrLine3")))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("AddrLine3", value.Trim.ToUpper())
        End Set
    End Property
    Public Property AddrLine4() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("AddrLine4")))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("AddrLine4", value.Trim.ToUpper())
        End Set
    End Property

    Public Property Attn() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("Attn")))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("Attn", value.Trim.ToUpper())
        End Set
    End Property
    Public Property Phone() As String
        Get
            Return (Convert.ToString(MyBase.GetValue("Phone")))
        End Get
        Set(ByVal value As String)
            ' Phone is kept as text, so formatting characters are stored as entered, apart from
            ' trimming.
            MyBase.SetValue("Phone", value.Trim.ToUpper())
        End Set
    End Property

    ''' <summary>
    ''' The Boolean is stored through ConvertBooleanToString and read back through ConvertToBoolean.
    ''' Keep the two helpers paired.
    ''' </summary>
    Public Property ReplaceAllowed() As Boolean
        Get
            Return (ConvertToBoolean(MyBase.GetValue("ReplaceAllowed")))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetValue("ReplaceAllowed", (ConvertBooleanToString(value)))
        End Set
    End Property
    ''' <summary>
    ''' Hides the base MyParent with one typed to this file's Collection. The CType throws
    ''' InvalidCastException if Parent is another collection type.
    ''' </summary>
    Friend Overloads ReadOnly Property MyParent() As Collection
      Get
         Return CType(Me.Parent, Collection)
      End Get
   End Property
#End Region

End Class
#End Region

End Namespace
