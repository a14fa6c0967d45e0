' Holds the top-level InternationalNuclearMaterialTracking rows and performs the deep copy of a
' record together with its two child tables. TableNames lists the main table and both child tables
' for the base class. AddDefault gives a new record a fresh INMTSID. Clone copies the scalar
' columns, then rebuilds each child row through that child collection's own AddDefault and Clone.
Namespace InternationalNuclearMaterialTracking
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
			Return "InternationalNuclearMaterialTracking"
        End Get
    End Property
	
    Public Overrides ReadOnly Property TableNames() As String
        Get
            ' The names are comma-separated with no spaces, and the main table comes first.
            Return "InternationalNuclearMaterialTracking" & "," & _
                   "INMTSMaterial" & "," & _
                   "INMTSOriginationIntermediateRIS"
        End Get
    End Property

    Protected Overrides Sub Add(ByVal row As DataRow)
		MyBase.Add(New Obj(row))
	End Sub
	
	Public Overrides Sub AddDefault()
		Dim newObj As Obj
		
		MyBase.AddDefault()
		newObj = Item(Count - 1)
        ' The new INMTSID comes from the shared MaxID, and AuthorityIdentity starts as an empty
        ' string rather than null.
        newObj.INMTSID = ObvoTix.Base.BaseCollection.MaxID
        newObj.AuthorityIdentity = ""
		newObj = Nothing
	End Sub
	
	Public Overrides Sub AddNullEntry()
		MyBase.AddNullEntry()
		MyBase.Add(New Obj)
	End Sub
	
    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        MyBase.Clone(colObject)

        Dim source As Obj = CType(colObject, Obj)
        Dim target As Obj = Item(Count - 1)
		
		' INMTSID and AuthorityIdentity are not copied, so the clone keeps the key that AddDefault
		' gave it.
		target.PreviousAuthorityIdentity = source.PreviousAuthorityIdentity
        target.StartDate = source.StartDate
        target.EndDate = source.EndDate
        target.Status = source.Status
        target.OtherReferenceNumber = source.OtherReferenceNumber
        target.ReceivingCountry = source.ReceivingCountry
        target.CountryofOrigin = source.CountryofOrigin
		target.XCLINE_NUMB = source.XCLINE_NUMB
        target.TempEndDate = source.TempEndDate


        Dim i As Integer
        Dim childObj As TeltaLia.Obj
        ' For each source child, AddDefault first appends a row to the target's child collection,
        ' then Clone copies the child's data onto that last row. A source with three materials
        ' runs three AddDefault and Clone pairs.
        For i = 0 To source.INMTSMaterial.Count - 1
            target.INMTSMaterial.AddDefault()
            childObj = source.INMTSMaterial(i)
            target.INMTSMaterial.Clone(childObj)
        Next


        Dim j As Integer
        ' The RIS children use the same pairing. AddDefault has to come before Clone because the
        ' child Clone writes onto the last item.
        For j = 0 To source.INMTSOriginationIntermediateRIS.Count - 1
            target.INMTSOriginationIntermediateRIS.AddDefault()
            childObj = source.INMTSOriginationIntermediateRIS(j)
            target.INMTSOriginationIntermediateRIS.Clone(childObj)
        Next

        target = Nothing
    End Sub

	Protected Overrides Sub InitPropertyMappings()
		MyBase.InitPropertyMappings()
		With PropertyMappings
            Call .Add("INMTSID", "INMTSID")
            Call .Add("AuthorityIdentity", "AuthorityIdentity")
            Call .Add("PreviousAuthorityIdentity", "PreviousAuthorityIdentity")
            Call .Add("StartDate", "StartDate")
            Call .Add("EndDate", "EndDate")
            Call .Add("Status", "Status")
            Call .Add("OtherReferenceNumber", "OtherReferenceNumber")
            Call .Add("ReceivingCountry", "ReceivingCountry")
            Call .Add("CountryofOrigin", "CountryofOrigin")
			Call .Add("XCLINE_NUMB", "XCLINE_NUMB")
            Call .Add("TempEndDate", "TempEndDate")
        End With
	End Sub
	
	Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
		Return CType(GenericLookup(whereClause), Obj)
	End Function
	
	Public Function TranslateFilter(ByVal filterCriteria As String) As String
		' This collection filters on "INMTSID", unlike the child collections, which pass
		' "AuthorityIdentity".
		Return MyBase.TranslateFilter(filterCriteria, "INMTSID")
	End Function

End Class
End Namespace
