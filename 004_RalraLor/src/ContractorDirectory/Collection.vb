Imports GalnoNix
Imports RalraLor.ReferenceLookupClasses.ReferenceLookup

Namespace ContractorDirectory
   ''' <summary>
   ''' Contractor directory entries: fax numbers, key contact and address references, and free-text
   ''' notes. Filters are translated against RIS as the key column.
   ''' </summary>
   <Serializable()> _
   Public NotInheritable Class Collection
      Inherits RalraLor.TeltaLia.Collection

#Region " Class Member Declarations "
      'none
#End Region

#Region " Class Methods & Properties "

#Region " Public Methods "

      ''' <summary>
      ''' The constructors keep no state of their own; whichever one is called, everything is set up
      ''' by the matching base constructor.
      ''' </summary>
      Public Sub New()
            MyBase.New()
      End Sub

      ''' <summary>
      ''' The audit flag goes to the base constructor unchanged. Nothing in this class reads it
      ''' again.
      ''' </summary>
      Public Sub New(ByVal p_auditFlag As Boolean)
            MyBase.New(p_auditFlag)
      End Sub

      ''' <summary>
      ''' Typed access to an entry. The base stores entries under its own Obj type, and this indexer
      ''' casts them back to this directory's Obj.
      ''' </summary>
      Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                  ' If the base holds an entry at this index that is not a ContractorDirectory
                  ' Obj, CType throws InvalidCastException.
                  Item = CType(BaseItem(index), Obj)
            End Get
      End Property


      '----Begin Property Definitions for ContractorDirectory Class
      Public Overrides ReadOnly Property TableName() As String
            Get
                  ' A constant, so every instance of this collection reports the same table name.
                  ' Renaming the table means changing this string.
                  Return "ContractorDirectory"
            End Get
      End Property
      '----End Property Definitions for ContractorDirectory Class 

#End Region

