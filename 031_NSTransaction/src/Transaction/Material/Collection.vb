' Holds the materials of one transaction header, read from TransactionMaterial, with its element
' and isotope tables listed together in TableNames. The header set through ParentHeader drives the
' rest. ParentCriteria restricts rows to the header's VersionID, and ReferenceLookup is borrowed
' from the header's own collection when there is one. AddDefault adds nothing while the header is
' not editable. A new material gets the header's VersionID, and every other transaction field
' starts as an empty string or zero. DerivedFields appends ElementLOE and IsotopeLOE to the base
' list.
Imports ObvoTix.Base
Imports RalraLor.RalraLor
Imports RalraLor.Object
Imports NS_Base.NSBase
Imports NS_Material.MaterialGeneral
Imports NS_Transaction.Transaction
Imports NS_Utility.NSUtility

Namespace Transaction.Material
    Public Class Collection : Inherits NS_Material.Material.Collection
        ''' <summary>
        ''' A comma is inserted only when the trimmed base list does not already end in one. For
        ''' example, "A,B" becomes "A,B,ElementLOE,IsotopeLOE", and "A,B," becomes
        ''' "A,B,ElementLOE,IsotopeLOE".
        ''' </summary>
        Public Overrides ReadOnly Property DerivedFields As String
            Get
                Return MyBase.DerivedFields & IIf(MyBase.DerivedFields.Trim.EndsWith(","), "", ",") & "ElementLOE,IsotopeLOE"
            End Get
        End Property
        ''' <summary>
        ''' With no header the base criteria apply. Otherwise rows are limited to the header's
        ''' VersionID; for example, 5 gives "&lt;VersionID column&gt; = 5".
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria As String
            Get
                If ParentHeader Is Nothing Then Return MyBase.ParentCriteria
                With ParentHeader
                    Return DataFieldName("VersionID") & " = " & .VersionID
                End With
            End Get
        End Property
        Friend Shadows Property ParentHeader As NS_Transaction.Transaction.Header.Obj
            Get
                Return CType(MyBase.ParentObject, NS_Transaction.Transaction.Header.Obj)
            End Get
            Set(ByVal value As NS_Transaction.Transaction.Header.Obj)
                MyBase.ParentObject = value
            End Set
        End Property
        ''' <summary>
        ''' Uses the lookup of the collection holding the header when both exist. Otherwise it
        ''' builds a fresh lookup that reports into this collection's Errors. MyClass makes that
        ''' call use this class's Errors rather than an override.
        ''' </summary>
        Public Overrides ReadOnly Property ReferenceLookup As RalraLor.ReferenceLookup
            Get
                If ParentHeader IsNot Nothing AndAlso ParentHeader.MyParent IsNot Nothing Then Return ParentHeader.MyParent.ReferenceLookup
                Dim lookup As New RalraLor.ReferenceLookup
                With lookup
                    .Errors = MyClass.Errors
                End With
                Return lookup
            End Get
        End Property
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As NS_Transaction.Transaction.Material.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), NS_Transaction.Transaction.Material.Obj)
            End Get
        End Property
        Public Overrides ReadOnly Property TableName As String
            Get
                Return "TransactionMaterial"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames As String
            Get
                Return "TransactionMaterial, TransactionElement, TransactionIsotope"
            End Get
        End Property
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub
        ''' <summary>
        ''' ParentHeader must be set, since Editable is read before anything else. A non-editable
        ''' header leaves the collection unchanged. After the base appends the entry at Count - 1,
        ''' each listed field gets an empty string or a zero value, so none of them starts unset.
        ''' </summary>
        Public Overrides Sub AddDefault()
            If Not ParentHeader.Editable Then Exit Sub
            MyBase.AddDefault()
            With Me.Item(Me.Count - 1)
                .VersionID = ParentHeader.VersionID
                .LineNumber = New NullableInt32(0)
                .UseCode = ""
                .BatchNumber = ""
                .NumberOfItems = New NullableInt32(0)
                .Project = ""
                .CompCode = ""
                .Xcprod_code = ""
                .Xcccn = ""
                .OwnerCode = ""
                .KeyMeasurementPoint = ""
                .MeasurementBasis = ""
                .OtherKeyMeasurementPoint = ""
                .MeasurementMethod = ""
                .BackReferenceChangeDigit = ""
                .BackReferenceLineNumber = ""
                .Xcvtaoc = ""
                .ToProject = ""
                .ToCompCode = ""
                .TransactionType = New NullableInt32(0)
                .ProjectType = ""
                .NRCCode = ""
                .GeneratedDetailLines = ""
                .SplitTails = ""
                .IAEACompCode = ""
                .FacilityCompCode = ""
                .ChangeComment = ""
                .NetWeight = New NullableDouble(0)
                .GrossWeight = New NullableDouble(0)
            End With
        End Sub
        ''' <summary>
        ''' Each transaction property maps to a column of the same name, added after the base
        ''' mappings.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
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
            End With
        End Sub
    End Class
End Namespace
