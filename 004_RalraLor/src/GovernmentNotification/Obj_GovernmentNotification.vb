' Maps rows of the GovernmentNotification table to typed notification records holding references,
' dates, RIS codes, material and chemical details and weights. Collection names the table, maps
' each property to its column and wraps each DataRow in an Obj. It also fills default, empty and
' cloned entries on its last item and lazily builds the two-entry list of generated-flag choices.
' Obj trims and upper-cases text on the way in. It reaches its parent collection through MyParent
' to offer lookup lists for action codes, countries, generated flags and the shipper and receiver
' RIS.
Option Strict Off
Option Explicit On

Imports LSBase
Imports LSBase.Extensions
Imports LSAccess
Imports GalnoNix

Namespace GovernmentNotification

	Public NotInheritable Class Collection
		Inherits RalraLor.TeltaLia.Collection
		Public Sub New()
		End Sub
		Public Sub New(p_auditFlag as Boolean)
			MyBase.New(p_auditFlag)
		End Sub
		
		#Region "Class Level Variable Declarations"
		''' <summary>
		''' Cache for GeneratedFlags; it stays Nothing until the first read.
		''' </summary>
		Private mvarGeneratedFlags As ValueItem.Collection
		#End Region
		
		#Region "Class Level Property Declarations"
		''' <summary>
		''' Built on the first read and reused afterwards. One entry pairs " " with an empty
		''' description and the other pairs "G" with "Generated". The list reports problems into
		''' this collection's Errors.
		''' </summary>
		Public ReadOnly Property GeneratedFlags() As ValueItem.Collection
			Get
				If mvarGeneratedFlags Is Nothing Then
					mvarGeneratedFlags = New ValueItem.Collection()
					With mvarGeneratedFlags
						.Errors = Errors
						.Add(" ", "")
						.Add("G", "Generated")
					End With
				End If
				Return mvarGeneratedFlags
			End Get
		End Property
		#End Region
		
		Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
			Get
				Return CType(BaseItem(index), Obj)
			End Get
		End Property
		
		Public Overrides ReadOnly Property TableName() As String
			Get
				Return "GovernmentNotification"
			End Get
		End Property
		
		''' <summary>
		''' Wraps each DataRow in an Obj, so rows that are read back are reached through the typed
		''' properties.
		''' </summary>
		Protected Overrides Sub Add(ByVal row As DataRow)
			MyBase.Add(New Obj(row))
		End Sub
		
		''' <summary>
		''' Relies on the base step having appended the new entry, then sets that last item's
		''' GovernmentNotification to an empty string.
		''' </summary>
		Public Overrides Sub AddDefault()
			MyBase.AddDefault()
			With Item(Count - 1)
				.GovernmentNotification = ""
			End With
		End Sub
		
		Public Overrides Sub AddNullEntry()
			MyBase.AddNullEntry()
			' After the base step, appends an Obj built without a DataRow.
			Add(New Obj())
		End Sub
		
		''' <summary>
		''' The base clone appends the target entry first, and the fields are copied onto Item(Count
		''' - 1). colObject must be a GovernmentNotification Obj, or the CType raises
		''' InvalidCastException. Text fields pass through the target's setters again, so they stay
		''' trimmed and upper-case.
		''' </summary>
		Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
			MyBase.Clone(colObject)
			
			Dim sourceObject As Obj = CType(colObject, Obj)
			With Item(Count - 1)
				.Country = sourceObject.Country
				.NotificationNumber = sourceObject.NotificationNumber
				.LicenseNumber = sourceObject.LicenseNumber
				.USReference = sourceObject.USReference
				.ESAReference = sourceObject.ESAReference
				.ActivityDate = sourceObject.ActivityDate
				.GovtBatchNumber = sourceObject.GovtBatchNumber
				.MaterialCategory = sourceObject.MaterialCategory
				.Mass = sourceObject.Mass
				.ChemicalForm = sourceObject.ChemicalForm
				.ThirdfPartyObligations = sourceObject.ThirdfPartyObligations
				.ProcessDate = sourceObject.ProcessDate
				.ShipperRIS = sourceObject.ShipperRIS
				.ReceiverRIS = sourceObject.ReceiverRIS
				.TransferNumber = sourceObject.TransferNumber
				.CorrectionNumber = sourceObject.CorrectionNumber
				.ActionCode = sourceObject.ActionCode
				.GeneratedFlag = sourceObject.GeneratedFlag
				.ChemicalCode = sourceObject.ChemicalCode
				.ChemicalName = sourceObject.ChemicalName
				.MaterialCode = sourceObject.MaterialCode
				.MaterialName = sourceObject.MaterialName
				.ElementWeight = sourceObject.ElementWeight
				.ElementUnit = sourceObject.ElementUnit
				.IsotopeWeight = sourceObject.IsotopeWeight
				.IsotopeUnit = sourceObject.IsotopeUnit
				.ObligationCountry = sourceObject.ObligationCountry
			End With
		End Sub
		
		''' <summary>
		''' Property and column names are identical in every pair, ThirdfPartyObligations included,
		''' so renaming either side means changing the pair.
		''' </summary>
		Protected Overrides Sub InitPropertyMappings()
			MyBase.InitPropertyMappings()
			
			With PropertyMappings
				.Add("GovernmentNotification", "GovernmentNotification")
				.Add("Country", "Country")
				.Add("NotificationNumber", "NotificationNumber")
				.Add("LicenseNumber", "LicenseNumber")
				.Add("USReference", "USReference")
				.Add("ESAReference", "ESAReference")
				.Add("ActivityDate", "ActivityDate")
				.Add("GovtBatchNumber", "GovtBatchNumber")
				.Add("MaterialCategory", "MaterialCategory")
				.Add("Mass", "Mass")
				.Add("ChemicalForm", "ChemicalForm")
				.Add("ThirdfPartyObligations", "ThirdfPartyObligations")
				.Add("ProcessDate", "ProcessDate")
				.Add("ShipperRIS", "ShipperRIS")
				.Add("ReceiverRIS", "ReceiverRIS")
				.Add("TransferNumber", "TransferNumber")
				.Add("CorrectionNumber", "CorrectionNumber")
				.Add("ActionCode", "ActionCode")
				.Add("GeneratedFlag", "GeneratedFlag")
				.Add("ChemicalCode", "ChemicalCode")
				.Add("ChemicalName", "ChemicalName")
				.Add("MaterialCode", "MaterialCode")
				.Add("MaterialName", "MaterialName")
				.Add("ElementWeight", "ElementWeight")
				.Add("ElementUnit", "ElementUnit")
				.Add("IsotopeWeight", "IsotopeWeight")
				.Add("IsotopeUnit", "IsotopeUnit")
				.Add("ObligationCountry", "ObligationCountry")
			End With
		End Sub
		
		''' <summary>
		''' Runs GenericLookup with the given where clause and casts the match to Obj. A Nothing
		''' result passes through as Nothing.
		''' </summary>
		Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
			Return CType(GenericLookup(whereClause), Obj)
		End Function
		
		Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
			' The base translation is given GovernmentNotification as this table's key column.
			Return MyBase.TranslateFilter(filterCriteria, "GovernmentNotification")
		End Function
		
	End Class 
	
	Public NotInheritable Class Obj
		Inherits RalraLor.TeltaLia.Obj
		
		Public Sub New(ByVal row As DataRow)
			MyBase.New(row)
		End Sub
		
		Public Sub New()
			MyBase.New()
		End Sub
		
		Public Property GovernmentNotification() As String
			Get
				' Returns the stored text as is; Convert.ToString yields an empty string for
				' Nothing or DBNull.
				Return Convert.ToString(GetValue("GovernmentNotification"))
			End Get
			Set (value As String)
				' Trim runs before ToUpper, so " ab-12 " is stored as "AB-12". Trim on Nothing
				' raises NullReferenceException, so callers must pass at least an empty string.
				SetValue("GovernmentNotification", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property Country() As String
			Get
				Return Convert.ToString(GetValue("Country"))
			End Get
			Set (value As String)
				SetValue("Country", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property NotificationNumber() As String
			Get
				Return Convert.ToString(GetValue("NotificationNumber"))
			End Get
			Set (value As String)
				SetValue("NotificationNumber", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property LicenseNumber() As String
			Get
				Return Convert.ToString(GetValue("LicenseNumber"))
			End Get
			Set (value As String)
				SetValue("LicenseNumber", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property USReference() As String
			Get
				Return Convert.ToString(GetValue("USReference"))
			End Get
			Set (value As String)
				SetValue("USReference", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ESAReference() As String
			Get
				Return Convert.ToString(GetValue("ESAReference"))
			End Get
			Set (value As String)
				SetValue("ESAReference", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ActivityDate() As DateTime
			Get
				' Null handling in both directions is left to Utility.EvalDateForNull on read and
				' Utility.TranslateToNull on write.
				Return Utility.EvalDateForNull(GetValue("ActivityDate"))
			End Get
			Set (value As DateTime)
				SetValue("ActivityDate", Utility.TranslateToNull(value))
			End Set
		End Property
		
		Public Property GovtBatchNumber() As String
			Get
				Return Convert.ToString(GetValue("GovtBatchNumber"))
			End Get
			Set (value As String)
				SetValue("GovtBatchNumber", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property MaterialCategory() As String
			Get
				Return Convert.ToString(GetValue("MaterialCategory"))
			End Get
			Set (value As String)
				SetValue("MaterialCategory", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property Mass() As String
			Get
				Return Convert.ToString(GetValue("Mass"))
			End Get
			Set (value As String)
				SetValue("Mass", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ChemicalForm() As String
			Get
				Return Convert.ToString(GetValue("ChemicalForm"))
			End Get
			Set (value As String)
				SetValue("ChemicalForm", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ThirdfPartyObligations() As String
			Get
				Return Convert.ToString(GetValue("ThirdfPartyObligations"))
			End Get
			Set (value As String)
				SetValue("ThirdfPartyObligations", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ProcessDate() As Integer
			Get
				' Held as an Integer; Convert.ToInt32 gives 0 for Nothing and raises
				' InvalidCastException for DBNull.
				Return Convert.ToInt32(GetValue("ProcessDate"))
			End Get
			Set (value As Integer)
				SetValue("ProcessDate", value)
			End Set
		End Property
		
		Public Property ShipperRIS() As String
			Get
				Return Convert.ToString(GetValue("ShipperRIS"))
			End Get
			Set (value As String)
				SetValue("ShipperRIS", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ReceiverRIS() As String
			Get
				Return Convert.ToString(GetValue("ReceiverRIS"))
			End Get
			Set (value As String)
				SetValue("ReceiverRIS", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property TransferNumber() As String
			Get
				Return Convert.ToString(GetValue("TransferNumber"))
			End Get
			Set (value As String)
				SetValue("TransferNumber", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property CorrectionNumber() As String
			Get
				Return Convert.ToString(GetValue("CorrectionNumber"))
			End Get
			Set (value As String)
				SetValue("CorrectionNumber", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ActionCode() As String
			Get
				Return Convert.ToString(GetValue("ActionCode"))
			End Get
			Set (value As String)
				SetValue("ActionCode", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property GeneratedFlag() As String
			Get
				Return Convert.ToString(GetValue("GeneratedFlag"))
			End Get
			Set (value As String)
				' Stored trimmed and upper-cased, so "g" becomes "G" and matches the "G" key in
				' GeneratedFlags.
				SetValue("GeneratedFlag", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ChemicalCode() As String
			Get
				Return Convert.ToString(GetValue("ChemicalCode"))
			End Get
			Set (value As String)
				SetValue("ChemicalCode", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ChemicalName() As String
			Get
				Return Convert.ToString(GetValue("ChemicalName"))
			End Get
			Set (value As String)
				SetValue("ChemicalName", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property MaterialCode() As String
			Get
				Return Convert.ToString(GetValue("MaterialCode"))
			End Get
			Set (value As String)
				SetValue("MaterialCode", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property MaterialName() As String
			Get
				Return Convert.ToString(GetValue("MaterialName"))
			End Get
			Set (value As String)
				SetValue("MaterialName", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ElementWeight() As Integer
			Get
				' Whole numbers only; the value is written unchanged and read back through
				' Convert.ToInt32.
				Return Convert.ToInt32(GetValue("ElementWeight"))
			End Get
			Set (value As Integer)
				SetValue("ElementWeight", value)
			End Set
		End Property
		
		Public Property ElementUnit() As String
			Get
				Return Convert.ToString(GetValue("ElementUnit"))
			End Get
			Set (value As String)
				SetValue("ElementUnit", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property IsotopeWeight() As Integer
			Get
				Return Convert.ToInt32(GetValue("IsotopeWeight"))
			End Get
			Set (value As Integer)
				SetValue("IsotopeWeight", value)
			End Set
		End Property
		
		Public Property IsotopeUnit() As String
			Get
				Return Convert.ToString(GetValue("IsotopeUnit"))
			End Get
			Set (value As String)
				SetValue("IsotopeUnit", Value.Trim.ToUpper)
			End Set
		End Property
		
		Public Property ObligationCountry() As String
			Get
				Return Convert.ToString(GetValue("ObligationCountry"))
			End Get
			Set (value As String)
				SetValue("ObligationCountry", Value.Trim.ToUpper)
			End Set
		End Property
		
		#Region "Parent Reference"
		''' <summary>
		''' Casts the inherited Parent to this namespace's Collection. CType raises
		''' InvalidCastException if the parent is another collection type. A Nothing parent yields
		''' Nothing, and the list properties below then raise NullReferenceException.
		''' </summary>
		Friend ReadOnly Property MyParent() As Collection
			Get
				Return CType(Parent,Collection)
			End Get
		End Property
		#End Region
		
		#Region "Related Collection"
        ''' <summary>
        ''' Choices for ActionCode come from the "ACTION CODES" static data list held by the
        ''' parent's ReferenceLookup.
        ''' </summary>
        Public ReadOnly Property ActionCodeList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ACTION CODES")
            End Get
        End Property
		
        Public ReadOnly Property CountryList() As RalraLor.StaticData.Collection
            Get
                ' Country choices come from the "OBLGD COUNTRY RIS" static data list in the
                ' parent's ReferenceLookup.
                Return MyParent.ReferenceLookup.StaticDataList("OBLGD COUNTRY RIS")
            End Get
        End Property
		
        Public ReadOnly Property GeneratedFlagList() As ValueItem.Collection
            Get
                ' Returns the parent's cached flag list, which is built on first use.
                Return MyParent.GeneratedFlags
            End Get
        End Property
		
        ''' <summary>
        ''' ReceiverRISList and ShipperRISList both return the same RIS collection from the parent's
        ''' ReferenceLookup.
        ''' </summary>
        Public ReadOnly Property ReceiverRISList() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property
		
        Public ReadOnly Property ShipperRISList() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property
		
		#End Region
	End Class 
	
End Namespace
