' Maps rows of the SAMSDistribution table to typed objects. The collection wraps each loaded
' DataRow in an Obj, and it fills defaults, blank entries and clones on the last item it holds. It
' also declares the column-to-property mappings the base class works with. Each Obj reads and
' writes its columns through the base GetValue and SetValue, upper-casing text and passing the
' mailed date through the GalnoNix null helpers, and offers address, contact and RIS lists from
' the parent's ReferenceLookup.
#Region " Imports Statements "
Imports System.Data.SqlClient
Imports NS_Utility.Utility
Imports LSBase
Imports LSBase.BaseCollection
#End Region

Namespace SAMSDistribution
#Region " Collection Class "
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
         ' The base item is cast to this file's Obj, and an item of any other type raises
         ' InvalidCastException.
         Return (CType(BaseItem(index), Obj))
      End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return ("SAMSDistribution")
        End Get
    End Property

    Protected Overrides Sub Add(ByVal row As DataRow)
        ' Wrapping each row in Obj gives loaded items the typed properties below.
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        ' Relies on MyBase.AddDefault having appended the new item, because Count - 1 selects the
        ' last one.
        With (Me.Item(Me.Count - 1))
            ' New rows start with ContactKey 0; no other column gets a default here.
            .ContactKey = 0
        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' A blank Obj is appended after the base call, giving the list an entry with no values
        ' set.
        Dim myObj As New Obj
        MyBase.Add(myObj)
        myObj = Nothing
    End Sub
    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        MyBase.Clone(colObject)
        ' colObject must be this file's Obj; any other subclass raises InvalidCastException here.
        Dim currentObj As Obj = CType(colObject, Obj)
        ' The base Clone is expected to have appended the target, so the copy is written into the
        ' last item.
        Dim targetObj As Obj = Me.Item(Me.Count - 1)
        With targetObj
            ' ContactKey is not among the copied fields, and the string values go through the
            ' setters again.
            .RIS = currentObj.RIS
            .AddressKey = currentObj.AddressKey
            .Comments = currentObj.Comments
            .Version = currentObj.Version
            .MailedDate = currentObj.MailedDate
        End With
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

        ' Column and property names are identical in every pair, and each property of Obj,
        ' ContactKey included, appears here.
        With Me.PropertyMappings
            .Add("ContactKey", "ContactKey")
            .Add("RIS", "RIS")
            .Add("AddressKey", "AddressKey")
            .Add("Comments", "Comments")
            .Add("Version", "Version")
            .Add("MailedDate", "MailedDate")
        End With
    End Sub

    Protected Function Lookup(ByVal whereClause As String) As Obj
        ' A Nothing result from the base lookup passes through the cast as Nothing.
        Return CType(MyBase.GenericLookup(whereClause), Obj)
    End Function
    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' Lookup filters are translated against the ContactKey column.
        Return (MyBase.TranslateFilter(filterCriteria, "ContactKey"))
    End Function
#End Region

End Class
#End Region

#Region " Object Class "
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

#Region " Properties and Methods "


   Public Property ContactKey() As Int32
      Get
         ' If GetValue returns DBNull, Convert.ToInt32 throws InvalidCastException, so a row
         ' without a ContactKey cannot be read through this property.
         Return (Convert.ToInt32(MyBase.GetValue("ContactKey")))
      End Get
      Set(ByVal value As Int32)
            MyBase.SetValue("ContactKey", value)
      End Set
   End Property


   Public Property RIS() As String
      Get
         Return (Convert.ToString(MyBase.GetValue("RIS")))
      End Get
      Set(ByVal value As String)
         MyBase.SetValue("RIS", value.Trim.ToUpper())
      End Set
   End Property

   Public Property AddressKey() As Int32
      Get
         Return (Convert.ToInt32(MyBase.GetValue("AddressKey")))
      End Get
      Set(ByVal value As Int32)
            MyBase.SetValue("AddressKey", value)
      End Set
   End Property

   Public Property Comments() As String
      Get
         Return (Convert.ToString(MyBase.GetValue("Comments")))
      End Get
      Set(ByVal value As String)
            ' Comments are upper-cased as well as trimmed, so mixed case typed by a user is not
            ' kept.
            MyBase.SetValue("Comments", value.Trim.ToUpper())
      End Set
   End Property



    Public Property Version() As String
    Get
        Return (Convert.ToString(MyBase.GetValue("Version")))
    End Get
    Set(ByVal value As String)
            MyBase.SetValue("Version", value.Trim.ToUpper())
        End Set
    End Property

    ''' <summary>
    ''' Uses the same GalnoNix null helpers as the other dates. Change read and write together.
    ''' </summary>
    Public Property MailedDate() As Date
        Get
            Return (GalnoNix.Utility.EvalDateForNull(MyBase.GetValue("MailedDate")))
        End Get
        Set(ByVal value As Date)
            MyBase.SetValue("MailedDate", GalnoNix.Utility.TranslateToNull(value))
        End Set
    End Property

    Public ReadOnly Property AddressKeyList() As Address.Collection
        Get
            ' Each list property reads MyParent.ReferenceLookup, so the object needs a parent to
            ' supply the list.
            Return (MyParent.ReferenceLookup.AddressKeys)
        End Get
    End Property

    Public ReadOnly Property ContactKeyList() As Contact.Collection
        Get
            Return (MyParent.ReferenceLookup.ContactKeys)
        End Get
    End Property
    Public ReadOnly Property RISList() As RIS.Collection
        Get
            Return (MyParent.ReferenceLookup.RISes)
        End Get
    End Property
#End Region

End Class
#End Region

End Namespace