#Region " Protected Methods "
      ''' <summary>
      ''' Called with a DataRow. The row is wrapped in a new Obj, and the call then goes to the Add
      ''' overload that takes an Obj. Overload resolution picks that overload because the argument
      ''' is an Obj, so this is not a recursive call.
      ''' </summary>
      Protected Overloads Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
      End Sub

      ''' <summary>
      ''' This assumes MyBase.AddDefault appended the new entry last. RIS starts empty, and every
      ''' contact and address reference plus NCOST_IN_C starts at zero. Contract, the fax fields,
      ''' the notes and LastUpdate are left as the base set them.
      ''' </summary>
      Public Overrides Sub AddDefault()
            ' The base must run first so that the new entry already exists. The With block then
            ' reads the last entry, Count - 1. If the base appended nothing, Count - 1 would point
            ' at an earlier entry, or at -1 when the collection is empty.
            MyBase.AddDefault()
            ' Every field set below is written onto the entry just created. Clearing the key
            ' references here keeps a default entry from pointing at any existing contact or
            ' address.
            With Me.Item(Me.Count - 1)
                  .RIS = ""
                  .KeyNuclearMaterialRepresentitive = 0
                  .KeyAlternate1 = 0
                  .KeyAlternate2 = 0
                  .KeyAlternate3 = 0
                  .KeyAlternate4 = 0
                  .KeyFinancial = 0
                  .KeyClassifiedContact = 0
                  .KeyClassifiedAddress = 0
                  .KeyUnclassifiedContact = 0
                  .KeyUnclassifiedAddress = 0
                  .ClassifiedDocumentContact = 0
                  .ClassifiedDocumentAddress = 0
                  .UnclassifiedDocumentContact = 0
                  .UnclassifiedDocumentAddress = 0
                  .ClassifiedVoucherContact = 0
                  .ClassifiedVoucherAddress = 0
                  .UnclassifiedVoucherContact = 0
                  .UnclassifiedVoucherAddress = 0
                  .ClassifiedShippingContact = 0
                  .ClassifiedShippingAddress = 0
                  .UnclassifiedShippingContact = 0
                  .UnclassifiedShippingAddress = 0
                  .NCOST_IN_C = 0
            End With
      End Sub

      ''' <summary>
      ''' The base runs first. Then a fresh Obj, built without a DataRow, goes through the same Obj
      ''' overload of Add that the DataRow path uses.
      ''' </summary>
      Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            Add(New Obj)
      End Sub

      ''' <summary>
      ''' The base Clone appends the new entry, and this copies every field except RIS onto it. RIS
      ''' keeps whatever the base gave it, so the copy does not take over the source's key.
      ''' colObject must be a ContractorDirectory Obj or the cast throws.
      ''' </summary>
      Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
            ' Same ordering as AddDefault: the base appends the new entry first, so Item(Count -
            ' 1) below is the copy and not the source.
            MyBase.Clone(colObject)
            Dim newObject As Obj
            ' The source is only read from this point on. Its values are copied one by one onto
            ' the new entry, so nothing on the source changes.
            newObject = CType(colObject, Obj)
            ' Each assignment below sets one field on its own, so their order does not matter. A
            ' field added to Obj has to be added here too, or the copy keeps the value the base
            ' gave it.
            With Me.Item(Me.Count - 1)
                  .Contract = newObject.Contract
                  .CommercialFax1 = newObject.CommercialFax1
                  .Fax1Extension = newObject.Fax1Extension
                  .FTS1 = newObject.FTS1
                  .Fax1Classification = newObject.Fax1Classification
                  .CommercialFax2 = newObject.CommercialFax2
                  .Fax2Extension = newObject.Fax2Extension
                  .FTS2 = newObject.FTS2
                  .Fax2Classification = newObject.Fax2Classification
                  .FaxVerificationNumber = newObject.FaxVerificationNumber
                  .FaxVerificationExtension = newObject.FaxVerificationExtension
                  .FTSVerificationNumber = newObject.FTSVerificationNumber
                  .KeyNuclearMaterialRepresentitive = newObject.KeyNuclearMaterialRepresentitive
                  .KeyAlternate1 = newObject.KeyAlternate1
                  .KeyAlternate2 = newObject.KeyAlternate2
                  .KeyAlternate3 = newObject.KeyAlternate3
                  .KeyAlternate4 = newObject.KeyAlternate4
                  .KeyFinancial = newObject.KeyFinancial
                  .KeyClassifiedContact = newObject.KeyClassifiedContact
                  .KeyClassifiedAddress = newObject.KeyClassifiedAddress
                  .KeyUnclassifiedContact = newObject.KeyUnclassifiedContact
                  .KeyUnclassifiedAddress = newObject.KeyUnclassifiedAddress
                  .ClassifiedDocumentContact = newObject.ClassifiedDocumentContact
                  .ClassifiedDocumentAddress = newObject.ClassifiedDocumentAddress
                  .UnclassifiedDocumentContact = newObject.UnclassifiedDocumentContact
                  .UnclassifiedDocumentAddress = newObject.UnclassifiedDocumentAddress
                  .ClassifiedVoucherContact = newObject.ClassifiedVoucherContact
                  .ClassifiedVoucherAddress = newObject.ClassifiedVoucherAddress
                  .UnclassifiedVoucherContact = newObject.UnclassifiedVoucherContact
                  .UnclassifiedVoucherAddress = newObject.UnclassifiedVoucherAddress
                  .ClassifiedShippingContact = newObject.ClassifiedShippingContact
                  .ClassifiedShippingAddress = newObject.ClassifiedShippingAddress
                  .UnclassifiedShippingContact = newObject.UnclassifiedShippingContact
                  .UnclassifiedShippingAddress = newObject.UnclassifiedShippingAddress
                  ' LastUpdate is not copied; the clone is stamped with today's date, which has no
                  ' time part.
                  .LastUpdate = Today
                  ' NCOST_IN_C is copied as it stands, unlike AddDefault, which forces it to zero.
                  .NCOST_IN_C = newObject.NCOST_IN_C
                  ' The six note fields are copied as they are, text included. Only RIS and
                  ' LastUpdate on the copy differ from the source.
                  .FacilityNote = newObject.FacilityNote
                  .ContractorNote = newObject.ContractorNote
                  .FinancialNote = newObject.FinancialNote
                  .MailNote = newObject.MailNote
                  .ShippingNote = newObject.ShippingNote
                  .OtherNote = newObject.OtherNote
            End With
      End Sub

      ''' <summary>
      ''' Property names map to identically named columns. Keep this list in step with the names the
      ''' Obj properties pass to GetValue and SetValue.
      ''' </summary>
      Protected Overrides Sub InitPropertyMappings()
            ' The base mappings are registered first, and these 43 pairs are added after them.
            ' Every field that Clone copies and AddDefault resets appears here, along with RIS and
            ' LastUpdate.
            MyBase.InitPropertyMappings()
            With Me.PropertyMappings
                  ' RIS comes first in the list. It is also the key column that TranslateFilter
                  ' passes to the base.
                  .Add("RIS", "RIS")
                  .Add("Contract", "Contract")
                  .Add("CommercialFax1", "CommercialFax1")
                  .Add("Fax1Extension", "Fax1Extension")
                  .Add("FTS1", "FTS1")
                  .Add("Fax1Classification", "Fax1Classification")
                  .Add("CommercialFax2", "CommercialFax2")
                  .Add("Fax2Extension", "Fax2Extension")
                  .Add("FTS2", "FTS2")
                  .Add("Fax2Classification", "Fax2Classification")
                  .Add("FaxVerificationNumber", "FaxVerificationNumber")
                  .Add("FaxVerificationExtension", "FaxVerificationExtension")
                  .Add("FTSVerificationNumber", "FTSVerificationNumber")
                  .Add("KeyNuclearMaterialRepresentitive", "KeyNuclearMaterialRepresentitive")
                  .Add("KeyAlternate1", "KeyAlternate1")
                  .Add("KeyAlternate2", "KeyAlternate2")
                  .Add("KeyAlternate3", "KeyAlternate3")
                  .Add("KeyAlternate4", "KeyAlternate4")
                  .Add("KeyFinancial", "KeyFinancial")
                  .Add("KeyClassifiedContact", "KeyClassifiedContact")
                  .Add("KeyClassifiedAddress", "KeyClassifiedAddress")
                  .Add("KeyUnclassifiedContact", "KeyUnclassifiedContact")
                  .Add("KeyUnclassifiedAddress", "KeyUnclassifiedAddress")
                  .Add("ClassifiedDocumentContact", "ClassifiedDocumentContact")
                  .Add("ClassifiedDocumentAddress", "ClassifiedDocumentAddress")
                  .Add("UnclassifiedDocumentContact", "UnclassifiedDocumentContact")
                  .Add("UnclassifiedDocumentAddress", "UnclassifiedDocumentAddress")
                  .Add("ClassifiedVoucherContact", "ClassifiedVoucherContact")
                  .Add("ClassifiedVoucherAddress", "ClassifiedVoucherAddress")
                  .Add("UnclassifiedVoucherContact", "UnclassifiedVoucherContact")
                  .Add("UnclassifiedVoucherAddress", "UnclassifiedVoucherAddress")
                  .Add("ClassifiedShippingContact", "ClassifiedShippingContact")
                  .Add("ClassifiedShippingAddress", "ClassifiedShippingAddress")
                  .Add("UnclassifiedShippingContact", "UnclassifiedShippingContact")
                  .Add("UnclassifiedShippingAddress", "UnclassifiedShippingAddress")
                  ' LastUpdate is mapped like any other column, even though Clone overwrites it
                  ' with today's date rather than copying it.
                  .Add("LastUpdate", "LastUpdate")
                  .Add("NCOST_IN_C", "NCOST_IN_C")
                  .Add("FacilityNote", "FacilityNote")
                  .Add("ContractorNote", "ContractorNote")
                  .Add("FinancialNote", "FinancialNote")
                  .Add("MailNote", "MailNote")
                  .Add("ShippingNote", "ShippingNote")
                  .Add("OtherNote", "OtherNote")
            End With
      End Sub

      ''' <summary>
      ''' The where clause is passed to GenericLookup unchanged, and the result is cast to this
      ''' directory's Obj. If GenericLookup returns Nothing, CType gives Nothing rather than
      ''' throwing. Because the class is NotInheritable, this Protected function can only be called
      ''' from inside this class.
      ''' </summary>
      Protected Function Lookup(ByVal whereClause As String) As Obj
            Return CType(GenericLookup(whereClause), Obj)
      End Function
      ''' <summary>
      ''' A public one-argument overload. Callers give only the filter text, and the key column is
      ''' always RIS, so they cannot pick a different key.
      ''' </summary>
      Public Function TranslateFilter(ByVal filterCriteria As String) As String
            ' The filter is passed to the base translation together with "RIS". How the criteria
            ' are rewritten is decided entirely by the base method.
            Return MyBase.TranslateFilter(filterCriteria, "RIS")
      End Function
#End Region

#End Region

   End Class

End Namespace
