' Wraps one RIS record held by the TeltaLia.Obj base and exposes each column as a typed property
' that reads through GetValue and writes through SetValue. String setters trim and upper-case
' their input before storing it. Integer properties convert the stored value on every read. Clone
' builds a new, separate Obj by routing every property back through those setters. The read-only
' List properties get the choices for a coded field from the parent's ReferenceLookup, looked up
' by a named static-data key, so they dereference MyParent each time they are read.
Imports LSBase
Imports CyviLioHandler
Imports RalraLor.TeltaLia
Imports System.ComponentModel

Namespace RIS
    ''' <summary>
    ''' Declared NotInheritable and has no fields of its own; every value lives in the base store,
    ''' keyed by the column name passed to GetValue and SetValue.
    ''' </summary>
    Public NotInheritable Class Obj
        Inherits TeltaLia.Obj

        ''' <summary>
        ''' Hands the DataRow to the base constructor; the properties below then read and write
        ''' through the base rather than touching the row directly.
        ''' </summary>
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub
        ''' <summary>
        ''' Creates an empty record; Clone uses this form and then fills in every property.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#Region " Properties "
        ''' <summary>
        ''' RIS is the code that other tables in this document key on, for example the RIS = '...'
        ''' filter built by RISAuthorizedMaterialType.Collection.
        ''' </summary>
        Public Property RIS() As String
            Get
                ' This is the only getter that trims on read, so a stored "ABC  " comes back as
                ' "ABC"; the other string getters return what is stored. Convert.ToString gives ""
                ' for Nothing or DBNull, so the getter never returns Nothing.
                Return Convert.ToString(GetValue("RIS")).Trim
            End Get
            Set(ByVal Value As String)
                ' Input " abc " is stored as "ABC". Because Trim is called on Value, assigning
                ' Nothing raises NullReferenceException, so a blank must be passed as "". Every
                ' string setter below follows the same rule.
                SetValue("RIS", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' Unlike RIS, this getter does not trim, so any padding held by the store is returned as
        ''' is; the setter still trims and upper-cases.
        ''' </summary>
        Public Property Name() As String
            Get
                Return Convert.ToString(GetValue("Name"))
            End Get
            Set(ByVal Value As String)
                SetValue("Name", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' Integer properties convert on read with Convert.ToInt32: Nothing gives 0 and a numeric
        ''' string such as "3" gives 3, but DBNull or non-numeric text throws. That failure also
        ''' happens inside Clone, because Clone reads every property.
        ''' </summary>
        Public Property ClassificationLevelTransaction() As Integer
            Get
                Return Convert.ToInt32(GetValue("ClassificationLevelTransaction"))
            End Get
            Set(ByVal Value As Integer)
                ' The integer is stored exactly as given, with no check against
                ' ClassificationLevelTransactionList.
                SetValue("ClassificationLevelTransaction", Value)
            End Set
        End Property
        Public Property ClassificationLevelInventory() As Integer
            Get
                Return Convert.ToInt32(GetValue("ClassificationLevelInventory"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("ClassificationLevelInventory", Value)
            End Set
        End Property
        Public Property ClassificationLevelMaterialBalance() As Integer
            Get
                Return Convert.ToInt32(GetValue("ClassificationLevelMaterialBalance"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("ClassificationLevelMaterialBalance", Value)
            End Set
        End Property
        Public Property XNRCRegion() As Integer
            Get
                Return Convert.ToInt32(GetValue("XNRCRegion"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("XNRCRegion", Value)
            End Set
        End Property
        Public Property OperationType() As String
            Get
                Return Convert.ToString(GetValue("OperationType"))
            End Get
            Set(ByVal Value As String)
                SetValue("OperationType", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Category() As String
            Get
                Return Convert.ToString(GetValue("Category"))
            End Get
            Set(ByVal Value As String)
                SetValue("Category", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property RISType() As String
            Get
                Return Convert.ToString(GetValue("RISType"))
            End Get
            Set(ByVal Value As String)
                SetValue("RISType", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' XReceiptCode and XRemovalCode have no list property here, so nothing in this class
        ''' limits their values.
        ''' </summary>
        Public Property XReceiptCode() As Integer
            Get
                Return Convert.ToInt32(GetValue("XReceiptCode"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("XReceiptCode", Value)
            End Set
        End Property
        Public Property XRemovalCode() As Integer
            Get
                Return Convert.ToInt32(GetValue("XRemovalCode"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("XRemovalCode", Value)
            End Set
        End Property
        Public Property XResponsibleInspection() As Integer
            Get
                Return Convert.ToInt32(GetValue("XResponsibleInspection"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("XResponsibleInspection", Value)
            End Set
        End Property
        ''' <summary>
        ''' The value is stored as an upper-cased string; XAssociatedFieldOfficeList supplies the
        ''' FieldOffice choices for it.
        ''' </summary>
        Public Property XAssociatedFieldOffice() As String
            Get
                Return Convert.ToString(GetValue("XAssociatedFieldOffice"))
            End Get
            Set(ByVal Value As String)
                SetValue("XAssociatedFieldOffice", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property StatusInventory() As String
            Get
                Return Convert.ToString(GetValue("StatusInventory"))
            End Get
            Set(ByVal Value As String)
                SetValue("StatusInventory", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property StatusTransaction() As String
            Get
                Return Convert.ToString(GetValue("StatusTransaction"))
            End Get
            Set(ByVal Value As String)
                SetValue("StatusTransaction", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property XFinancialOrginazation() As String
            Get
                Return Convert.ToString(GetValue("XFinancialOrginazation"))
            End Get
            Set(ByVal Value As String)
                SetValue("XFinancialOrginazation", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property XFieldBurialSite() As String
            Get
                Return Convert.ToString(GetValue("XFieldBurialSite"))
            End Get
            Set(ByVal Value As String)
                SetValue("XFieldBurialSite", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property ShortName() As String
            Get
                Return Convert.ToString(GetValue("ShortName"))
            End Get
            Set(ByVal Value As String)
                SetValue("ShortName", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property City() As String
            Get
                Return Convert.ToString(GetValue("City"))
            End Get
            Set(ByVal Value As String)
                SetValue("City", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property StateCode() As String
            Get
                Return Convert.ToString(GetValue("StateCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("StateCode", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Zip() As String
            Get
                Return Convert.ToString(GetValue("Zip"))
            End Get
            Set(ByVal Value As String)
                SetValue("Zip", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property XLiscenseCode() As String
            Get
                Return Convert.ToString(GetValue("XLiscenseCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("XLiscenseCode", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property IAEAMBA() As String
            Get
                Return Convert.ToString(GetValue("IAEAMBA"))
            End Get
            Set(ByVal Value As String)
                SetValue("IAEAMBA", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property IAEACountry() As String
            Get
                Return Convert.ToString(GetValue("IAEACountry"))
            End Get
            Set(ByVal Value As String)
                SetValue("IAEACountry", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property XCostRIS() As String
            Get
                Return Convert.ToString(GetValue("XCostRIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("XCostRIS", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' Coordinates are kept as text, so there is no numeric parsing or range check: "-81.5 " is
        ''' stored as "-81.5", and any letters are upper-cased.
        ''' </summary>
        Public Property Xlongitude() As String
            Get
                Return Convert.ToString(GetValue("Xlongitude"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xlongitude", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Xlatitude() As String
            Get
                Return Convert.ToString(GetValue("Xlatitude"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xlatitude", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Country() As String
            Get
                Return Convert.ToString(GetValue("Country"))
            End Get
            Set(ByVal Value As String)
                SetValue("Country", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' Also stored as text: "  1985" is stored as "1985", and non-numeric entries are accepted.
        ''' </summary>
        Public Property Xyearinoperation() As String
            Get
                Return Convert.ToString(GetValue("Xyearinoperation"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xyearinoperation", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Xstatus() As String
            Get
                Return Convert.ToString(GetValue("Xstatus"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xstatus", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Xoutputcapacity() As String
            Get
                Return Convert.ToString(GetValue("Xoutputcapacity"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xoutputcapacity", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Xdimensioncode() As String
            Get
                Return Convert.ToString(GetValue("Xdimensioncode"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xdimensioncode", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Xplanttype() As String
            Get
                Return Convert.ToString(GetValue("Xplanttype"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xplanttype", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' Free-text notes are upper-cased like every other string, so mixed case is lost: "See
        ''' file" is stored as "SEE FILE".
        ''' </summary>
        Public Property GeneralNotes() As String
            Get
                Return Convert.ToString(GetValue("GeneralNotes"))
            End Get
            Set(ByVal Value As String)
                SetValue("GeneralNotes", Value.Trim.ToUpper)
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Returns a new Obj with every property copied, so a property added to this class must
        ''' also be added here or copies will lose it. Each value is read through a getter and then
        ''' written through a setter, so strings are trimmed and upper-cased again. The shown code
        ''' assigns no parent to the copy.
        ''' </summary>
        Public Function Clone() As Obj
            ' Assigning to the function name sets the return value; the With block below fills in
            ' that same instance.
            Clone = New Obj
            With Clone
                ' Reads this instance's RIS, already trimmed, and writes it through the copy's
                ' setter.
                .RIS = RIS
                .Name = Name
                .ClassificationLevelTransaction = ClassificationLevelTransaction
                .ClassificationLevelInventory = ClassificationLevelInventory
                .ClassificationLevelMaterialBalance = ClassificationLevelMaterialBalance
                .XNRCRegion = XNRCRegion
                .OperationType = OperationType
                .Category = Category
                .RISType = RISType
                .XReceiptCode = XReceiptCode
                .XRemovalCode = XRemovalCode
                .XResponsibleInspection = XResponsibleInspection
                .XAssociatedFieldOffice = XAssociatedFieldOffice
                .StatusInventory = StatusInventory
                .StatusTransaction = StatusTransaction
                .XFinancialOrginazation = XFinancialOrginazation
                .XFieldBurialSite = XFieldBurialSite
                .ShortName = ShortName
                .City = City
                .StateCode = StateCode
                .Zip = Zip
                .XLiscenseCode = XLiscenseCode
                .IAEAMBA = IAEAMBA
                .IAEACountry = IAEACountry
                .XCostRIS = XCostRIS
                .Xlongitude = Xlongitude
                .Xlatitude = Xlatitude
                .Country = Country
                .Xyearinoperation = Xyearinoperation
                .Xstatus = Xstatus
                .Xoutputcapacity = Xoutputcapacity
                .Xdimensioncode = Xdimensioncode
                .Xplanttype = Xplanttype
                .GeneralNotes = GeneralNotes
            End With
        End Function

#Region "Objects, Collections, and enumerators"
#Region "Collections"

#Region "Code Collections"

        ''' <summary>
        ''' Each code list asks the parent's ReferenceLookup for a static-data set by key. Reading
        ''' one on an Obj whose MyParent is Nothing fails with NullReferenceException.
        ''' </summary>
        Public ReadOnly Property CategoryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("RIS CATEGORY")
            End Get
        End Property
        ''' <summary>
        ''' All three classification lists use the key "CLASSIFICATION NEW", so the transaction,
        ''' inventory and material-balance levels draw on one set of codes.
        ''' </summary>
        Public ReadOnly Property ClassificationLevelInventoryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property
        Public ReadOnly Property ClassificationLevelMaterialBalanceList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property
        Public ReadOnly Property ClassificationLevelTransactionList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property
        ''' <summary>
        ''' CountryList and IAEACountryList use different keys, so Country and IAEACountry take
        ''' their codes from separate sets.
        ''' </summary>
        Public ReadOnly Property CountryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
            End Get
        End Property
        Public ReadOnly Property IAEACountryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("IAEA COUNTRY CODES")
            End Get
        End Property
        Public ReadOnly Property OperationTypeList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("FACILITY OPERATION")
            End Get
        End Property
        Public ReadOnly Property RISTypeList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("RIS TYPE")
            End Get
        End Property
        Public ReadOnly Property StateCodeList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("STATE ABBREVIATIONS")
            End Get
        End Property
        ''' <summary>
        ''' The inventory and transaction status lists come from two different keys, so their codes
        ''' are kept apart.
        ''' </summary>
        Public ReadOnly Property StatusInventoryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("COEI_MSR RPT STATUS")
            End Get
        End Property
        Public ReadOnly Property StatusTransactionList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("TRANSACT RPT STATUS")
            End Get
        End Property

#End Region
#Region "Other Object Collections"

        ''' <summary>
        ''' Field offices come from ReferenceLookup.FieldOffices as a FieldOffice collection rather
        ''' than from a static-data list, which is why the return type differs from the lists above.
        ''' </summary>
        Public ReadOnly Property XAssociatedFieldOfficeList() As RalraLor.FieldOffice.Collection
            Get
                Return MyParent.ReferenceLookup.FieldOffices
            End Get
        End Property

#End Region

#End Region
#End Region

    End Class
End Namespace
