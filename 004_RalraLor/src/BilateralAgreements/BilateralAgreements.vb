' Maps rows of the BilateralAgreements table, each pairing a Country with a RIS, to typed objects
' and a collection. Obj stores both values trimmed and upper-cased and exposes the country-code
' and RIS lists for grid combo boxes. Collection wraps rows, maps the two columns, and fills the
' newest item in AddDefault and Clone.
Imports NS_Base
Imports LSBase
Namespace BilateralAgreements
Public NotInheritable Class Obj
    Inherits TeltaLia.Obj

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        'empty
    End Sub

    Public Property Country() As String
        Get
            Return Convert.ToString(GetValue("Country"))
        End Get
        Set(ByVal Value As String)
            ' VB allows Trim and ToUpper to be called without parentheses. ' fr ' is stored as
            ' 'FR', and a Nothing value throws.
            SetValue("Country", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property RIS() As String
        Get
            Return Convert.ToString(GetValue("RIS"))
        End Get
        Set(ByVal Value As String)
            SetValue("RIS", Value.Trim.ToUpper)
        End Set
    End Property

    '*Property for 'Cheking' StaticData table
    Public ReadOnly Property CountryList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
        End Get
    End Property

    '*Added for Combo Box items to add to Grid
    Public ReadOnly Property RISList() As RIS.Collection
        Get
            ' Returns the same RISes collection that Annex offers for its RIS columns.
            Return MyParent.ReferenceLookup.RISes()
        End Get
    End Property


End Class

Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal p_auditFlag As Boolean)
        MyBase.New(p_auditFlag)
    End Sub

    '*This method returns a specific BilateralAgreements from the collection.
    '*Returns: BilateralAgreements object
    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(BaseItem(index), Obj)
        End Get
    End Property

    '*Property TableName
    '*Type: string
    '*This property is used to display the table name.
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "BilateralAgreements"

        End Get
    End Property

    '*This method adds a BilateralAgreements to the collection.

    Protected Overloads Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))

    End Sub
    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        ' Edits Me(Count - 1), so this depends on the base AddDefault placing the new entry last.
        ' Country starts empty, and RIS is not assigned here.
        With Me(Count - 1)

            .Country = ""

        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        MyBase.Add(New Obj())

    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        MyBase.Clone(colObject)

        ' The cast throws if colObject is not a BilateralAgreements Obj. The copy goes into the
        ' last item, which the caller must have appended first.
        Dim fromObj As Obj = CType(colObject, Obj)
        With Me(Count - 1)

            .RIS = fromObj.RIS
        End With

    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        With Me.PropertyMappings

            'DataTable - BilateralAgreements
            .Add("Country", "Country")
            .Add("RIS", "RIS")
        End With

    End Sub


#Region "lookup code"
    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return CType(GenericLookup(whereClause), Obj)
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' Passes 'Country' as the second argument of the base TranslateFilter.
        Return MyBase.TranslateFilter(filterCriteria, "Country")

    End Function

#End Region
End Class
End Namespace
