' Holds the ReportAutoRun rows as typed Obj entries over the base collection, and supplies their
' defaults, copying and property-to-column mappings. Add wraps each incoming DataRow in an Obj.
' AddDefault and Clone rely on the base call appending the new entry, then fill it at index Count
' - 1. Clone also copies each attached ReportAutoRunParameters row and ties the copy to the new
' entry.
Imports ObvoTix.Base
Imports NS_Utility.Utility

Namespace ReportAutoRun

Public NotInheritable Class Collection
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
      ' DirectCast throws InvalidCastException if the stored item is not a ReportAutoRun Obj.
      Return DirectCast(BaseItem(index), Obj)
    End Get
  End Property

  Public Overrides ReadOnly Property TableName() As String
    Get
      TableName = "ReportAutoRun"
    End Get
  End Property

  Public Overrides ReadOnly Property TableNames() As String
    Get
      ' Lists the parameters table next to the main table, which matches the child collection that
      ' each Obj builds over the same data set.
      TableNames = "ReportAutoRun,ReportAutoRunParameters"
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

    ' The base call is expected to have appended the new entry, so the last index is the fresh
    ' row. Its key comes from MaxID, and the receiver and copy count start at zero.
    newObj = Me(Count - 1)
    newObj.ReportAutoRunID = MaxID
    newObj.ReceiverID = 0
    newObj.NumberOfCopies = 0
    newObj = Nothing

  End Sub

  Public Overrides Sub AddNullEntry()

    MyBase.AddNullEntry()
    MyBase.Add(New Obj())

  End Sub

  Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)

    Dim newObj As Obj
    Dim iObj As Obj
    Dim paramIndex As Integer

    ' ReportAutoRunID is not copied below, so the copy keeps the key it was given when it was
    ' added.
    MyBase.Clone(colObject)

    iObj = DirectCast(colObject, Obj)
    newObj = Me(Count - 1)
    newObj.ReportID = iObj.ReportID
    newObj.ReportLevel = iObj.ReportLevel
    newObj.DestinationCode = iObj.DestinationCode
    newObj.NumberOfCopies = iObj.NumberOfCopies
    newObj.ResponsibleRis = iObj.ResponsibleRis
    newObj.AgencyCategory = iObj.AgencyCategory
    newObj.Classification = iObj.Classification
    newObj.ReceiverID = iObj.ReceiverID
    newObj.ReceiverRIS = iObj.ReceiverRIS
    newObj.Frequency = iObj.Frequency
    newObj.BatchRun = iObj.BatchRun
    newObj.RISString = iObj.RISString
    newObj.PageType = iObj.PageType
    newObj.UseEsc = iObj.UseEsc
    newObj.COBOLFMT = iObj.COBOLFMT

    ' Each source parameter is added through the copy's own child collection. AddDefault stamps it
    ' with the copy's ReportAutoRunID, then Clone fills Value and ReportIDParametersID. With three
    ' source parameters the loop runs for indexes 0 to 2; with none it is skipped.
    For paramIndex = 0 To iObj.ReportAutoRunParameters.Count - 1
      newObj.ReportAutoRunParameters.AddDefault()
      newObj.ReportAutoRunParameters.Clone(iObj.ReportAutoRunParameters(paramIndex))
    Next paramIndex

    newObj = Nothing

  End Sub

  Protected Overrides Sub InitPropertyMappings()

    MyBase.InitPropertyMappings()

    ' Every Obj property except the child collection is mapped, each to a column of the same name.
    ' A new field needs an entry here and a copy line in Clone.
    With PropertyMappings
      .Add("ReportAutoRunID", "ReportAutoRunID")
      .Add("ReportID", "ReportID")
      .Add("ReportLevel", "ReportLevel")
      .Add("DestinationCode", "DestinationCode")
      .Add("NumberOfCopies", "NumberOfCopies")
      .Add("ResponsibleRis", "ResponsibleRis")
      .Add("AgencyCategory", "AgencyCategory")
      .Add("Classification", "Classification")
      .Add("ReceiverID", "ReceiverID")
      .Add("ReceiverRIS", "ReceiverRIS")
      .Add("Frequency", "Frequency")
      .Add("BatchRun", "BatchRun")
      .Add("RISString", "RISString")
      .Add("PageType", "PageType")
      .Add("UseEsc", "UseEsc")
      .Add("COBOLFMT", "COBOLFMT")
    End With

  End Sub

  Protected Function Lookup(ByVal whereClause As String) As Obj

    ' A Nothing result stays Nothing, and a result of another type throws InvalidCastException.
    Lookup = DirectCast(GenericLookup(whereClause), Obj)

  End Function

  Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String

    TranslateFilter = MyBase.TranslateFilter(filterCriteria, "ReportAutoRunID")

  End Function

#End Region

End Class

End Namespace
