' Holds ReportID definition rows as typed Obj entries over the base collection, keyed by
' ReportKeyID. Add wraps incoming DataRows. AddDefault and Clone rely on the base call appending
' the new entry, then fill it at index Count - 1. InitPropertyMappings ties each property to its
' column, and Clone copies the same fields by hand, so both lists must change together. Unlike the
' other collections here, this class is not NotInheritable.
Imports ObvoTix.Base
Imports NS_Utility.Utility

Namespace ReportID

Public Class Collection
    Inherits TeltaLia.Collection

#Region "INTRINSIC VARIABLE DECLARATIONS"
#End Region

#Region "CONSTRUCTORS"

  Public Sub New()

    MyBase.New()

  End Sub

  Public Sub New(ByVal p_auditFlag As Boolean)

    MyBase.New(p_auditFlag)

  End Sub

#End Region

#Region "PUBLIC PROPERTY DECLARATIONS"
#End Region

#Region "INTRINSIC PROPERTY DECLARATIONS"

  Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
    Get
      ' DirectCast throws InvalidCastException if the stored item is not a ReportID Obj.
      Return DirectCast(BaseItem(index), Obj)
    End Get
  End Property

  Public Overrides ReadOnly Property TableName() As String
    Get
      TableName = "ReportID"
    End Get
  End Property

  Public Overrides ReadOnly Property TableNames() As String
    Get
      ' Names the ReportIDParameters table alongside the report table.
      TableNames = "ReportID,ReportIDParameters"
    End Get
  End Property


#End Region

