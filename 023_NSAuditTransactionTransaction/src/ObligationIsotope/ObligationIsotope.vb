' Audit-table versions of the obligation isotope collection and item, the same pattern one level
' below the element. The collection reads only TransactionObligationIsotope and wraps rows in the
' local Obj. When an audit element owns it, the collection filters to that element's ElementID,
' with the element's AuditID as ParentID. Each Obj exposes the audit columns registered in
' InitPropertyMappings.
Namespace ObligationIsotope
Public Class Collection
	Inherits NS_Material.ObligationIsotope.Collection

	Public Sub New()
		MyBase.new()
	End Sub
	
	
	Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
		Get
			Return CType(Me.NSBaseItem(index), Obj)
		End Get
	End Property
	
	Public Overrides ReadOnly Property TableName() As String
		Get
			Return "TransactionObligationIsotope"
		End Get
	End Property
	
	Public Overrides ReadOnly Property TableNames() As String
		Get
			Return "TransactionObligationIsotope"
		End Get
	End Property
	
	''' <summary>
	''' Example: an element with ElementID 3 and AuditID 42 gives the ElementID field = 3 And the
	''' ParentID field = 42. Without a parent, the base filter applies.
	''' </summary>
	Public Overrides ReadOnly Property ParentCriteria() As String
		Get
			If ParentElement Is Nothing Then
				Return MyBase.ParentCriteria
			Else
				With ParentElement
					Return DataFieldName("ElementID") & " = " & .ElementID.ToString & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString
				End With
			End If
		End Get
	End Property
	
	Friend Property ParentElement() As NS_Audit_Transaction.Transaction.ObligationElement.Obj
		Get
			Return CType(Me.ParentObject, NS_Audit_Transaction.Transaction.ObligationElement.Obj)
		End Get
		Set
			Me.ParentObject = Value
		End Set
	End Property
	
	
	
	Protected Overrides Sub Add(ByVal row As DataRow)
		MyBase.Add(New Obj(row))
	End Sub
	
	''' <summary>
	''' The base mappings are set first. These lines add the audit columns read by the getters in
	''' Obj, each under the same name as its property.
	''' </summary>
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
	Inherits NS_Material.ObligationIsotope.Obj
	
	Public Sub New(ByVal row As DataRow)
		MyBase.new(row)
	End Sub
	
	Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Convert.ToInt32, CStr and CDate throw on a DBNull value, so these getters need the audit
	''' columns to be filled.
	''' </summary>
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
	
End Class
End Namespace
