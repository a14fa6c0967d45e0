' Gives the InventoryIsotope table its collection and item types, built on the shared material
' isotope classes. The collection selects the rows belonging to one element within one audit and
' wraps each loaded row in this namespace's Obj. It also maps the weight percent and audit columns
' on top of the base mappings. Obj adds read-only audit fields and overrides MaterialType so that
' setting it also derives a generic material type from the parent's reference lookup table.
Imports NS_Material
 
Namespace Isotope
Public Class Collection 
inherits NS_Material.Isotope.Collection

''' <summary>
''' The cast holds because Add creates this namespace's Obj for every row.
''' </summary>
Public ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Inventory.Inventory.Isotope.Obj
    Get
        Item = CType( NSBaseItem( index ), NS_Audit_Inventory.Inventory.Isotope.Obj )
    End Get
End Property 
public Overrides ReadOnly property TableName() as string
	get
		return "InventoryIsotope"
	end get
end property
public Overrides ReadOnly property TableNames() as string
	get
		return "InventoryIsotope"
	end get
end property
''' <summary>
''' Falls back to the base filter when no parent element is set. Otherwise it matches the element's
''' ID and puts the element's AuditID into ParentID, e.g. element 7 in audit 42 gives "&lt;element
''' field&gt; = 7 And &lt;parent field&gt; = 42".
''' </summary>
Public Overrides ReadOnly Property ParentCriteria() As String
    Get
        If ParentElement Is Nothing Then Return MyBase.ParentCriteria
        With ParentElement
            Return DataFieldName("ElementID") & " = " & .ElementID.ToString() & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString()
        End With
    End Get
End Property
''' <summary>
''' DirectCast returns Nothing when no parent is stored and throws if the stored parent is not an
''' inventory element.
''' </summary>
Friend Property ParentElement() As NS_Audit_Inventory.Inventory.Element.Obj
    Get
        Return DirectCast( ParentObject, NS_Audit_Inventory.Inventory.Element.Obj)
    End Get
    Set(ByVal Value As NS_Audit_Inventory.Inventory.Element.Obj)
        ParentObject = Value
    End Set
End Property
''' <summary>
''' Wrapping rows in the inventory Obj is what lets Item cast them.
''' </summary>
Protected overrides Sub Add(row as DataRow)
	Add(new Obj(row))
End Sub
''' <summary>
''' Calls the base first so the inherited mappings remain, then adds same-named mappings for the
''' isotope and audit columns.
''' </summary>
Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()
    With PropertyMappings
      .Add( "IsotopeWeightPercent", "IsotopeWeightPercent" )
      .Add( "ChangedByUserID", "ChangedByUserID" )
      .Add( "SystemDate", "SystemDate" )
      .Add( "ModType", "ModType" )
      .Add( "ParentID", "ParentID" )
      .Add( "AuditID", "AuditID" )
    End With
End Sub
End Class
   

Public Class Obj 
inherits NS_Material.Isotope.Obj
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
  ''' Stored codes A, U and D become ADD, UPDATE and DELETE; anything else yields an empty string.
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
    ''' Reading returns the stored value as text. Setting stores the trimmed upper-case value, and a
    ''' Nothing value throws at Trim.
    ''' </summary>
    Public Overrides Property MaterialType() As String
        Get
            Return Convert.ToString(GetValue("MaterialType"))
        End Get
        Set(value As String)
            SetValue("MaterialType", value.Trim.ToUpper)
            ' A blank type clears the generic type to the same empty string.
            If value.Trim.Length = 0 Then
                SetValue("GenericMaterialType", value.Trim)
            Else
                ' Single quotes are doubled so the value stays one literal inside the DataTable
                ' filter. A lookup row marked IsGenericMaterialType = 'T' means the type is itself
                ' generic.
                If MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & value.Trim.Replace("'", "''") & "' And IsGenericMaterialType = 'T'").Length > 0 Then
                    SetValue("GenericMaterialType", value.Trim.ToUpper)
                Else
                    ' A lookup row whose generic flag is null supplies its GenericMaterialType
                    ' column, e.g. " steel " whose row names METAL stores MaterialType STEEL and
                    ' GenericMaterialType METAL. A type absent from the lookup counts as its own
                    ' generic type.
                    If MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & value.Trim.Replace("'", "''") & "' And IsGenericMaterialType is Null").Length > 0 Then
                        SetValue("GenericMaterialType", MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & value.Trim.Replace("'", "''") & "'")(0)("GenericMaterialType").ToString)
                    Else
                        SetValue("GenericMaterialType", value.Trim.ToUpper)
                    End If
                End If
            End If
        End Set
    End Property
#End Region

End Class

End Namespace
