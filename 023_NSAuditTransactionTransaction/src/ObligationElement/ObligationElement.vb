' Audit-table versions of the obligation element collection and item. The collection reads the
' TransactionObligationElement table and wraps each loaded row in the local Obj. When a material
' owns it, the collection limits rows to one obligation within one audit entry. Each Obj exposes
' the audit columns registered in InitPropertyMappings. It also replaces its isotope child
' collection with the audit isotope type so that TransactionObligationIsotopes can cast it.
Namespace ObligationElement
Public Class Collection
	Inherits NS_Material.ObligationElement.Collection
	
	

	Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
		Get
			Return CType(Me.NSBaseItem(index), Obj)
		End Get
	End Property
	
	Public Overrides ReadOnly Property TableName() As String
		Get
			Return "TransactionObligationElement"
		End Get
	End Property
	
	Public Overrides ReadOnly Property TableNames() As String
		Get
			Return "TransactionObligationElement, TransactionObligationIsotope"
		End Get
	End Property
	
	''' <summary>
	''' With a parent material, the filter matches both its obligation and its audit row. For
	''' ObligationID 7 and AuditID 42 this gives the ObligationID field = 7 And the ParentID field =
	''' 42, with field names resolved by DataFieldName.
	''' </summary>
	Public Overrides ReadOnly Property ParentCriteria() As String
		Get
			If ParentMaterial Is Nothing Then
				Return MyBase.ParentCriteria
			Else
				With ParentMaterial
					Return DataFieldName("ObligationID") & " = " & .ObligationID.ToString & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString
				End With
			End If
		End Get
	End Property
	
	Friend Property ParentMaterial() As ObligationMaterial.Obj
		Get
			Return CType(Me.ParentObject, ObligationMaterial.Obj)
		End Get
		Set
			Me.ParentObject = Value
		End Set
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
			.Add("AuditID", "AuditID")
			.Add("ChangedByUserID", "ChangedByUserID")
			.Add("SystemDate", "SystemDate")
			.Add("ModType", "ModType")
			.Add("ParentID", "ParentID")
		End With
		
	End Sub


End Class


Public Class Obj
	Inherits NS_Material.ObligationElement.Obj
	
	Public Sub New(ByVal row As DataRow)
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
	
	''' <summary>
	''' Maps the stored one-letter code to a word; any other code gives an empty string.
	''' </summary>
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
	''' Puts the audit isotope collection in the backing field before the base getter runs, so later
	''' reads return that type. TransactionObligationIsotopes depends on this, because DirectCast
	''' throws on any other collection type.
	''' </summary>
	Public Overrides ReadOnly Property ObligationIsotopes() As NS_Material.ObligationIsotope.Collection
		Get
			If mvarObligationIsotopes Is Nothing Then
				mvarObligationIsotopes = New ObligationIsotope.Collection
				Return MyBase.ObligationIsotopes
			Else
				Return mvarObligationIsotopes
			End If
		End Get
	End Property

	Public ReadOnly Property TransactionObligationIsotopes As ObligationIsotope.Collection
		Get
			Return DirectCast(ObligationIsotopes, ObligationIsotope.Collection)
		End Get
	End Property

End Class
End Namespace
