Imports LSBase
Imports NS_Interface
Imports NS_Utility.Utility
Imports NS_Base.NSBase

Namespace MBRCategory

''' <summary>
''' The Object Classes for MBRCategory
''' </summary>
Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

#Region " Collection Class Framework "

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal p_auditFlag As Boolean)
        ' The flag is passed on to the base. In an audited collection, the mappings add the audit
        ' columns and Refresh loads change history instead of current rows.
        MyBase.New(p_auditFlag)
    End Sub

    ''' <summary>
    ''' The default Item
    ''' </summary>
    ''' <param name="index">The index of the item</param>
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return (CType(MyBase.BaseItem(index), Obj))
        End Get
    End Property

    ''' <summary>
    ''' The name of the Table from which the collection is derived
    ''' </summary>
    Public Overrides ReadOnly Property TableName() As String
        Get
            TableName = "MBRCategory"
        End Get
    End Property

    ''' <summary>
    ''' This subroutine adds an object of type Obj to the collection,
    ''' based on the data in the input DataRow.  All properties of
    ''' the object are assigned values.  The input DataRow must not
    ''' be Null.
    ''' </summary>
    ''' <param name="row">DataRow which contain the information to be
    ''' loaded into the collection.</param>
    Protected Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))
    End Sub

    ''' <summary>
    ''' This subroutine adds a default object and sets its MBR Line to zero.
    ''' </summary>
    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        ' The base appends the new default object at the end, so Count - 1 is that object. MBRLine
        ' starts at zero rather than empty.
        With (Me(Count - 1))
            .MBRLine = 0
        End With
    End Sub

    ''' <summary>
    ''' This subroutine adds a NULL Object to the collection.  Properties
    ''' of the object would not be assigned by the Subroutine.  This can
    ''' be used by the UI to force the User to perform an Add rather than
    ''' do an In-Line Edit of the Grid.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        MyBase.Add(New Obj())
    End Sub

    ''' <summary>
    ''' The base adds the new copy first, and its fields are then set from colObject. colObject must
    ''' be an MBRCategory Obj or the cast throws. Any property added to InitPropertyMappings must be
    ''' copied here too, or clones will miss it.
    ''' </summary>
    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        MyBase.Clone(colObject)
        Dim myObject As Obj = CType(colObject, Obj)
        With (Me(Me.Count - 1))
            .MBRLine = myObject.MBRLine
            .Applicability = myObject.Applicability
            .Line742 = myObject.Line742
            .RestrictCode = myObject.RestrictCode
            .TransactionRestrictCode = myObject.TransactionRestrictCode
            .ReceiptRemovalCode = myObject.ReceiptRemovalCode
            .Title = myObject.Title
            .ShortTitle = myObject.ShortTitle
            .OtherRISApplicable = myObject.OtherRISApplicable
        End With
    End Sub

    ''' <summary>
    ''' Initializes the property/column pairs, used by Fill Command Data for 
    ''' Selects and Inserts 
    ''' </summary>
    ''' <remarks>
    ''' When PropertyMappings.Add is called the First value is the Value
    ''' of the Column Name and the Second Value is the propertyName property
    ''' of the BaseColumn object.
    '''</remarks>
    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        Dim myProps As SortedList = PropertyMappings
        ' Column and property names are the same for every MBRCategory field.
        myProps.Add("MBRLine", "MBRLine")
        myProps.Add("Applicability", "Applicability")
        myProps.Add("Line742", "Line742")
        myProps.Add("RestrictCode", "RestrictCode")
        myProps.Add("TransactionRestrictCode", "TransactionRestrictCode")
        myProps.Add("ReceiptRemovalCode", "ReceiptRemovalCode")
        myProps.Add("Title", "Title")
        myProps.Add("ShortTitle", "ShortTitle")
        myProps.Add("OtherRISApplicable", "OtherRISApplicable")
    End Sub

    ''' <summary>
    ''' This function looks up an object using the Where Clause input.
    ''' </summary>
    Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
        ' The where clause is used as given; callers must quote and escape values themselves.
        Return (CType(MyBase.GenericLookup(whereClause), Obj))
    End Function

    ''' <summary>
    ''' The filter criteria translator which converts items in SELECT CRITERIA area of the FIND tab 
    ''' to a Data View filter criteria
    ''' </summary>
    Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
        ' MBRLine is the column name handed to the base filter translator.
        Return (MyBase.TranslateFilter(filterCriteria, "MBRLine"))
    End Function

#End Region

End Class

Public NotInheritable Class Obj
    Inherits TeltaLia.Obj

#Region " Object Class Framework "

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    ''' <summary>
    ''' Empty New
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets/Sets the MBRLine Property
    ''' </summary>
    Public Property MBRLine() As Integer
        Get
            ' Integer properties throw on a DBNull column rather than returning zero.
            Return Convert.ToInt32(Me.GetValue("MBRLine"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("MBRLine", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the Applicability Property
    ''' </summary>
    Public Property Applicability() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("Applicability"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("Applicability", Value)
        End Set
    End Property


    ''' <summary>
    ''' Gets/Sets the Line742 Property
    ''' </summary>
    Public Property Line742() As String
        Get
            Return Convert.ToString(Me.GetValue("Line742"))
        End Get
        Set(ByVal Value As String)
            ' String codes and titles are stored trimmed and upper-cased. A Nothing value throws
            ' on Trim.
            MyBase.SetValue("Line742", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the RestrictCode Property
    ''' </summary>
    Public Property RestrictCode() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("RestrictCode"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("RestrictCode", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the TransactionRestrictCode Property
    ''' </summary>
    Public Property TransactionRestrictCode() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("TransactionRestrictCode"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("TransactionRestrictCode", Value)
        End Set
    End Property


    ''' <summary>
    ''' Gets/Sets the ReceiptRemovalCode Property
    ''' </summary>
    Public Property ReceiptRemovalCode() As String
        Get
            Return Convert.ToString(Me.GetValue("ReceiptRemovalCode"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ReceiptRemovalCode", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the Title Property
    ''' </summary>
    Public Property Title() As String
        Get
            Return Convert.ToString(Me.GetValue("Title"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("Title", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the ShortTitle Property
    ''' </summary>
    Public Property ShortTitle() As String
        Get
            Return Convert.ToString(Me.GetValue("ShortTitle"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ShortTitle", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the OtherRISApplicable Property
    ''' </summary>
    Public Property OtherRISApplicable() As String
        Get
            Return Convert.ToString(Me.GetValue("OtherRISApplicable"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("OtherRISApplicable", Value.Trim.ToUpper)
        End Set
    End Property

#End Region

#Region " STATIC DATA LISTS "
    

    Public ReadOnly Property ApplicabilityList() As StaticData.Collection
        Get
            ' Keys must match static data category names exactly. RestrictCodeList and
            ' TransactionRestrictCodeList both read "MBR RESTRICT CODE".
            Return MyParent.ReferenceLookup.StaticDataList("MBR MAT APPL")
        End Get
    End Property


    Public ReadOnly Property OtherRISApplicableList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("OTHER RIS APPLICABILITY")
        End Get
    End Property

    Public ReadOnly Property ReceiptRemovalCodeList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("MBR RCPT RMV")
        End Get
    End Property

    Public ReadOnly Property RestrictCodeList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("MBR RESTRICT CODE")
        End Get
    End Property

    Public ReadOnly Property TransactionRestrictCodeList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("MBR RESTRICT CODE")
        End Get
    End Property

#End Region

End Class

End Namespace
