' Loads and edits INMTSMaterial rows that belong to one InternationalNuclearMaterialTracking
' record. The Collection wraps each DataRow in an Obj and limits its query to the parent's INMTSID
' through ParentCriteria. AddDefault stamps each new row with a fresh ID and the parent's keys,
' and Clone copies the data columns. The parent record's Clone calls AddDefault and then Clone on
' this collection for each child, so the two calls must come in that order. Obj exposes the
' columns as typed properties over GetValue and SetValue.
Namespace INMTSMaterial
Public NotInheritable Class Collection
	Inherits TeltaLia.Collection
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	Public Sub New(ByVal p_auditFlag As Boolean)
		MyBase.New(p_auditFlag)
	End Sub
	
	Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
		Get
			Return CType(BaseItem(index), Obj)
		End Get
	End Property
	
	Public Overrides ReadOnly Property TableName() As String
		Get
			Return "INMTSMaterial"
		End Get
	End Property
	
	''' <summary>
	''' With no parent this uses the base criteria. For an audit table it matches the parent key
	''' inside the KeyFields text. For example, INMTSID 42 matches the INMTSID field name and '=42'
	''' at the end of the text or followed by the ; of the next key.
	''' </summary>
	Public Overrides ReadOnly Property ParentCriteria() As String
		Get
			' With no parent object, the base class decides the criteria.
			If ParentAuthorityIdentity Is Nothing Then
				Return MyBase.ParentCriteria
			Else
				With ParentAuthorityIdentity
					If AUDIT_FLAG Then
						Return "(" & DataFieldName("KeyFields") & " Like '%" & DataFieldName("INMTSID") & "=" & CStr(.INMTSID) & "' Or " & DataFieldName("KeyFields") & " Like '%" & DataFieldName("INMTSID") & "=" & CStr(.INMTSID) & ";%')"
					Else
                        ' Outside audit tables INMTSID is compared as a column, so INMTSID 42
                        ' gives "INMTSID = 42", using the field name that DataFieldName returns.
                        Return DataFieldName("INMTSID") & " = " & .INMTSID.ToString()
                    End If
				End With
			End If
		End Get
	End Property
	
	''' <summary>
	''' This is a typed view of the base ParentObject, and the cast throws if ParentObject holds any
	''' other type.
	''' </summary>
	Friend Property ParentAuthorityIdentity() As InternationalNuclearMaterialTracking.Obj
		Get
			Return CType(ParentObject, InternationalNuclearMaterialTracking.Obj)
		End Get
		Set(ByVal Value As InternationalNuclearMaterialTracking.Obj)
			ParentObject = Value
		End Set
	End Property
	
	Protected Overrides Sub Add(ByVal row As DataRow)
		' Each row read from the table is wrapped in a new Obj, so the indexer and Clone can cast
		' items back to Obj.
		MyBase.Add(New Obj(row))
	End Sub
	
	Public Overrides Sub AddDefault()
		Dim newObj As Obj
		
		' The base call appends the new row, so Item(Count - 1) is the row just created.
		MyBase.AddDefault()
		newObj = Item(Count - 1)
        ' MaxID is read through the base collection type rather than an instance, so every
        ' collection draws new keys from the same member.
        newObj.INMTSMaterialID = ObvoTix.Base.BaseCollection.MaxID
        ' Both parent keys are copied here, which throws if no parent is set, because
        ' ParentAuthorityIdentity is then Nothing.
        newObj.INMTSID = ParentAuthorityIdentity.INMTSID
		newObj.AuthorityIdentity = ParentAuthorityIdentity.AuthorityIdentity
		newObj.DuplicateNumber = 0
		' The weight columns start at zero instead of null because their getters use
		' Convert.ToDecimal, which throws on DBNull.
		newObj.ElementWeight = Decimal.Zero
        newObj.IsotopeWeight = Decimal.Zero
        newObj.WeightPercent = Decimal.Zero
		newObj = Nothing
	End Sub
	
	Public Overrides Sub AddNullEntry()
		' The base adds its null entry first, then an empty Obj is appended through the base Add.
		MyBase.AddNullEntry()
		MyBase.Add(New Obj)
	End Sub
	
	Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
		' The copy lands on Item(Count - 1), the row that the parent's Clone has just created with
		' AddDefault. The ID and parent key columns keep the values AddDefault gave them, so the
		' copy belongs to the new parent.
		MyBase.Clone(colObject)
		
		Dim source As Obj = CType(colObject, Obj)
		Dim target As Obj = Item(Count - 1)
		
		target.DuplicateNumber = source.DuplicateNumber
		target.XCLINE_NUMB = source.XCLINE_NUMB
		target.MaterialType = source.MaterialType
		target.ElementWeight = source.ElementWeight
        target.WeightPercent = source.WeightPercent
        target.IsotopeWeight = source.IsotopeWeight
		target.PurposeCode = source.PurposeCode
		
		target = Nothing
	End Sub

	
	Protected Overrides Sub InitPropertyMappings()
		MyBase.InitPropertyMappings()
		' Property names and column names are identical in these mappings.
		With PropertyMappings
			Call .Add("INMTSMaterialID", "INMTSMaterialID")
			Call .Add("INMTSID", "INMTSID")
			Call .Add("AuthorityIdentity", "AuthorityIdentity")
			Call .Add("DuplicateNumber", "DuplicateNumber")
			Call .Add("XCLINE_NUMB", "XCLINE_NUMB")
			Call .Add("MaterialType", "MaterialType")
			Call .Add("ElementWeight", "ElementWeight")
			Call .Add("WeightPercent", "WeightPercent")
			Call .Add("IsotopeWeight", "IsotopeWeight")
			Call .Add("PurposeCode", "PurposeCode")
		End With
	End Sub
	
	Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
		Return CType(GenericLookup(whereClause), Obj)
	End Function
	
	Public Function TranslateFilter(ByVal filterCriteria As String) As String
		' "AuthorityIdentity" is passed to the base TranslateFilter as the key column, while the
		' parent collection passes "INMTSID".
		Return MyBase.TranslateFilter(filterCriteria, "AuthorityIdentity")
	End Function
End Class

''' <summary>
''' Column-backed properties for one material row, with every read and write going through the base
''' GetValue and SetValue.
''' </summary>
Public NotInheritable Class Obj
	Inherits TeltaLia.Obj
	
	Public Sub New(ByVal row As DataRow)
		MyBase.New(row)
	End Sub
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	Public Property INMTSMaterialID() As Integer
		Get
			INMTSMaterialID = Convert.ToInt32(GetValue("INMTSMaterialID"))
		End Get
		Set(ByVal value As Integer)
			SetValue("INMTSMaterialID", value)
		End Set
	End Property
	
	Public Property INMTSID() As Integer
		Get
			INMTSID = Convert.ToInt32(GetValue("INMTSID"))
		End Get
		Set(ByVal value As Integer)
			SetValue("INMTSID", value)
		End Set
	End Property
	
	Public Property AuthorityIdentity() As String
		Get
            AuthorityIdentity = Convert.ToString(GetValue("AuthorityIdentity"))
		End Get
		Set(ByVal value As String)
			SetValue("AuthorityIdentity", value.Trim.ToUpper)
		End Set
	End Property
	
	Public Property DuplicateNumber() As Integer
		Get
			DuplicateNumber = Convert.ToInt32(GetValue("DuplicateNumber"))
		End Get
		Set(ByVal value As Integer)
			SetValue("DuplicateNumber", value)
		End Set
	End Property
	
	Public Property XCLINE_NUMB() As String
		Get
            XCLINE_NUMB = Convert.ToString(GetValue("XCLINE_NUMB"))
		End Get
		Set(ByVal value As String)
			SetValue("XCLINE_NUMB", value.Trim.ToUpper)
		End Set
	End Property
	
	Public Property MaterialType() As String
		Get
			MaterialType = Convert.ToString(GetValue("MaterialType"))
		End Get
		Set(ByVal value As String)
			SetValue("MaterialType", value.Trim.ToUpper)
		End Set
	End Property
	
	Public Property ElementWeight() As Decimal
		Get
			' Convert.ToDecimal throws on DBNull, which is why AddDefault seeds all three weight
			' columns with zero.
			ElementWeight = Convert.ToDecimal(GetValue("ElementWeight"))
		End Get
		Set(ByVal value As Decimal)
			SetValue("ElementWeight", value)
		End Set
	End Property
	
	Public Property WeightPercent() As Decimal
		Get
			WeightPercent = Convert.ToDecimal(GetValue("WeightPercent"))
		End Get
		Set(ByVal value As Decimal)
			SetValue("WeightPercent", value)
		End Set
	End Property

    Public Property IsotopeWeight() As Decimal
        Get
            IsotopeWeight = Convert.ToDecimal(GetValue("IsotopeWeight"))
        End Get
        Set(ByVal value As Decimal)
            SetValue("IsotopeWeight", value)
        End Set
    End Property

	Public Property PurposeCode() As String
		Get
			PurposeCode = Convert.ToString(GetValue("PurposeCode"))
		End Get
		Set(ByVal value As String)
			SetValue("PurposeCode", value.Trim.ToUpper)
		End Set
	End Property
	
	Public ReadOnly Property MaterialTypeList() As MaterialType.Collection
		Get
			' Material types come from the parent's ReferenceLookup, so this property depends on
			' the object's parent.
			Return MyParent.ReferenceLookup.MaterialTypes
		End Get
	End Property
	
	Public ReadOnly Property PurposeCodeList() As StaticData.Collection
		Get
			' Reads the static data group "PURPOSE CODE" from the same parent lookup.
			Return MyParent.ReferenceLookup.StaticDataList("PURPOSE CODE")
		End Get
	End Property
End Class
End Namespace
