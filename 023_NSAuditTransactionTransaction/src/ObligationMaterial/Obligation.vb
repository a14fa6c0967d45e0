' Audit-table versions of the obligation material collection and item, the top of the material,
' element and isotope chain. The collection is owned by an audit transaction header and filters to
' that header's VersionID and AuditID. It borrows the reference lookup from the header's parent
' and lists the element and isotope tables in TableNames. Each Obj exposes audit columns and hands
' out audit element collections, so the child levels read the audit tables. An Obj is editable
' only while its header allows it.
Imports NS_Material

Namespace ObligationMaterial
Public Class Collection
	Inherits NS_Material.ObligationMaterial.Collection
	
	''' <summary>
	''' Example: a header with VersionID 9 and AuditID 42 gives the VersionID field = 9 And the
	''' ParentID field = 42.
	''' </summary>
	Public Overrides ReadOnly Property ParentCriteria() As String
		Get
			If ParentHeader Is Nothing Then
				Return MyBase.ParentCriteria
			Else
				With ParentHeader
					Return DataFieldName("VersionID") & " = " & .VersionID.ToString & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString
				End With
			End If
		End Get
	End Property
	
	Friend Property ParentHeader() As NS_Audit_Transaction.Transaction.Header.Obj
		Get
			Return CType(Me.ParentObject, NS_Audit_Transaction.Transaction.Header.Obj)
		End Get
		Set
			Me.ParentObject = Value
		End Set
	End Property
	
	''' <summary>
	''' Uses the lookup of the header's parent collection when that chain exists. Otherwise it
	''' builds a new lookup that reports into this collection's Errors, so a detached collection
	''' still records lookup errors.
	''' </summary>
	Public Overrides ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
		Get
			If ParentHeader IsNot Nothing AndAlso ParentHeader.MyParent IsNot Nothing Then
				Return ParentHeader.MyParent.ReferenceLookup
			Else
				Dim oLookup As New RalraLor.ReferenceLookup
				With oLookup
					.Errors = Me.Errors
				End With
				Return oLookup
			End If
		End Get
	End Property
	
	Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
		Get
			Return CType(Me.NSBaseItem(index), Obj)
		End Get
	End Property
	
	Public Overrides ReadOnly Property TableName() As String
		Get
			Return "TransactionObligationMaterial"
		End Get
	End Property
	
	Public Overrides ReadOnly Property TableNames() As String
		Get
			Return "TransactionObligationMaterial, TransactionObligationElement, TransactionObligationIsotope"
		End Get
	End Property
	
	''' <summary>
	''' Wrapping each row in this namespace's Obj is what lets the CType in Item succeed.
	''' </summary>
	Protected Overrides Sub Add(ByVal row As DataRow)
		MyBase.Add(New Obj(row))
	End Sub
	
	Protected Overrides Sub InitPropertyMappings()
		MyBase.InitPropertyMappings()
		
		
		With PropertyMappings
			.Add("SeriesID", "SeriesID")
			.Add("VersionID", "VersionID")
			.Add("AuditID", "AuditID")
			.Add("ChangedByUserID", "ChangedByUserID")
			.Add("SystemDate", "SystemDate")
			.Add("ModType", "ModType")
			.Add("ParentID", "ParentID")
		End With
		
	End Sub
End Class


Public Class Obj
	Inherits NS_Material.ObligationMaterial.Obj
	
	Sub New(ByVal row As DataRow)
		MyBase.new(row)
	End Sub
	
	Sub New()
		MyBase.New()
	End Sub
	
	Public ReadOnly Property AuditID() As Integer
		Get
			Return Convert.ToInt32(Me.GetValue("AuditID"))
		End Get
	End Property
	
	Public ReadOnly Property SeriesID() As Integer
		Get
			Return Convert.ToInt32(GetValue("SeriesID"))
		End Get
	End Property
	
	Public ReadOnly Property VersionID() As Integer
		Get
			Return Convert.ToInt32(GetValue("VersionID"))
		End Get
	End Property
	
	Public ReadOnly Property ChangedByUserID() As String
		Get
			Return CStr(Me.GetValue("ChangedByUserID"))
		End Get
	End Property
	
	Public ReadOnly Property SystemDate() As Date
		Get
			Return CDate(Me.GetValue("SystemDate"))
		End Get
	End Property
	
	Public ReadOnly Property ModType() As String
		Get
			Dim sModType As String = ""
			Select Case Me.GetValue("ModType").ToString
				Case "A" 'ADD
					sModType = "ADD"
				Case "U" 'UPDATE
					sModType = "UPDATE"
				Case "D"
					sModType = "DELETE"
			End Select
			Return sModType
		End Get
	End Property
	
	Public ReadOnly Property ParentID() As Integer
		Get
			Return Convert.ToInt32(GetValue("ParentID"))
		End Get
	End Property
	
	''' <summary>
	''' Same approach as at the element level: the field gets the audit element collection before
	''' the base getter runs. TransactionObligationElements needs this for its DirectCast.
	''' </summary>
	Public Overrides ReadOnly Property ObligationElements() As NS_Material.ObligationElement.Collection
		Get
			
			If mvarObligationElements Is Nothing Then
				mvarObligationElements = New NS_Audit_Transaction.Transaction.ObligationElement.Collection
				Return MyBase.ObligationElements
			Else
				Return mvarObligationElements
			End If
		End Get
	End Property
	
	Public ReadOnly Property TransactionObligationElements As ObligationElement.Collection
		Get
			Return DirectCast(ObligationElements, ObligationElement.Collection)
		End Get
	End Property
	
	
	
	''' <summary>
	''' Reaches the owning header through the parent collection; both casts throw if the material is
	''' not inside a BaseCollection owned by a Header.Obj. While GeneratedDetailLines is an empty
	''' string, the header's own Editable decides. Otherwise the material is read-only.
	''' </summary>
	Public Overrides ReadOnly Property Editable() As Boolean
		'Decides on Editable state
		Get
			Return If(CType(CType(MyParent, ObvoTix.Base.BaseCollection).ParentObject, NS_Audit_Transaction.Transaction.Header.Obj).GeneratedDetailLines = "", CType(MyParent, ObvoTix.Base.BaseCollection).ParentObject.Editable, False)
		End Get
	End Property
End Class
End Namespace
