' Wraps one INMTS record held as a DataRow in its parent collection's DataSet, with typed
' accessors over its columns. String setters trim and upper-case their input before storing it.
' Setting AuthorityIdentity also rewrites that column in every INMTSMaterial and
' INMTSOriginationIntermediateRIS row that shares this record's INMTSID. The two child collections
' are built on first read, bound to the parent's DataSet and filtered for this record. Delete and
' UnDelete act on this record first and then cascade to both child collections.
Imports GalnoNix

Namespace InternationalNuclearMaterialTracking
Public NotInheritable Class Obj
	Inherits TeltaLia.Obj

	''' <summary>
	''' Cached child collections; each stays Nothing until its property is first read, and after
	''' that the same instance is returned.
	''' </summary>
	Private mvarINMTSMaterials As INMTSMaterial.Collection
	Private mvarINMTSOriginationIntermediateRISes As INMTSOriginationIntermediateRIS.Collection

	Public Sub New(ByVal row As DataRow)
		MyBase.New(row)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

	Public Property INMTSID() As Int32
		Get
			Return CType(GetValue("INMTSID"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("INMTSID", Value)
		End Set
	End Property

	Public Property AuthorityIdentity() As String
		Get
			Return CType(GetValue("AuthorityIdentity"), String)
		End Get
		Set(ByVal Value As String)
			' Scans the whole INMTSMaterial table in the shared DataSet rather than the cached
			' collection, so child rows are updated even if that collection was never loaded.
			' Value must not be Nothing, because calling Trim on Nothing throws.
			For Each row As DataRow In MyParent.Data.Tables("INMTSMaterial").Rows
				' Matching is by this record's INMTSID. For example, " ab1 " is written to each
				' matching child as "AB1".
				If CType(row("INMTSID"), Int32) = INMTSID Then row("AuthorityIdentity") = Value.Trim.ToUpper
			Next
			For Each row As DataRow In MyParent.Data.Tables("INMTSOriginationIntermediateRIS").Rows
				If CType(row("INMTSID"), Int32) = INMTSID Then row("AuthorityIdentity") = Value.Trim.ToUpper
			Next
			' The record's own column is written only after both child tables have been updated
			' with the same normalized value.
			MyBase.SetValue("AuthorityIdentity", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property PreviousAuthorityIdentity() As String
		Get
			Return CType(GetValue("PreviousAuthorityIdentity"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("PreviousAuthorityIdentity", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property StartDate() As Date
		Get
			Return Utility.EvalDateForNull(GetValue("StartDate"))
		End Get
		Set(ByVal Value As Date)
			' Dates are written through Utility.TranslateToNull and read back through
			' Utility.EvalDateForNull, so both directions go through the same utility pair.
			MyBase.SetValue("StartDate", Utility.TranslateToNull((Value)))
		End Set
	End Property

	Public Property EndDate() As Date
		Get
			Return Utility.EvalDateForNull(GetValue("EndDate"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetValue("EndDate", Utility.TranslateToNull((Value)))
		End Set
	End Property

	Public Property Status() As String
		Get
			Return CType(GetValue("Status"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("Status", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property OtherReferenceNumber() As String
		Get
			Return CType(GetValue("OtherReferenceNumber"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("OtherReferenceNumber", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property ReceivingCountry() As String
		Get
			Return CType(GetValue("ReceivingCountry"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("ReceivingCountry", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property CountryofOrigin() As String
		Get
			Return CType(GetValue("CountryofOrigin"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("CountryofOrigin", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property XCLINE_NUMB() As String
		Get
			Return CType(GetValue("XCLINE_NUMB"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("XCLINE_NUMB", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property TempEndDate() As Date
		Get
			' Unlike StartDate and EndDate, this value is converted with a plain CType. A DBNull
			' in the column would therefore throw on read, so the column must hold a date before
			' it is read.
			Return CType(GetValue("TempEndDate"), Date)
		End Get
		Set(ByVal Value As Date)
			MyBase.SetValue("TempEndDate", Value)
		End Set
	End Property

	Public ReadOnly Property INMTSMaterial() As INMTSMaterial.Collection
		Get
			If mvarINMTSMaterials Is Nothing Then
				' The child collection receives the parent's audit flag and error list. It is
				' attached to this object and to the parent's DataSet before SetFilterCriteria and
				' Refresh(False) run, so its rows come from the same tables that the
				' AuthorityIdentity setter edits.
				mvarINMTSMaterials = New INMTSMaterial.Collection(MyParent.AUDIT_FLAG)
				With mvarINMTSMaterials
					.Errors = MyParent.Errors
					.ParentObject = Me
					.AssignDataSet(MyParent.Data)
					.SetFilterCriteria()
					.Refresh(False)
				End With
			End If
			Return mvarINMTSMaterials
		End Get
	End Property

	Public ReadOnly Property INMTSOriginationIntermediateRIS() As INMTSOriginationIntermediateRIS.Collection
		Get
			If mvarINMTSOriginationIntermediateRISes Is Nothing Then
				mvarINMTSOriginationIntermediateRISes = New INMTSOriginationIntermediateRIS.Collection(MyParent.AUDIT_FLAG)
				With mvarINMTSOriginationIntermediateRISes
					.Errors = MyParent.Errors
					.ParentObject = Me
					.AssignDataSet(MyParent.Data)
					.SetFilterCriteria()
					.Refresh(False)
				End With
			End If
			Return mvarINMTSOriginationIntermediateRISes
		End Get
	End Property

	Public ReadOnly Property ReceivingCountryList() As RIS.Collection
		Get
			Return MyParent.ReferenceLookup.ReceivingCountries
		End Get
	End Property

	Public ReadOnly Property StatusList() As StaticData.Collection
		Get
			' Status choices come from the static data list keyed "INMTS STATUS".
			Return MyParent.ReferenceLookup.StaticDataList("INMTS STATUS")
		End Get
	End Property

	Public Overrides Sub Delete()
		' Reading INMTSMaterial and INMTSOriginationIntermediateRIS here creates and loads those
		' collections if they were not loaded yet, so the cascade reaches every child row the
		' filter selects.
		MyBase.Delete()

		INMTSMaterial.Delete()

		INMTSOriginationIntermediateRIS.Delete()
	End Sub

	Public Overrides Sub UnDelete()
		' Mirrors Delete in the same order: this record first, then the materials, then the
		' intermediate RIS entries.
		MyBase.UnDelete()

		INMTSMaterial.UnDelete()

		INMTSOriginationIntermediateRIS.UnDelete()
	End Sub

End Class

End Namespace
