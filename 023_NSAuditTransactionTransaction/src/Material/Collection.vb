' Supplies the material rows belonging to one audit transaction header, on top of the shared
' material collection, adding the element and isotope tables and two derived fields. When a header
' has been set as ParentObject, ParentCriteria narrows the rows to that header's version and audit
' ID, and ReferenceLookup reuses the header collection's lookup. Add wraps each row as an Obj, and
' InitPropertyMappings extends the base mappings with the audit columns.
Namespace Material
  Public Class Collection
    Inherits NS_Material.Material.Collection

    Public Sub New()
      MyBase.New()
    End Sub

    Public Overrides ReadOnly Property DerivedFields() As String
      Get
        ' Appends the two LOE fields, inserting a comma only when the trimmed base list does not
        ' already end in one. For example, "A,B" gives "A,B,ElementLOE,IsotopeLOE" and "A," gives
        ' "A,ElementLOE,IsotopeLOE", while an empty base gives a leading comma.
        Return MyBase.DerivedFields + CStr(IIf(MyBase.DerivedFields.Trim.EndsWith(","), "", ",")) + "ElementLOE,IsotopeLOE"
      End Get
    End Property

    Public Overloads Overrides ReadOnly Property ParentCriteria() As String
      Get
        ' Without a header the base criteria apply. With one, VersionID 7 and AuditID 42 yield
        ' "VersionID = 7 And ParentID = 42", using the column names returned by DataFieldName.
        If ParentHeader Is Nothing Then
          Return MyBase.ParentCriteria
        Else
          With ParentHeader
            Return DataFieldName("VersionID") & " = " & .VersionID.ToString &
              " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString
          End With
        End If
      End Get
    End Property

    Friend Shadows Property ParentHeader() As Header.Obj
      Get
        ' Assigning any object other than a Header.Obj to ParentObject makes this cast throw.
        Return CType(ParentObject, Header.Obj)
      End Get
      Set
        ParentObject = Value
      End Set
    End Property

    Public Overrides ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
      Get
        ' Without a reachable header collection, a new lookup is built on every call, sharing only
        ' this collection's Errors.
        If ParentHeader IsNot Nothing AndAlso
            ParentHeader.MyParent IsNot Nothing Then
          Return ParentHeader.MyParent.ReferenceLookup
        Else
          Dim lookup As New RalraLor.ReferenceLookup
          With lookup
            .Errors = Me.Errors
          End With
          Return lookup
        End If
      End Get
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
      Get
        Return CType(NSBaseItem(index), Obj)
      End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
      Get
        Return "TransactionMaterial"
      End Get
    End Property

    Public Overrides ReadOnly Property TableNames() As String
      Get
        Return "TransactionMaterial, TransactionElement, TransactionIsotope"
      End Get
    End Property

    Protected Overloads Overrides Sub Add(ByVal row As DataRow)
      MyBase.Add(New Obj(row))
    End Sub

    Protected Overrides Sub InitPropertyMappings()
      ' The base mappings are added first. Each entry here maps a property name to the same column
      ' name, including the VersionID and ParentID names that ParentCriteria passes to
      ' DataFieldName.
      MyBase.InitPropertyMappings()
      With PropertyMappings
        .Add("VersionID", "VersionID")
        .Add("LineNumber", "LineNumber")
        .Add("UseCode", "UseCode")
        .Add("BatchNumber", "BatchNumber")
        .Add("NumberOfItems", "NumberOfItems")
        .Add("CompCode", "CompCode")
        .Add("Xcprod_code", "Xcprod_code")
        .Add("Xcccn", "Xcccn")
        .Add("KeyMeasurementPoint", "KeyMeasurementPoint")
        .Add("MeasurementBasis", "MeasurementBasis")
        .Add("OtherKeyMeasurementPoint", "OtherKeyMeasurementPoint")
        .Add("MeasurementMethod", "MeasurementMethod")
        .Add("BackReferenceChangeDigit", "BackReferenceChangeDigit")
        .Add("BackReferenceLineNumber", "BackReferenceLineNumber")
        .Add("Xcvtaoc", "Xcvtaoc")
        .Add("ToCompCode", "ToCompCode")
        .Add("ToProject", "ToProject")
        .Add("TransactionType", "TransactionType")
        .Add("ProjectType", "ProjectType")
        .Add("NRCCode", "NRCCode")
        .Add("GeneratedDetailLines", "GeneratedDetailLines")
        .Add("SplitTails", "SplitTails")
        .Add("IAEACompCode", "IAEACompCode")
        .Add("FacilityCompCode", "FacilityCompCode")
        .Add("ChangeComment", "ChangeComment")
        .Add("NetWeight", "NetWeight")
        .Add("GrossWeight", "GrossWeight")
        .Add("AuditID", "AuditID")
        .Add("ChangedByUserID", "ChangedByUserID")
        .Add("SystemDate", "SystemDate")
        .Add("ModType", "ModType")
        .Add("ParentID", "ParentID")
      End With
    End Sub

  End Class
End Namespace
