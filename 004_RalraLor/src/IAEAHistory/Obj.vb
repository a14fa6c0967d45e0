' Exposes one IAEA history row as typed properties over the base object's GetValue and SetValue,
' converting on every read and write and caching nothing. Text setters trim and uppercase before
' storing. Boolean properties go through the NS_Utility conversion helpers, so the column holds
' their string form. Date properties pass through the GalnoNix null helpers in both directions.
' The two list properties read reference data through the object's parent, so they depend on that
' parent's ReferenceLookup.
Namespace IAEAHistory
Public NotInheritable Class Obj
	Inherits TeltaLia.Obj
	
	Public Sub New(ByVal row As DataRow)
		MyBase.New(row)
	End Sub
	
	Public Sub New()
		MyBase.New()
	End Sub

    Public Property RIS() As String
        Get
            ' Convert.ToString turns a Nothing or DBNull column value into an empty string, so
            ' this getter never hands back Nothing.
            RIS = Convert.ToString(GetValue("RIS"))
        End Get
        Set(ByVal value As String)
            ' The value is stored trimmed and uppercased, so " ab " is saved and read back as
            ' "AB".
            SetValue("RIS", value.Trim.ToUpper)
        End Set
    End Property

    Public Property EligibilityFlag() As Boolean
        Get
            ' The column holds the text written by ConvertBooleanToString and is read back by
            ' ConvertToBoolean, so both helpers must agree on the representation; the other
            ' Boolean properties follow the same pattern.
            EligibilityFlag = NS_Utility.Utility.ConvertToBoolean(GetValue("EligibilityFlag"))
        End Get
        Set(ByVal Value As Boolean)
            SetValue("EligibilityFlag", NS_Utility.Utility.ConvertBooleanToString(Value))
        End Set
    End Property

    Public Property Exempt() As Boolean
        Get
            Exempt = NS_Utility.Utility.ConvertToBoolean(GetValue("Exempt"))
        End Get
        Set(ByVal Value As Boolean)
            SetValue("Exempt", NS_Utility.Utility.ConvertBooleanToString(Value))
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Selected = NS_Utility.Utility.ConvertToBoolean(GetValue("Selected"))
        End Get
        Set(ByVal Value As Boolean)
            SetValue("Selected", NS_Utility.Utility.ConvertBooleanToString(Value))
        End Set
    End Property

    Public Property Inspected() As Boolean
        Get
            Inspected = NS_Utility.Utility.ConvertToBoolean(GetValue("Inspected"))
        End Get
        Set(ByVal Value As Boolean)
            SetValue("Inspected", NS_Utility.Utility.ConvertBooleanToString(Value))
        End Set
    End Property

    Public Property FacilityAttachment() As Boolean
        Get
            FacilityAttachment = NS_Utility.Utility.ConvertToBoolean(GetValue("FacilityAttachment"))
        End Get
        Set(ByVal Value As Boolean)
            SetValue("FacilityAttachment", NS_Utility.Utility.ConvertBooleanToString(Value))
        End Set
    End Property

    Public Property CompCodeType() As String
        Get
            CompCodeType = Convert.ToString(GetValue("CompCodeType"))
        End Get
        Set(ByVal value As String)
            SetValue("CompCodeType", value.Trim.ToUpper)
        End Set
    End Property

    Public Property EditFlag() As String
        Get
            EditFlag = Convert.ToString(GetValue("EditFlag"))
        End Get
        Set(ByVal value As String)
            SetValue("EditFlag", value.Trim.ToUpper)
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            ' Reads go through EvalDateForNull and writes through TranslateToNull as a pair, so
            ' those helpers decide how an empty date is stored; every date property below works
            ' the same way.
            StartDate = GalnoNix.Utility.EvalDateForNull(GetValue("StartDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("StartDate", GalnoNix.Utility.TranslateToNull(Value))
        End Set
    End Property

    Public Property NotifiedDate() As Date
        Get
            NotifiedDate = GalnoNix.Utility.EvalDateForNull(GetValue("NotifiedDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("NotifiedDate", GalnoNix.Utility.TranslateToNull(Value))
        End Set
    End Property

	Public Property IAEAHistoryID() As Integer
		Get
			' Convert.ToInt32 throws on a DBNull value, so this getter expects the key column to
			' be filled.
			IAEAHistoryID = Convert.ToInt32(GetValue("IAEAHistoryID"))
		End Get
		Set(ByVal value As Integer)
			SetValue("IAEAHistoryID", value)
		End Set
	End Property
	
	Public Property SelectionBeginDate() As Date
		Get
			SelectionBeginDate = GalnoNix.Utility.EvalDateForNull(GetValue("SelectionBeginDate"))
		End Get
		Set(ByVal Value As Date)
			SetValue("SelectionBeginDate", GalnoNix.Utility.TranslateToNull(Value))
		End Set
	End Property
	
	Public Property SelectionEndDate() As Date
		Get
			SelectionEndDate = GalnoNix.Utility.EvalDateForNull(GetValue("SelectionEndDate"))
		End Get
		Set(ByVal Value As Date)
			SetValue("SelectionEndDate", GalnoNix.Utility.TranslateToNull(Value))
		End Set
	End Property
	
	Public Property AttachmentBeginDate() As Date
		Get
			AttachmentBeginDate = GalnoNix.Utility.EvalDateForNull(GetValue("AttachmentBeginDate"))
		End Get
		Set(ByVal Value As Date)
			SetValue("AttachmentBeginDate", GalnoNix.Utility.TranslateToNull(Value))
		End Set
	End Property
	
	Public Property AttachmentEndDate() As Date
		Get
			AttachmentEndDate = GalnoNix.Utility.EvalDateForNull(GetValue("AttachmentEndDate"))
		End Get
		Set(ByVal Value As Date)
			SetValue("AttachmentEndDate", GalnoNix.Utility.TranslateToNull(Value))
		End Set
	End Property
	
	Public ReadOnly Property CompCodeTypeList() As StaticData.Collection
		Get
			' The group key "IAEA COMP APPLIES TO" must match the static data group exactly,
			' because it is passed as is to the parent's ReferenceLookup.
			Return MyParent.ReferenceLookup.StaticDataList("IAEA COMP APPLIES TO")
		End Get
	End Property
	
	Public ReadOnly Property RISList() As RIS.Collection
		Get
			' Uses the same parent lookup as CompCodeTypeList but returns the whole RIS collection
			' rather than a static data group.
			Return MyParent.ReferenceLookup.RISes
		End Get
	End Property

End Class
End Namespace
