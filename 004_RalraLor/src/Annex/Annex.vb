' Wraps rows of the Annex table as typed objects and a collection of them. Obj reads each column
' through GetValue and writes through SetValue, storing every text value trimmed and upper-cased
' and writing a null weight as 0. Its list properties give grid combo boxes lookup data from the
' parent's ReferenceLookup. Collection builds an Obj for each DataRow and maps names to columns in
' InitPropertyMappings. AddDefault and Clone both fill the newest item, so the base call that
' appends that entry has to run first.
Imports NS_Base
Imports LSBase
Imports ObvoTix.Base
Imports GalnoNix

Namespace Annex
''' <summary>
''' Every property reads from and writes to a named column through GetValue and SetValue, and no
''' value is kept in fields of this class.
''' </summary>
Public NotInheritable Class Obj
    Inherits TeltaLia.Obj

    ''' <summary>
    ''' Passes the row to the base class, whose GetValue and SetValue calls the properties below
    ''' rely on.
    ''' </summary>
    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    ''' <summary>
    ''' Builds an object with no row, which AddNullEntry appends as a placeholder item.
    ''' </summary>
    Sub New()
        'empty
    End Sub

    Public Property Annex() As String
        Get
            ' Convert.ToString turns both DBNull and Nothing into an empty string, so the text
            ' getters never return Nothing.
            Return Convert.ToString(GetValue("Annex"))
        End Get
        Set(ByVal Value As String)
            ' Trims and upper-cases before storing, so ' ab-12 ' is saved as 'AB-12'. Every text
            ' setter here follows this rule, and a Nothing value throws because Trim is called on
            ' it.
            SetValue("Annex", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property Country() As String
        Get
            Return Convert.ToString(GetValue("Country"))
        End Get
        Set(ByVal Value As String)
            SetValue("Country", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property NotificationNumber() As String

        Get
            Return Convert.ToString(GetValue("NotificationNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("NotificationNumber", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return Convert.ToString(GetValue("Reference"))
        End Get
        Set(ByVal Value As String)
            SetValue("Reference", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ESAReference() As String
        Get
            Return Convert.ToString(GetValue("ESAReference"))
        End Get
        Set(ByVal Value As String)
            SetValue("ESAReference", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ShipperRIS() As String
        Get
            Return Convert.ToString(GetValue("ShipperRIS"))
        End Get
        Set(ByVal Value As String)
            SetValue("ShipperRIS", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ReceiverRIS() As String
        Get
            Return Convert.ToString(GetValue("ReceiverRIS"))
        End Get
        Set(ByVal Value As String)
            SetValue("ReceiverRIS", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property FacilityReceiving() As String
        Get
            Return Convert.ToString(GetValue("FacilityReceiving"))
        End Get
        Set(ByVal Value As String)
            SetValue("FacilityReceiving", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ActivityDate() As Date
        Get
            ' Reads and writes both go through Utility helpers that convert between the stored
            ' value and a Date.
            Return Utility.EvalDateForNull(GetValue("ActivityDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("ActivityDate", Utility.TranslateToNull(Value))
        End Set
    End Property

    Public Property GovtBatchNumber() As String
        Get
            Return Convert.ToString(GetValue("GovtBatchNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("GovtBatchNumber", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property MaterialCategory() As String
        Get
            Return Convert.ToString(GetValue("MaterialCategory"))
        End Get
        Set(ByVal Value As String)
            SetValue("MaterialCategory", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ElementWeight() As NullableDouble
        Get
            ' A DBNull weight is returned as a NullableDouble built from 0, the same value a
            ' stored 0 gives.
            If GetValue("ElementWeight") Is DBNull.Value Then
                Return New NullableDouble(0)
            Else
                Return New NullableDouble(Convert.ToDouble(GetValue("ElementWeight")))
            End If

        End Get
        Set(ByVal Value As NullableDouble)
            ' A null input is written as 0 and not as DBNull, so setting a null weight and reading
            ' it back gives a value of 0.
            If Value.IsNull() Then
                SetValue("ElementWeight", 0)
            Else
                SetValue("ElementWeight", Value.Value)
            End If

        End Set
    End Property

    Public Property IsotopeWeight() As NullableDouble
        Get
            ' Follows the same rule as ElementWeight: DBNull reads as a value built from 0, and
            ' the setter below writes 0 for a null input.
            If GetValue("IsotopeWeight") Is DBNull.Value Then
                Return New NullableDouble(0)
            Else
                Return New NullableDouble(Convert.ToDouble(GetValue("IsotopeWeight")))
            End If

        End Get
        Set(ByVal Value As NullableDouble)
            If Value.IsNull() Then
                SetValue("IsotopeWeight", 0)
            Else
                SetValue("IsotopeWeight", Value.Value)
            End If

        End Set
    End Property

    Public Property Mass() As String
        Get
            Return Convert.ToString(GetValue("Mass"))
        End Get
        Set(ByVal Value As String)
            SetValue("Mass", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property CompCode() As String
        Get
            Return Convert.ToString(GetValue("CompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("CompCode", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property PhysicalForm() As String
        Get
            Return Convert.ToString(GetValue("PhysicalForm"))
        End Get
        Set(ByVal Value As String)
            SetValue("PhysicalForm", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ChemicalForm() As String
        Get
            Return Convert.ToString(GetValue("ChemicalForm"))
        End Get
        Set(ByVal Value As String)
            SetValue("ChemicalForm", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property LicenseNumber() As String
        Get
            Return Convert.ToString(GetValue("LicenseNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("LicenseNumber", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property Doc741() As String
        Get
            Return Convert.ToString(GetValue("Doc741"))
        End Get
        Set(ByVal Value As String)
            SetValue("Doc741", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property EndUSer() As String
        Get
            Return Convert.ToString(GetValue("EndUSer"))
        End Get
        Set(ByVal Value As String)
            SetValue("EndUSer", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property IntendedUser() As String
        Get
            Return Convert.ToString(GetValue("IntendedUser"))
        End Get
        Set(ByVal Value As String)
            SetValue("IntendedUser", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property Owner() As String
        Get
            Return Convert.ToString(GetValue("Owner"))
        End Get
        Set(ByVal Value As String)
            SetValue("Owner", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ShippingCountry() As String
        Get
            Return Convert.ToString(GetValue("ShippingCountry"))
        End Get
        Set(ByVal Value As String)
            SetValue("ShippingCountry", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ReceivingCountry() As String
        Get
            Return Convert.ToString(GetValue("ReceivingCountry"))
        End Get
        Set(ByVal Value As String)
            SetValue("ReceivingCountry", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property ThirdPartyObligation() As String
        Get
            Return Convert.ToString(GetValue("ThirdPartyObligation"))
        End Get
        Set(ByVal Value As String)
            SetValue("ThirdPartyObligation", Value.Trim().ToUpper())
        End Set
    End Property

    Public ReadOnly Property CountryList() As StaticData.Collection
        Get
            ' Country codes come from the static data list named COUNTRY CODES on the parent's
            ' ReferenceLookup. All three country list properties return that same list.
            Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
        End Get
    End Property

    Public ReadOnly Property ReceiverRISList() As RIS.Collection
        Get
            ' ShipperRISList returns this same RISes collection, so both RIS columns offer
            ' identical choices.
            Return MyParent.ReferenceLookup.RISes
        End Get
    End Property

    Public ReadOnly Property ReceivingCountryList() As StaticData.Collection
        Get
            ' Uses the same source as CountryList; this separate property gives the
            ' receiving-country column a list of its own name.
            Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
        End Get
    End Property

    '*Added for Combo Box items in Grid
    Public ReadOnly Property ShipperRISList() As RIS.Collection
        Get
            Return MyParent.ReferenceLookup.RISes
        End Get
    End Property

    '*Added for Combo Box items in Grid
    Public ReadOnly Property ShippingCountryList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
        End Get
    End Property


End Class

''' <summary>
''' Supplies the item type, table name, column mappings and field copying for the overridable
''' members of the base collection.
''' </summary>
Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal p_auditFlag As Boolean)
        MyBase.New(p_auditFlag)
    End Sub

    '*This method returns a specific Annex from the collection.
    '*Returns: Annex object
    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            ' CType throws InvalidCastException if the stored item is not an Annex Obj.
            Return CType(BaseItem(index), Obj)
        End Get
    End Property

    '*Property TableName
    '*Type: string
    '*This property is used to display the table name.
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "Annex"

        End Get
    End Property

    '*This method adds a Annex to the collection.

    Protected Overloads Overrides Sub Add(ByVal row As DataRow)
        ' Each DataRow is wrapped in a new Obj before the base Add stores it. Items added here and
        ' by AddNullEntry are therefore Obj, which Item's cast needs.
        MyBase.Add(New Obj(row))

    End Sub
    Public Overrides Sub AddDefault()
        ' The base call runs first, and the With block then edits Me(Count - 1), so this relies on
        ' the new entry being last. Annex is the only field given a starting value here: the empty
        ' string.
        MyBase.AddDefault()
        With Me(Count - 1)

            .Annex = ""


        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' After the base AddNullEntry runs, a row-less Obj from the parameterless constructor is
        ' appended.
        MyBase.Add(New Obj())

    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        ' Copies into the last item, so the caller must append the target first, for example with
        ' AddDefault. The cast throws if colObject is not an Annex Obj.
        MyBase.Clone(colObject)

        Dim fromObj As Obj = CType(colObject, Obj)
        With Me(Count - 1)
            ' Each assignment goes back through the setters, so copied text is trimmed and
            ' upper-cased again and a weight read as 0 is stored as 0.
            .Country = fromObj.Country
            .NotificationNumber = fromObj.NotificationNumber
            .Reference = fromObj.Reference
            .ESAReference = fromObj.ESAReference
            .ShipperRIS = fromObj.ShipperRIS
            .ReceiverRIS = fromObj.ReceiverRIS
            .FacilityReceiving = fromObj.FacilityReceiving
            .ActivityDate = fromObj.ActivityDate
            .GovtBatchNumber = fromObj.GovtBatchNumber
            .MaterialCategory = fromObj.MaterialCategory
            .ElementWeight = fromObj.ElementWeight
            .IsotopeWeight = fromObj.IsotopeWeight
            .Mass = fromObj.Mass
            .CompCode = fromObj.CompCode
            .PhysicalForm = fromObj.PhysicalForm
            .ChemicalForm = fromObj.ChemicalForm
            .LicenseNumber = fromObj.LicenseNumber
            .Doc741 = fromObj.Doc741
            .EndUSer = fromObj.EndUSer
            .IntendedUser = fromObj.IntendedUser
            .Owner = fromObj.Owner
            .ShippingCountry = fromObj.ShippingCountry
            .ReceivingCountry = fromObj.ReceivingCountry
            .ThirdPartyObligation = fromObj.ThirdPartyObligation

        End With

    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        ' Every entry pairs a name with the identical string. A new property needs its entry here
        ' with the same spelling as its column.
        With Me.PropertyMappings

            'DataTable - Annex
            .Add("Annex", "Annex")
            .Add("Country", "Country")
            .Add("NotificationNumber", "NotificationNumber")
            .Add("Reference", "Reference")
            .Add("ESAReference", "ESAReference")
            .Add("ShipperRIS", "ShipperRIS")
            .Add("ReceiverRIS", "ReceiverRIS")
            .Add("FacilityReceiving", "FacilityReceiving")
            .Add("ActivityDate", "ActivityDate")
            .Add("GovtBatchNumber", "GovtBatchNumber")
            .Add("MaterialCategory", "MaterialCategory")
            .Add("ElementWeight", "ElementWeight")
            .Add("Zip", "Zip")
            .Add("IsotopeWeight", "IsotopeWeight")
            .Add("Mass", "Mass")
            .Add("CompCode", "CompCode")
            .Add("PhysicalForm", "PhysicalForm")
            .Add("ChemicalForm", "ChemicalForm")
            .Add("LicenseNumber", "LicenseNumber")
            .Add("Doc741", "Doc741")
            .Add("EndUSer", "EndUSer")
            .Add("IntendedUser", "IntendedUser")
            .Add("Owner", "Owner")
            .Add("ShippingCountry", "ShippingCountry")
            .Add("ReceivingCountry", "ReceivingCountry")
            .Add("ThirdPartyObligation", "ThirdPartyObligation")

        End With

    End Sub


#Region "lookup code"
    Protected Function Lookup(ByVal whereClause As String) As Obj
        ' CType yields Nothing for a Nothing result and throws for any object that is not an Annex
        ' Obj.
        Return CType(GenericLookup(whereClause), Obj)
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' Passes 'Annex' as the second argument to the base TranslateFilter. The other collections
        ' pass 'TableName', 'Country' or 'CompCodeID' instead.
        Return MyBase.TranslateFilter(filterCriteria, "Annex")

    End Function

#End Region
End Class
End Namespace