#Region "COLLECTION OVERRIDES"

  Protected Overrides Sub Add(ByVal row As DataRow)

    MyBase.Add(New Obj(row))

  End Sub

  Public Overrides Sub AddDefault()

    Dim newObj As Obj

    MyBase.AddDefault()

    newObj = Me(Count - 1)
    ' A default entry gets only its key, taken from MaxID; every other field keeps whatever the
    ' base AddDefault gave it.
    newObj.ReportKeyID = MaxID
    newObj = Nothing

  End Sub

  Public Overrides Sub AddNullEntry()

    MyBase.AddNullEntry()
    ' Runs the base step, then appends an empty Obj that has no DataRow.
    MyBase.Add(New Obj())

  End Sub

  Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)

    Dim newObj As Obj
    Dim iObj As Obj

    MyBase.Clone(colObject)

    ' Copies every mapped field except ReportKeyID, so the copy keeps the key it received when it
    ' was added. No ReportIDParameters rows are copied here, unlike
    ' ReportAutoRun.Collection.Clone, which copies its child parameters.
    iObj = DirectCast(colObject, Obj)
    newObj = Me(Count - 1)

    ' String and other values pass through the Obj setters, so any trimming or conversion those
    ' setters apply is applied again to the copy.
    newObj.ReportID = iObj.ReportID
    newObj.FacilityLevel = iObj.FacilityLevel
    newObj.OperationLevel = iObj.OperationLevel
    newObj.Financial = iObj.Financial
    newObj.HeadquartersLevel = iObj.HeadquartersLevel
    newObj.RegionalLevel = iObj.RegionalLevel
    newObj.ReportTitle1 = iObj.ReportTitle1
    newObj.ReportTitle2 = iObj.ReportTitle2
    newObj.ReportTitle3 = iObj.ReportTitle3
    newObj.ReportTitle4 = iObj.ReportTitle4
    newObj.PageTitle1 = iObj.PageTitle1
    newObj.PageTitle2 = iObj.PageTitle2
    newObj.PageTitle3 = iObj.PageTitle3
    newObj.PageTitle4 = iObj.PageTitle4
    newObj.Form = iObj.Form
    newObj.Name = iObj.Name
    newObj.LeadName = iObj.LeadName
    newObj.ParameterString = iObj.ParameterString
    newObj.ReportCat = iObj.ReportCat
    newObj.ProgrammingStarted = iObj.ProgrammingStarted
    newObj.ProgrammingComplete = iObj.ProgrammingComplete
    newObj.testing = iObj.testing
    newObj.Complete = iObj.Complete
    newObj.Comments = iObj.Comments
    newObj.IntInclude = iObj.IntInclude
    newObj.ClassifyBy = iObj.ClassifyBy
    newObj.ProgramMod = iObj.ProgramMod
    newObj.Priority = iObj.Priority
    newObj.Programmer = iObj.Programmer
    newObj.ClassificationStatus = iObj.ClassificationStatus
    newObj.ReportCount = iObj.ReportCount
    newObj.ADCMethod = iObj.ADCMethod
    newObj.ADCChangeDate = iObj.ADCChangeDate
    newObj.ForceClassification = iObj.ForceClassification
    newObj.CostReport = iObj.CostReport
    newObj.MaterialManagementReport = iObj.MaterialManagementReport
    newObj.TransactionClassification = iObj.TransactionClassification
    newObj.InventoryClassification = iObj.InventoryClassification
    newObj.MaterialBalanceClassification = iObj.MaterialBalanceClassification
    newObj.ProcedureName = iObj.ProcedureName
    newObj.StyleSheetName = iObj.StyleSheetName

    newObj = Nothing

  End Sub

  Protected Overrides Sub InitPropertyMappings()

    MyBase.InitPropertyMappings()

    ' Each entry pairs a property with a column of the same name, and ReportKeyID comes first.
    ' Adding a field takes a property on the Obj, an entry here and a copy line in Clone.
    With PropertyMappings
      .Add("ReportKeyID", "ReportKeyID")
      .Add("ReportID", "ReportID")
      .Add("FacilityLevel", "FacilityLevel")
      .Add("OperationLevel", "OperationLevel")
      .Add("Financial", "Financial")
      .Add("HeadquartersLevel", "HeadquartersLevel")
      .Add("RegionalLevel", "RegionalLevel")
      .Add("ReportTitle1", "ReportTitle1")
      .Add("ReportTitle2", "ReportTitle2")
      .Add("ReportTitle3", "ReportTitle3")
      .Add("ReportTitle4", "ReportTitle4")
      .Add("PageTitle1", "PageTitle1")
      .Add("PageTitle2", "PageTitle2")
      .Add("PageTitle3", "PageTitle3")
      .Add("PageTitle4", "PageTitle4")
      .Add("Form", "Form")
      .Add("Name", "Name")
      .Add("LeadName", "LeadName")
      .Add("ParameterString", "ParameterString")
      .Add("ReportCat", "ReportCat")
      .Add("ProgrammingStarted", "ProgrammingStarted")
      .Add("ProgrammingComplete", "ProgrammingComplete")
      .Add("testing", "testing")
      .Add("Complete", "Complete")
      .Add("Comments", "Comments")
      .Add("IntInclude", "IntInclude")
      .Add("ClassifyBy", "ClassifyBy")
      .Add("ProgramMod", "ProgramMod")
      .Add("Priority", "Priority")
      .Add("Programmer", "Programmer")
      .Add("ClassificationStatus", "ClassificationStatus")
      .Add("ReportCount", "ReportCount")
      .Add("ADCMethod", "ADCMethod")
      .Add("ADCChangeDate", "ADCChangeDate")
      .Add("ForceClassification", "ForceClassification")
      .Add("CostReport", "CostReport")
      .Add("MaterialManagementReport", "MaterialManagementReport")
      .Add("TransactionClassification", "TransactionClassification")
      .Add("InventoryClassification", "InventoryClassification")
      .Add("MaterialBalanceClassification", "MaterialBalanceClassification")
      .Add("ProcedureName", "ProcedureName")
      .Add("StyleSheetName", "StyleSheetName")
    End With

  End Sub

  Protected Function Lookup(ByVal whereClause As String) As Obj

    ' A Nothing result stays Nothing, and a result of another type throws InvalidCastException.
    Lookup = DirectCast(GenericLookup(whereClause), Obj)

  End Function

  Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String

    ' Filters here are translated against ReportKeyID, not against the ReportID text field.
    TranslateFilter = MyBase.TranslateFilter(filterCriteria, "ReportKeyID")

  End Function

#End Region

End Class

End Namespace
