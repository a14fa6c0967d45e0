' Defines the Cost table's record type and its collection. The collection wraps each DataRow in an
' Obj, fills default and null entries, copies fields into a newly cloned entry, and registers one
' property mapping per field. Obj exposes fifteen typed fields through GetValue and SetValue:
' trimmed uppercase strings, Integer flags, Decimal amounts and null-aware dates. Any field added
' to Obj needs matching lines in Clone and InitPropertyMappings, which both list the same fifteen
' names.
Imports LSBase
Imports GalnoNix
Imports NS_Base
Imports RalraLor.TeltaLia
Namespace Cost

Public NotInheritable Class Collection
    Inherits RalraLor.TeltaLia.Collection

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Passes the audit flag straight to the base; this class does nothing else with it.
    ''' </summary>
    Public Sub New(p_auditFlag As Boolean)
        MyBase.New(p_auditFlag)
    End Sub


    ''' <summary>
    ''' Shadows the base indexer to return a typed Obj. CType throws InvalidCastException if the
    ''' base holds an item of another type at that index.
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(ByVal index As Int32) As Obj
        Get
            Return CType(BaseItem(index), Obj)
        End Get
    End Property


    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "Cost"
        End Get
    End Property
    ''' <summary>
    ''' Wraps the DataRow as a Cost.Obj before the base stores it, which is what lets Item and
    ''' Lookup cast their results to Obj.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New Obj(row))
    End Sub

    ''' <summary>
    ''' Relies on MyBase.AddDefault having appended the new entry, because it then edits Item(Count
    ''' - 1). Only the five string fields are set, through their setters. Flags, Cost, Total and the
    ''' dates keep whatever the base entry holds.
    ''' </summary>
    Public Overrides Sub AddDefault()
        MyBase.AddDefault()

        With Item(Me.Count - 1)
            .GenericMaterialType = ""
            .MaterialType = ""
            .CompCode = ""
            .ScrapCode = ""
            .RIS = ""
        End With

    End Sub

    ''' <summary>
    ''' Adds a row-less Obj through the base Add that accepts a record, not through this class's
    ''' DataRow override.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        MyBase.Add(New Obj())
    End Sub


    ''' <summary>
    ''' Expects colObject to be a Cost.Obj; the cast throws InvalidCastException otherwise.
    ''' MyBase.Clone must run first because the copy targets the last entry. All fifteen fields then
    ''' pass through the setters, so strings are re-trimmed and uppercased, and dates go through
    ''' EvalDateForNull on read and TranslateToNull on write.
    ''' </summary>
    Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
        Dim sourceObj As Obj

        MyBase.Clone(colObject)
        sourceObj = CType(colObject, Obj)

        With Item(Me.Count - 1)
            .CompCode = sourceObj.CompCode
            .GenericMaterialType = sourceObj.GenericMaterialType
            .MaterialType = sourceObj.MaterialType
            .ScrapCode = sourceObj.ScrapCode
            .RIS = sourceObj.RIS
            .Cost1_Flag = sourceObj.Cost1_Flag
            .Cost2_Flag = sourceObj.Cost2_Flag
            .Normal_Flag = sourceObj.Normal_Flag
            .MaterialType_Flag = sourceObj.MaterialType_Flag
            .Scrap_Flag = sourceObj.Scrap_Flag
            .RIS_Flag = sourceObj.RIS_Flag
            .Cost = sourceObj.Cost
            .Total = sourceObj.Total
            .StartDate = sourceObj.StartDate
            .EndDate = sourceObj.EndDate

        End With
    End Sub

    ''' <summary>
    ''' Base mappings are added first. Each of the fifteen field names then maps to an identically
    ''' named column, matching the fields Clone copies.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        With Me.PropertyMappings
            .Add("CompCode", "CompCode")
            .Add("GenericMaterialType", "GenericMaterialType")
            .Add("MaterialType", "MaterialType")
            .Add("ScrapCode", "ScrapCode")
            .Add("RIS", "RIS")

            .Add("Cost1_Flag", "Cost1_Flag")
            .Add("Cost2_Flag", "Cost2_Flag")
            .Add("Normal_Flag", "Normal_Flag")
            .Add("MaterialType_Flag", "MaterialType_Flag")
            .Add("Scrap_Flag", "Scrap_Flag")
            .Add("RIS_Flag", "RIS_Flag")

            .Add("Cost", "Cost")
            .Add("Total", "Total")
            .Add("StartDate", "StartDate")
            .Add("EndDate", "EndDate")


        End With
    End Sub

    ''' <summary>
    ''' Passes the where clause unchanged to the base GenericLookup and casts the single result to
    ''' Obj.
    ''' </summary>
    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return CType(GenericLookup(whereClause), Obj)
    End Function

    ''' <summary>
    ''' Delegates to the base translator with "MaterialType" as the second argument; what that
    ''' argument does is decided in the base class.
    ''' </summary>
    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        Return MyBase.TranslateFilter(filterCriteria, "MaterialType")
    End Function

