' Wraps rows of the RIS table in typed Obj entries and supplies the table name and column mappings
' that the TeltaLia.Collection base works from. Add wraps each incoming DataRow in an Obj, so
' every entry can be cast back through the typed Item indexer. AddDefault, AddNullEntry and Clone
' each run the base step first and then work on the entry at the end of the list.
' InitPropertyMappings and Clone name the same set of fields, so a new field has to be added to
' both.
Imports ObvoTix.Base
Imports GalnoNix.Utility
Imports NS_Base.DBUtility
Imports NS_Utility.Utility

Namespace RIS

  Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' p_auditFlag is handed unchanged to the base constructor; nothing in this class reads it.
    ''' </summary>
    Public Sub New(ByVal p_auditFlag As Boolean)
      MyBase.New(p_auditFlag)
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Casts the base entry to Obj, so an entry of any other type raises InvalidCastException; the
    ''' index goes to BaseItem without a range check here.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
      Get
        Return CType(BaseItem(index), Obj)
      End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' TableName and TableNames both return the single name RIS, so base logic that uses either one
    ''' sees the same table.
    ''' </summary>
    Public Overrides ReadOnly Property TableName() As String
      Get
        Return "RIS"
      End Get
    End Property
    Public Overrides ReadOnly Property TableNames() As String
      Get
        Return "RIS"
      End Get
    End Property


    ''' <summary>
    ''' Wrapping every DataRow in an Obj is what lets the Item indexer cast each entry back to Obj.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As DataRow)
      MyBase.Add(New Obj(row))
    End Sub

    ''' <summary>
    ''' Depends on the base call appending the new entry last, because the With block edits
    ''' Item(Count - 1); only RIS is then set, to an empty string.
    ''' </summary>
    Public Overrides Sub AddDefault()
      MyBase.AddDefault()

      With Item(Count - 1)
        .RIS = ""
      End With

    End Sub

    ''' <summary>
    ''' The base step runs first, then a row-less Obj is appended.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
      MyBase.AddNullEntry()
      MyBase.Add(New Obj())
    End Sub

    ''' <summary>
    ''' After the base Clone, each listed field is copied from colObject into the entry at the end
    ''' of the list. colObject must be an RIS Obj or the CType raises InvalidCastException, and any
    ''' field left out of this list is not copied.
    ''' </summary>
    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
      MyBase.Clone(colObject)

      Dim sourceObj As Obj = CType(colObject, Obj)

      With Item(Count - 1)
        .RIS = sourceObj.RIS
        .Name = sourceObj.Name
        .ClassificationLevelTransaction = sourceObj.ClassificationLevelTransaction
        .ClassificationLevelInventory = sourceObj.ClassificationLevelInventory
        .ClassificationLevelMaterialBalance = sourceObj.ClassificationLevelMaterialBalance
        .XNRCRegion = sourceObj.XNRCRegion
        .OperationType = sourceObj.OperationType
        .Category = sourceObj.Category
        .RISType = sourceObj.RISType
        .XReceiptCode = sourceObj.XReceiptCode
        .XRemovalCode = sourceObj.XRemovalCode
        .XResponsibleInspection = sourceObj.XResponsibleInspection
        .XAssociatedFieldOffice = sourceObj.XAssociatedFieldOffice
        .StatusInventory = sourceObj.StatusInventory
        .StatusTransaction = sourceObj.StatusTransaction
        .XFinancialOrginazation = sourceObj.XFinancialOrginazation
        .XFieldBurialSite = sourceObj.XFieldBurialSite
        .ShortName = sourceObj.ShortName
        .City = sourceObj.City
        .StateCode = sourceObj.StateCode
        .Zip = sourceObj.Zip
        .XLiscenseCode = sourceObj.XLiscenseCode
        .IAEAMBA = sourceObj.IAEAMBA
        .IAEACountry = sourceObj.IAEACountry
        .XCostRIS = sourceObj.XCostRIS
        .Xlongitude = sourceObj.Xlongitude
        .Xlatitude = sourceObj.Xlatitude
        .Country = sourceObj.Country
        .Xyearinoperation = sourceObj.Xyearinoperation
        .Xstatus = sourceObj.Xstatus
        .Xoutputcapacity = sourceObj.Xoutputcapacity
        .Xdimensioncode = sourceObj.Xdimensioncode
        .Xplanttype = sourceObj.Xplanttype
        .GeneralNotes = sourceObj.GeneralNotes
      End With

    End Sub

    ''' <summary>
    ''' Each pair maps a name to an identical name; a new field needs a pair here as well as a copy
    ''' line in Clone.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()
      MyBase.InitPropertyMappings()

      With PropertyMappings
        .Add("RIS", "RIS")
        .Add("Name", "Name")
        .Add("ClassificationLevelTransaction", "ClassificationLevelTransaction")
        .Add("ClassificationLevelInventory", "ClassificationLevelInventory")
        .Add("ClassificationLevelMaterialBalance", "ClassificationLevelMaterialBalance")
        .Add("XNRCRegion", "XNRCRegion")
        .Add("OperationType", "OperationType")
        .Add("Category", "Category")
        .Add("RISType", "RISType")
        .Add("XReceiptCode", "XReceiptCode")
        .Add("XRemovalCode", "XRemovalCode")
        .Add("XResponsibleInspection", "XResponsibleInspection")
        .Add("XAssociatedFieldOffice", "XAssociatedFieldOffice")
        .Add("StatusInventory", "StatusInventory")
        .Add("StatusTransaction", "StatusTransaction")
        .Add("XFinancialOrginazation", "XFinancialOrginazation")
        .Add("XFieldBurialSite", "XFieldBurialSite")
        .Add("ShortName", "ShortName")
        .Add("City", "City")
        .Add("StateCode", "StateCode")
        .Add("Zip", "Zip")
        .Add("XLiscenseCode", "XLiscenseCode")
        .Add("IAEAMBA", "IAEAMBA")
        .Add("IAEACountry", "IAEACountry")
        .Add("XCostRIS", "XCostRIS")
        .Add("Xlongitude", "Xlongitude")
        .Add("Xlatitude", "Xlatitude")
        .Add("Country", "Country")
        .Add("Xyearinoperation", "Xyearinoperation")
        .Add("Xstatus", "Xstatus")
        .Add("Xoutputcapacity", "Xoutputcapacity")
        .Add("Xdimensioncode", "Xdimensioncode")
        .Add("Xplanttype", "Xplanttype")
        .Add("GeneralNotes", "GeneralNotes")
      End With

    End Sub

    ''' <summary>
    ''' Casts the GenericLookup result to Obj; a Nothing result passes through CType as Nothing.
    ''' </summary>
    Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
      Return CType(GenericLookup(whereClause), Obj)
    End Function

    ''' <summary>
    ''' Passes RIS as the second argument, so callers supply only the criteria string.
    ''' </summary>
    Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
      Return Me.TranslateFilter(filterCriteria, "RIS")
    End Function
#End Region

  End Class

End Namespace
