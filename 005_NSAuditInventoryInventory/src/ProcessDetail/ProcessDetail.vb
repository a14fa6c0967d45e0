' Gives the InventoryProcessDetail table its collection and item types, built on the shared
' material process-detail classes. The collection selects the detail rows of one process within
' one audit, taking both IDs from its parent process. It wraps each row in this namespace's Obj
' and maps the audit columns after the inherited ones. Obj makes every detail editable and
' resolves its error code to text through the InventoryErrorCode table in the parent's data.
Imports NS_Material

Namespace ProcessDetail
Public Class Collection 
inherits NS_Material.ProcessDetail.Collection

Public ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Inventory.Inventory.ProcessDetail.Obj
    Get
        Item = CType( NSBaseItem( index ), NS_Audit_Inventory.Inventory.ProcessDetail.Obj )
    End Get
End Property
public Overrides ReadOnly property TableName() as string
	get
		return "InventoryProcessDetail"
	end get
end property
public Overrides ReadOnly property TableNames() as string
	get
		return "InventoryProcessDetail"
	end get
end property
''' <summary>
''' With no parent process the base criteria apply. Otherwise process 9 in audit 42 yields
''' "&lt;process field&gt; = 9 And &lt;parent field&gt; = 42".
''' </summary>
Public Overrides ReadOnly Property ParentCriteria() As String
    Get
        If ParentProcess Is Nothing Then Return MyBase.ParentCriteria
        With ParentProcess
            Return DataFieldName("ProcessID") & " = " & .ProcessID.ToString() & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString()
        End With
    End Get
End Property
''' <summary>
''' Rows are wrapped in the inventory Obj so that Item's cast succeeds.
''' </summary>
Protected overrides Sub Add(row as DataRow)
	Add(new Obj(row))
End Sub
''' <summary>
''' Base mappings first, then same-named mappings for the audit columns.
''' </summary>
Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()
    With PropertyMappings
      .Add( "AuditID", "AuditID" )
      .Add( "ChangedByUserID", "ChangedByUserID" )
      .Add( "SystemDate", "SystemDate" )
      .Add( "ModType", "ModType" )
      .Add( "ParentID", "ParentID" )
    End With
End Sub
''' <summary>
''' DirectCast returns Nothing when no parent is set, which ParentCriteria tests for, and throws for
''' a parent of any other type.
''' </summary>
Friend Property ParentProcess() As NS_Audit_Inventory.Inventory.Process.Obj
    Get
        Return DirectCast( ParentObject, NS_Audit_Inventory.Inventory.Process.Obj)
    End Get
    Set(ByVal Value As NS_Audit_Inventory.Inventory.Process.Obj)
        ParentObject = Value
    End Set
End Property
End Class
   
Public Class Obj 
inherits NS_Material.ProcessDetail.Obj
#Region " local constants "
#End Region

  public sub New(row as DataRow)
    MyBase.new(row)
  End sub

  Public Sub New()
    MyBase.New()
  End Sub

#Region "local properties" 
public Readonly Property AuditID() As Integer
  Get
		AuditID = Convert.ToInt32(GetValue("AuditID"))
	End Get
End Property
public Readonly Property ChangedByUserID() As String
    Get
		ChangedByUserID = CType(GetValue("ChangedByUserID"), String)
	End Get
End Property
public Readonly Property SystemDate() As Date
    Get
		SystemDate = CType(GetValue("SystemDate"), Date)
	End Get
End Property
  ''' <summary>
  ''' Turns A, U and D into ADD, UPDATE and DELETE; other codes return an empty string.
  ''' </summary>
  Public ReadOnly Property ModType() As String
    Get
		  ModType = "" 
	    Select Case GetValue("ModType").ToString()
			Case "A" 
			  ModType = "ADD"
			Case "U" 
			  ModType = "UPDATE"
			Case "D" 
			  ModType = "DELETE"
				End Select
    End Get
  End Property 
public Readonly Property ParentID() As Integer
  Get
		Return Convert.ToInt32(GetValue("ParentID"))
	End Get
End Property
    ''' <summary>
    ''' Overrides the base so every inventory process detail reports itself editable.
    ''' </summary>
    Public Overrides Readonly Property Editable() As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Looks up this detail's ErrorID in the parent's InventoryErrorCode table and returns the
    ''' first match's trimmed short description and description joined by a space. It returns an
    ''' empty string when no row matches.
    ''' </summary>
    Public ReadOnly Property ErrorDescription() As String
        Get
            For Each row As DataRow In MyParent.Data.Tables("InventoryErrorCode").Select("ErrorID = " & ErrorID)
                Return Trim(row("ShortDescription").ToString) & " " & Trim(row("Description").ToString)
            Next
            Return ""
        End Get
    End Property
#End Region

End Class

End Namespace