End Class

Public NotInheritable Class Obj
    Inherits RalraLor.TeltaLia.Obj

#Region " Constructors "
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)

    End Sub

    Public Sub New()
        MyBase.New()
    End Sub
#End Region


#Region " Set And Return Methods "

    ''' <summary>
    ''' Trim-then-uppercase setter, so " ab " is stored as "AB". Assigning Nothing throws
    ''' NullReferenceException at Trim, which is why AddDefault assigns empty strings rather than
    ''' Nothing.
    ''' </summary>
    Public Property CompCode As String
        Get
            Return Convert.ToString(GetValue("CompCode"))
        End Get
        Set(value As String)
            SetValue("CompCode", value.Trim.ToUpper)
        End Set
    End Property

    Public Property GenericMaterialType As String
        Get
            Return Convert.ToString(GetValue("GenericMaterialType"))
        End Get
        Set(value As String)
            SetValue("GenericMaterialType", value.Trim.ToUpper)
        End Set
    End Property

    Public Property MaterialType As String
        Get
            Return Convert.ToString(GetValue("MaterialType"))
        End Get
        Set(value As String)
            SetValue("MaterialType", value.Trim.ToUpper)
        End Set
    End Property

    Public Property ScrapCode As String
        Get
            Return Convert.ToString(GetValue("ScrapCode"))
        End Get
        Set(value As String)
            SetValue("ScrapCode", value.Trim.ToUpper)
        End Set
    End Property

    Public Property RIS As String
        Get
            Return Convert.ToString(GetValue("RIS"))
        End Get
        Set(value As String)
            SetValue("RIS", value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' The six flags are plain Integers read with Convert.ToInt32, so a DBNull value throws
    ''' InvalidCastException. No range, such as only 0 or 1, is enforced here.
    ''' </summary>
    Public Property Cost1_Flag As Integer
        Get
            Return Convert.ToInt32(GetValue("Cost1_Flag"))
        End Get
        Set(value As Integer)
            SetValue("Cost1_Flag", value)
        End Set
    End Property

    Public Property Cost2_Flag As Integer
        Get
            Return Convert.ToInt32(GetValue("Cost2_Flag"))
        End Get
        Set(value As Integer)
            SetValue("Cost2_Flag", value)
        End Set
    End Property

    Public Property Normal_Flag As Integer
        Get
            Return Convert.ToInt32(GetValue("Normal_Flag"))
        End Get
        Set(value As Integer)
            SetValue("Normal_Flag", value)
        End Set
    End Property


    Public Property MaterialType_Flag As Integer
        Get
            Return Convert.ToInt32(GetValue("MaterialType_Flag"))
        End Get
        Set(value As Integer)
            SetValue("MaterialType_Flag", value)
        End Set
    End Property

    Public Property Scrap_Flag As Integer
        Get
            Return Convert.ToInt32(GetValue("Scrap_Flag"))
        End Get
        Set(value As Integer)
            SetValue("Scrap_Flag", value)
        End Set
    End Property

    Public Property RIS_Flag As Integer
        Get
            Return Convert.ToInt32(GetValue("RIS_Flag"))
        End Get
        Set(value As Integer)
            SetValue("RIS_Flag", value)
        End Set
    End Property

    ''' <summary>
    ''' Decimal amounts are stored as given and read with Convert.ToDecimal. Total is its own column
    ''' and is not computed from Cost anywhere in this class.
    ''' </summary>
    Public Property Cost As Decimal
        Get
            Return Convert.ToDecimal(GetValue("Cost"))
        End Get
        Set(value As Decimal)
            SetValue("Cost", value)
        End Set
    End Property

    Public Property Total As Decimal
        Get
            Return Convert.ToDecimal(GetValue("Total"))
        End Get
        Set(value As Decimal)
            SetValue("Total", value)
        End Set
    End Property

    ''' <summary>
    ''' Dates are read and written through the GalnoNix pair EvalDateForNull and TranslateToNull, not
    ''' Convert.ToDateTime, which throws on DBNull. Keep both sides of each date on the same pair.
    ''' </summary>
    Public Property StartDate As Date
        Get
            Return GalnoNix.Utility.EvalDateForNull(GetValue("StartDate"))

        End Get
        Set(value As Date)
            SetValue("StartDate", GalnoNix.Utility.TranslateToNull(value))

        End Set
    End Property

    ''' <summary>
    ''' Nothing here keeps EndDate on or after StartDate; each date is stored independently.
    ''' </summary>
    Public Property EndDate As Date
        Get
            Return GalnoNix.Utility.EvalDateForNull(GetValue("EndDate"))

        End Get
        Set(value As Date)
            SetValue("EndDate", GalnoNix.Utility.TranslateToNull(value))

        End Set
    End Property
#End Region

End Class
End Namespace
