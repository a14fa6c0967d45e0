' Wraps one MaterialType record as a typed object over named values held by the base class. Each
' getter reads a value by name through GetValue and converts it with the Convert class, and each
' setter writes it back through SetValue under the same name. Text setters trim and upper-case
' their input, so stored text is in one form however it was typed, while integer and decimal
' setters store the value as given. The list properties at the end fetch pick lists through
' MyParent.ReferenceLookup, so they depend on MyParent being set before they are read.
Imports LSBase
Imports NS_Interface
Imports NS_Utility.Utility
Imports NS_Base.NSBase

Namespace MaterialType

''' <summary>
''' The Object Class for MaterialType
''' </summary>
Public NotInheritable Class Obj
    Inherits TeltaLia.Obj

#Region " Object Class Framework "

    ''' <summary>
    ''' Builds the object around an existing DataRow; all handling of the row is left to the base
    ''' class, and the getters below read its values by name.
    ''' </summary>
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    ''' <summary>
    ''' Empty New
    ''' </summary>
    Public Sub New()
        ' Creates an object without a row, the same kind of empty object that AddNullEntry appends
        ' in the other collections of this program.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Gets/Sets the MaterialType Property
    ''' </summary>
    Public Property MaterialType() As String
        Get
            ' Convert.ToString turns a DBNull or Nothing value into an empty string, so a missing
            ' code reads back as "" rather than failing.
            Return Convert.ToString(Me.GetValue("MaterialType"))
        End Get
        Set(ByVal Value As String)
            ' Value must not be Nothing, because Trim is called on it before anything is stored;
            ' for example "  ab12 " is stored as "AB12". ToUpper follows the current culture's
            ' casing rules.
            MyBase.SetValue("MaterialType", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the Name Property
    ''' </summary>
    Public Property Name() As String
        Get
            ' Uses MyBase.GetValue where the other getters use Me.GetValue; this class declares no
            ' GetValue of its own and cannot be inherited, so both calls reach the same method.
            Return Convert.ToString(MyBase.GetValue("Name"))
        End Get
        Set(ByVal Value As String)
            ' Stored in the same normalized form as MaterialType, so a name set as " Steel" reads
            ' back as "STEEL".
            MyBase.SetValue("Name", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the ClassificationName Property
    ''' </summary>
    Public Property ClassificationName() As Integer
        Get
            ' Despite the name, this is an integer; Convert.ToInt32 throws InvalidCastException
            ' when the stored value is DBNull, so reading it needs a value to be present.
            Return Convert.ToInt32(Me.GetValue("ClassificationName"))
        End Get
        Set(ByVal Value As Integer)
            ' Any integer is stored; nothing here checks it against ClassificationNameList.
            MyBase.SetValue("ClassificationName", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the GenericMaterialType Property
    ''' </summary>
    Public Property GenericMaterialType() As String
        Get
            ' Text code whose candidate values are offered by GenericMaterialTypeList; the setter
            ' does not check membership in that list.
            Return Convert.ToString(Me.GetValue("GenericMaterialType"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("GenericMaterialType", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNTR_EL_WT Property
    ''' </summary>
    Public Property XNTR_EL_WT() As Integer
        Get
            ' This property and the eleven XN… properties after it share one pattern: an integer
            ' read through Convert.ToInt32 and written unchanged, so a DBNull value makes the
            ' getter throw rather than return zero.
            Return Convert.ToInt32(Me.GetValue("XNTR_EL_WT"))
        End Get
        Set(ByVal Value As Integer)
            ' No range check is made, so negative values and zero are stored as they are.
            MyBase.SetValue("XNTR_EL_WT", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNTR_ISO_WT Property
    ''' </summary>
    Public Property XNTR_ISO_WT() As Integer
        Get
            ' Same conversion as the property above; a stored string such as "42" is parsed to 42,
            ' while text that is not a number makes Convert.ToInt32 throw FormatException.
            Return Convert.ToInt32(Me.GetValue("XNTR_ISO_WT"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNTR_ISO_WT", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNIN_EL_WT Property
    ''' </summary>
    Public Property XNIN_EL_WT() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("XNIN_EL_WT"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNIN_EL_WT", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNIN_ISO_WT Property
    ''' </summary>
    Public Property XNIN_ISO_WT() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("XNIN_ISO_WT"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNIN_ISO_WT", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNMB_EL_WT Property
    ''' </summary>
    Public Property XNMB_EL_WT() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("XNMB_EL_WT"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNMB_EL_WT", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNMB_ISO_WT Property
    ''' </summary>
    Public Property XNMB_ISO_WT() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("XNMB_ISO_WT"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNMB_ISO_WT", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNTR_EL_DP Property
    ''' </summary>
    Public Property XNTR_EL_DP() As Integer
        Get
            ' If the stored value is fractional, Convert.ToInt32 rounds half to even: 2.5 reads
            ' back as 2 and 3.5 as 4.
            Return Convert.ToInt32(Me.GetValue("XNTR_EL_DP"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNTR_EL_DP", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNTR_ISO_DP Property
    ''' </summary>
    Public Property XNTR_ISO_DP() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("XNTR_ISO_DP"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNTR_ISO_DP", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNIN_EL_DP Property
    ''' </summary>
    Public Property XNIN_EL_DP() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("XNIN_EL_DP"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNIN_EL_DP", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNIN_ISO_DP Property
    ''' </summary>
    Public Property XNIN_ISO_DP() As Integer
        Get
            ' Like the rest of the group, reading before any value exists depends on what GetValue
            ' returns; Nothing converts to 0, DBNull throws.
            Return Convert.ToInt32(Me.GetValue("XNIN_ISO_DP"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNIN_ISO_DP", Value)
        End Set
    End Property


    ''' <summary>
    ''' Gets/Sets the XNMB_EL_DP Property
    ''' </summary>
    Public Property XNMB_EL_DP() As Integer
        Get
            Return Convert.ToInt32(Me.GetValue("XNMB_EL_DP"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNMB_EL_DP", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XNMB_ISO_DP Property
    ''' </summary>
    Public Property XNMB_ISO_DP() As Integer
        Get
            ' Last of the integer XN… group; the text properties after it return to the trim and
            ' upper-case rule.
            Return Convert.ToInt32(Me.GetValue("XNMB_ISO_DP"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("XNMB_ISO_DP", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the TransactionApplicable Property
    ''' </summary>
    Public Property TransactionApplicable() As String
        Get
            ' Candidate values come from TransactionApplicableList, which shares its list key with
            ' three other applicability properties.
            Return Convert.ToString(Me.GetValue("TransactionApplicable"))
        End Get
        Set(ByVal Value As String)
            ' Upper-casing keeps the stored text in one form whatever the caller passes; nothing
            ' checks it against the list.
            MyBase.SetValue("TransactionApplicable", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the InventoryApplicable Property
    ''' </summary>
    Public Property InventoryApplicable() As String
        Get
            Return Convert.ToString(Me.GetValue("InventoryApplicable"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("InventoryApplicable", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the InventoryAssayApplicable Property
    ''' </summary>
    Public Property InventoryAssayApplicable() As String
        Get
            Return Convert.ToString(Me.GetValue("InventoryAssayApplicable"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("InventoryAssayApplicable", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the AssayRange Property
    ''' </summary>
    Public Property AssayRange() As String
        Get
            ' Stored as text, separate from the numeric LowerAssayLimit and UpperAssayLimit;
            ' nothing here keeps the three consistent.
            Return Convert.ToString(Me.GetValue("AssayRange"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("AssayRange", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the LowerAssayLimit Property
    ''' </summary>
    Public Property LowerAssayLimit() As Decimal
        Get
            ' Convert.ToDecimal keeps the full decimal value; as with the integer getters, a
            ' DBNull value throws InvalidCastException instead of reading as zero.
            Return Convert.ToDecimal(Me.GetValue("LowerAssayLimit"))
        End Get
        Set(ByVal Value As Decimal)
            ' Nothing ties this to UpperAssayLimit, so a lower limit above the upper one is stored
            ' without any error.
            MyBase.SetValue("LowerAssayLimit", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the UpperAssayLimit Property
    ''' </summary>
    Public Property UpperAssayLimit() As Decimal
        Get
            Return Convert.ToDecimal(Me.GetValue("UpperAssayLimit"))
        End Get
        Set(ByVal Value As Decimal)
            MyBase.SetValue("UpperAssayLimit", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the XAverageLowerAssay Property
    ''' </summary>
    Public Property XAverageLowerAssay() As Decimal
        Get
            ' Decimal handled the same way as the assay limits above: stored unchanged, converted
            ' on read.
            Return Convert.ToDecimal(Me.GetValue("XAverageLowerAssay"))
        End Get
        Set(ByVal Value As Decimal)
            MyBase.SetValue("XAverageLowerAssay", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the ElementWeightTitle Property
    ''' </summary>
    Public Property ElementWeightTitle() As String
        Get
            ' This title and the three heading properties after it are stored upper-cased, so they
            ' read back in capitals even if typed in mixed case.
            Return Convert.ToString(Me.GetValue("ElementWeightTitle"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ElementWeightTitle", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the IsotopeWeightTitle Property
    ''' </summary>
    Public Property IsotopeWeightTitle() As String
        Get
            Return Convert.ToString(Me.GetValue("IsotopeWeightTitle"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("IsotopeWeightTitle", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the AssayWeightTitle Property
    ''' </summary>
    Public Property AssayWeightTitle() As String
        Get
            Return Convert.ToString(Me.GetValue("AssayWeightTitle"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("AssayWeightTitle", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the InventoryReportHeading Property
    ''' </summary>
    Public Property InventoryReportHeading() As String
        Get
            Return Convert.ToString(Me.GetValue("InventoryReportHeading"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("InventoryReportHeading", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the COEISpecialUse Property
    ''' </summary>
    Public Property COEISpecialUse() As String
        Get
            Return Convert.ToString(Me.GetValue("COEISpecialUse"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("COEISpecialUse", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the AssetType Property
    ''' </summary>
    Public Property AssetType() As String
        Get
            Return Convert.ToString(Me.GetValue("AssetType"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("AssetType", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the ReferenceNumber Property
    ''' </summary>
    Public Property ReferenceNumber() As Integer
        Get
            ' An integer, so a value that carried leading zeros as text would lose them: "007"
            ' stored through this property reads back as 7.
            Return Convert.ToInt32(Me.GetValue("ReferenceNumber"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("ReferenceNumber", Value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the TransactionAssayApplicable Property
    ''' </summary>
    Public Property TransactionAssayApplicable() As String
        Get
            Return Convert.ToString(Me.GetValue("TransactionAssayApplicable"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("TransactionAssayApplicable", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the ElementName Property
    ''' </summary>
    Public Property ElementName() As String
        Get
            ' Trimmed and upper-cased like the other names, so " cu" is stored as "CU".
            Return Convert.ToString(Me.GetValue("ElementName"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ElementName", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the IsotopeName Property
    ''' </summary>
    Public Property IsotopeName() As String
        Get
            Return Convert.ToString(Me.GetValue("IsotopeName"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("IsotopeName", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the ElementWeightApplicable Property
    ''' </summary>
    Public Property ElementWeightApplicable() As String
        Get
            Return Convert.ToString(Me.GetValue("ElementWeightApplicable"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ElementWeightApplicable", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the IsotopeWeightApplicable Property
    ''' </summary>
    Public Property IsotopeWeightApplicable() As String
        Get
            Return Convert.ToString(Me.GetValue("IsotopeWeightApplicable"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("IsotopeWeightApplicable", Value.Trim.ToUpper)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the IsGenericMaterialType Property
    ''' </summary>
    Public Property IsGenericMaterialType() As Boolean
        Get
            ' The flag is kept as text written by ConvertBooleanToString and read back through
            ' ConvertToBoolean, so the two helpers must agree on the encoding for a round trip to
            ' return the same Boolean.
            Return ConvertToBoolean(Me.GetValue("IsGenericMaterialType"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetValue("IsGenericMaterialType", ConvertBooleanToString(Value))
        End Set
    End Property

#End Region

#Region " Configurable Properties "
    ''' <summary>
    ''' Each list property goes through MyParent.ReferenceLookup on every read; whether repeated
    ''' reads return the same list object depends on ReferenceLookup.
    ''' </summary>
    Public ReadOnly Property ClassificationNameList() As StaticData.Collection
        Get
            ' The fixed key passed to StaticDataList selects which list is returned; changing the
            ' string changes the choices for ClassificationName.
            Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
        End Get
    End Property

    Public ReadOnly Property ElementWeightApplicableList() As StaticData.Collection
        Get
            ' ElementWeightApplicable, InventoryApplicable, IsotopeWeightApplicable and
            ' TransactionApplicable all use the "DATA APPLICABILITY" key, so they offer the same
            ' choices.
            Return MyParent.ReferenceLookup.StaticDataList("DATA APPLICABILITY")
        End Get
    End Property

    ''' <summary>
    ''' Unlike its neighbours, returns a Collection rather than a StaticData.Collection, taken from
    ''' ReferenceLookup.GenericMaterialTypes instead of a static list key.
    ''' </summary>
    Public ReadOnly Property GenericMaterialTypeList() As Collection
        Get
            Return MyParent.ReferenceLookup.GenericMaterialTypes
        End Get
    End Property

    Public ReadOnly Property InventoryApplicableList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("DATA APPLICABILITY")
        End Get
    End Property

    Public ReadOnly Property InventoryAssayApplicableList() As StaticData.Collection
        Get
            ' InventoryAssayApplicable and TransactionAssayApplicable share the "ASSAY
            ' APPLICABILITY" key, so both offer the same choices.
            Return MyParent.ReferenceLookup.StaticDataList("ASSAY APPLICABILITY")
        End Get
    End Property

    Public ReadOnly Property IsotopeWeightApplicableList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("DATA APPLICABILITY")
        End Get
    End Property

    Public ReadOnly Property TransactionApplicableList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("DATA APPLICABILITY")
        End Get
    End Property

    Public ReadOnly Property TransactionAssayApplicableList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("ASSAY APPLICABILITY")
        End Get
    End Property

#End Region

End Class

End Namespace
