' Loads and edits INMTSOriginationIntermediateRIS rows under one
' InternationalNuclearMaterialTracking record, built the same way as the material child
' collection. ParentCriteria limits queries to the parent's INMTSID. AddDefault stamps a new row
' with a fresh ID, the parent's keys and zero counters. Clone copies RIS, Type, OrderBy and
' DuplicateNumber onto the last row, so the parent's Clone calls AddDefault here before each
' Clone. Obj maps each column to a typed property and trims and uppercases text.
Namespace INMTSOriginationIntermediateRIS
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
            Return "INMTSOriginationIntermediateRIS"
		End Get
	End Property
	
	Public Overrides ReadOnly Property ParentCriteria() As String
		Get
			If ParentAuthorityIdentity Is Nothing Then
				Return MyBase.ParentCriteria
			Else
				With ParentAuthorityIdentity
					If AUDIT_FLAG Then
						' Audit tables keep the key inside the KeyFields text, so two LIKE
						' patterns match INMTSID either as a key followed by a semicolon or at the
						' end. With INMTSID 7 and unchanged field names this gives "(KeyFields
						' Like '%INMTSID=7;%' Or KeyFields Like '%INMTSID=7')".
						Return "(" & DataFieldName("KeyFields") & " Like '%" & DataFieldName("INMTSID") & "=" & CStr(.INMTSID) & ";%' Or " & DataFieldName("KeyFields") & " Like '%" & DataFieldName("INMTSID") & "=" & CStr(.INMTSID) & "')"
					Else
                        Return DataFieldName("INMTSID") & " = " & .INMTSID.ToString()
                    End If
				End With
			End If
		End Get
	End Property
	
	Friend Property ParentAuthorityIdentity() As InternationalNuclearMaterialTracking.Obj
		Get
			' This is a typed view of the base ParentObject, and a parent of any other type makes
			' the cast throw.
			Return CType(ParentObject, InternationalNuclearMaterialTracking.Obj)
		End Get
		Set(ByVal Value As InternationalNuclearMaterialTracking.Obj)
			ParentObject = Value
		End Set
	End Property
	
	Protected Overrides Sub Add(ByVal row As DataRow)
		MyBase.Add(New Obj(row))
	End Sub
	
	Public Overrides Sub AddDefault()
		Dim newObj As Obj
		
		MyBase.AddDefault()
        ' The base AddDefault appends the new row, so the last index holds that row.
        newObj = Item(Count - 1)
        newObj.INMTSOriginationIntermediateRISID = ObvoTix.Base.BaseCollection.MaxID
        ' Both parent keys come from ParentAuthorityIdentity, which must be set before AddDefault
        ' is called.
        newObj.INMTSID = ParentAuthorityIdentity.INMTSID
		newObj.AuthorityIdentity = ParentAuthorityIdentity.AuthorityIdentity
        newObj.DuplicateNumber = 0
        ' OrderBy starts at zero because its getter's Convert.ToInt32 would throw on a DBNull
        ' value.
        newObj.OrderBy = 0
		newObj = Nothing
	End Sub
	
	Public Overrides Sub AddNullEntry()
		MyBase.AddNullEntry()
		MyBase.Add(New Obj)
	End Sub
	
	Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
		' The target is Item(Count - 1), the row the caller has just added with AddDefault. The ID
		' and parent keys set there stay untouched.
		MyBase.Clone(colObject)
		
		Dim source As Obj = CType(colObject, Obj)
		Dim target As Obj = Item(Count - 1)
		
		target.DuplicateNumber = source.DuplicateNumber
		target.RIS = source.RIS
		target.Type = source.Type
		target.OrderBy = source.OrderBy

		target = Nothing
	End Sub
	
	
	Protected Overrides Sub InitPropertyMappings()
		MyBase.InitPropertyMappings()
		' Property names and column names are identical, as in the material collection.
		With PropertyMappings
            Call .Add("INMTSOriginationIntermediateRISID", "INMTSOriginationIntermediateRISID")
            Call .Add("INMTSID", "INMTSID")
			Call .Add("AuthorityIdentity", "AuthorityIdentity")
			Call .Add("DuplicateNumber", "DuplicateNumber")
			Call .Add("RIS", "RIS")
			Call .Add("Type", "Type")
			Call .Add("OrderBy", "OrderBy")
		End With
	End Sub
	
	Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
		Return CType(GenericLookup(whereClause), Obj)
	End Function
	
	Public Function TranslateFilter(ByVal filterCriteria As String) As String
		' The filter key column is "AuthorityIdentity", the same as in the material collection.
		Return MyBase.TranslateFilter(filterCriteria, "AuthorityIdentity")
	End Function
End Class

Public NotInheritable Class Obj
	Inherits TeltaLia.Obj
	
	Public Sub New(ByVal row As DataRow)
		MyBase.New(row)
	End Sub
	
	Public Sub New()
		MyBase.New()
	End Sub
	
    Public Property INMTSOriginationIntermediateRISID() As Integer
		Get
            INMTSOriginationIntermediateRISID = Convert.ToInt32(GetValue("INMTSOriginationIntermediateRISID"))
		End Get
		Set(ByVal value As Integer)
            SetValue("INMTSOriginationIntermediateRISID", value)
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
	
	Public Property RIS() As String
		Get
            RIS = Convert.ToString(GetValue("RIS"))
		End Get
		Set(ByVal value As String)
			SetValue("RIS", value.Trim.ToUpper)
		End Set
	End Property
	
	''' <summary>
	''' The name is bracketed because Type is a reserved word in Visual Basic, and the getter
	''' returns directly instead of assigning to the property name.
	''' </summary>
	Public Property [Type]() As String
		Get
            Return Convert.ToString(GetValue("Type"))
		End Get
		Set(ByVal value As String)
			SetValue("Type", value.Trim.ToUpper)
		End Set
	End Property
	
	Public Property OrderBy() As Integer
		Get
			OrderBy = Convert.ToInt32(GetValue("OrderBy"))
		End Get
		Set(ByVal value As Integer)
			SetValue("OrderBy", value)
		End Set
	End Property

	Public ReadOnly Property RISList() As RIS.Collection
		Get
			Return MyParent.ReferenceLookup.RISes
		End Get
	End Property
	
	Public ReadOnly Property TypeList() As StaticData.Collection
		Get
			' Reads the static data group "INMTS RIS TYPE" from the parent's ReferenceLookup.
			Return MyParent.ReferenceLookup.StaticDataList("INMTS RIS TYPE")
		End Get
	End Property
End Class
End Namespace
