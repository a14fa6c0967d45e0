' Audit versions of the material data classes: a material row and its elements, isotopes, concise
' notes, processes and process details. Each class subclasses the matching NS_Material type and
' points it at a MaterialBalance table. Each collection narrows its rows with a ParentCriteria
' that pairs the parent's key with ParentID equal to the parent's AuditID. It wraps every loaded
' DataRow in its own Obj type and adds property mappings for the audit columns. A parent object
' swaps in the audit child collection when that child property is first read, and typed wrappers
' such as MaterialBalanceElements cast the result back. Lookup lists for the material's code
' fields come from the ReferenceLookup two levels up.
Imports System.ComponentModel
Namespace Material
	''' <summary>
	''' Audit row for a material. It adds the audit columns, normalises text input for the code
	''' fields and replaces each child collection with its audit subclass so that children load from
	''' the MaterialBalance tables.
	''' </summary>
	Public Class Obj
		Inherits NS_Material.Material.Obj
		Public Sub New(ByVal row As DataRow)
			MyBase.New(row)
		End Sub
		Public Sub New()
			MyBase.New()
		End Sub
		''' <summary>
		''' Read through CInt. Each child collection below matches its ParentID column against this
		''' value, which ties children to one audit row and not just to one material.
		''' Browsable(False) hides the property from designer property grids.
		''' </summary>
		<Browsable(False)> Public Property AuditID() As Integer
			Get
				Return CInt(GetValue("AuditID"))
			End Get
			Set(ByVal Value As Integer)
				SetValue("AuditID", Value)
			End Set
		End Property
        <Browsable(False)> Public Property ChangedByUserID() As String
            Get
                Return GetValue("ChangedByUserID").ToString
            End Get
            Set(ByVal Value As String)
                SetValue("ChangedByUserID", Value)
            End Set
        End Property
		''' <summary>
		''' Turns the stored one-letter code into a word: "A" gives "ADD", "U" gives "UPDATE" and
		''' "D" gives "DELETE". Any other stored value, such as "X", gives an empty string and
		''' raises no error. No setter is offered here.
		''' </summary>
		<Browsable(False)> Public ReadOnly Property ModType() As String
			Get
				Dim result As String = String.Empty
				Select Case GetValue("ModType").ToString
					Case "A" : result = "ADD"
					Case "U" : result = "UPDATE"
					Case "D" : result = "DELETE"
				End Select
				Return result
			End Get
		End Property
        <Browsable(False)> Public Property SystemDate() As Date
            Get
                Return GetValue("SystemDate")
            End Get
            Set(ByVal Value As Date)
                SetValue("SystemDate", Value)
            End Set
        End Property
        <Browsable(False)> Public Property MaterialBalancePeriodID() As Integer
            Get
                Return CInt(GetValue("MaterialBalancePeriodID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialBalancePeriodID", Value)
            End Set
        End Property
        ''' <summary>
        ''' The setter trims and upper-cases, so " ab " is stored as "AB". The string code setters
        ''' below use the same normalisation. A Nothing value throws at Trim before anything is
        ''' stored.
        ''' </summary>
        Public Property TypeCode() As String
            Get
                Return CStr(GetValue("TypeCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("TypeCode", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' The setter also left-pads to two characters with zeros: " 5 " becomes "05" and ""
        ''' becomes "00". "123" stays "123" because PadLeft never truncates.
        ''' </summary>
        Public Property MaterialBalanceCategory() As String
            Get
                Return CStr(GetValue("MaterialBalanceCategory"))
            End Get
            Set(ByVal Value As String)
                SetValue("MaterialBalanceCategory", Value.Trim.ToUpper.PadLeft(2, "0"c))
            End Set
        End Property
        Public Property OtherRIS() As String
            Get
                Return CStr(GetValue("OtherRIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("OtherRIS", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property InventoryChangeType() As String
            Get
                Return CStr(GetValue("InventoryChangeType"))
            End Get
            Set(ByVal Value As String)
                SetValue("InventoryChangeType", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property InternalLineNumber() As String
            Get
                Return CStr(GetValue("InternalLineNumber"))
            End Get
            Set(ByVal Value As String)
                SetValue("InternalLineNumber", Value.Trim.ToUpper)
            End Set
        End Property
        <Browsable(False)> Public Property InternalTransfer() As String
            Get
                Return CStr(GetValue("InternalTransfer"))
            End Get
            Set(ByVal Value As String)
                SetValue("InternalTransfer", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property ES() As String
            Get
                Return CStr(GetValue("ES"))
            End Get
            Set(ByVal Value As String)
                SetValue("ES", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property ProductionCode() As String
            Get
                Return CStr(GetValue("ProductionCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("ProductionCode", Value.Trim.ToUpper)
            End Set
        End Property


        Private mvarObligationMaterials As NS_Material.ObligationMaterial.Collection

		''' <summary>
		''' On the first read, the shared field is seeded with the audit element collection and the
		''' result comes from the base getter. Later reads return the field directly.
		''' MaterialBalanceElements relies on this seeding because it casts the result to the audit
		''' type and throws InvalidCastException if another type comes back.
		''' </summary>
		Public Overrides ReadOnly Property Elements() As NS_Material.Element.Collection
			Get
				If mvarElements Is Nothing Then
					mvarElements = New NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Collection
					Return MyBase.Elements
				Else
					Return mvarElements
				End If
			End Get
		End Property
		<Browsable(False)> Public ReadOnly Property MaterialBalanceElements() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Collection
			Get
				Return CType(Elements, NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Collection)
			End Get
		End Property

        ''' <summary>
        ''' Same seeding pattern as Elements, so that MaterialBalanceConciseNotes can cast the
        ''' result to the audit note collection.
        ''' </summary>
        Public Overrides ReadOnly Property ConciseNotes() As NS_Material.ConciseNote.Collection
            Get
                If mvarConciseNotes Is Nothing Then
                    mvarConciseNotes = New NS_Audit_MaterialBalance.Audit_MaterialBalance.ConciseNote.Collection
                    Return MyBase.ConciseNotes
                Else
                    Return mvarConciseNotes
                End If
            End Get
        End Property
        Public ReadOnly Property MaterialBalanceConciseNotes() As NS_Audit_MaterialBalance.Audit_MaterialBalance.ConciseNote.Collection
            Get
                Return CType(ConciseNotes, NS_Audit_MaterialBalance.Audit_MaterialBalance.ConciseNote.Collection)
            End Get
        End Property

        ''' <summary>
        ''' Unlike Elements, the wiring below runs on every read, not only the first. Errors and
        ''' process data come from the owning material collection, the parent is set to this
        ''' material and the data set is reassigned.
        ''' </summary>
        Public Overrides ReadOnly Property Processes() As NS_Material.Process.Collection
            Get
                If mvarProcesses Is Nothing Then mvarProcesses = _
                    New NS_Audit_MaterialBalance.Audit_MaterialBalance.Process.Collection
                With mvarProcesses
                    .Errors = MyParent.Errors
                    .ProcessData = MyParent.ProcessData
                    .ParentObject = Me
                    .AssignDataSet(MyParent.Data)
                    ' Filter runs only when the process data is not marked as imported. When it is
                    ' marked, this read applies no filter.
                    If Not .ProcessData.ImportedData Then .Filter()
                End With
                Return mvarProcesses
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property MaterialBalanceProcesses() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Process.Collection
            Get
                Return CType(Processes, NS_Audit_MaterialBalance.Audit_MaterialBalance.Process.Collection)
            End Get
        End Property
		''' <summary>
		''' Defers to the object that owns the material collection. Elements and isotopes below
		''' defer to their own parent object in the same way.
		''' </summary>
		Public Overrides ReadOnly Property Editable() As Boolean
			Get
				Return MyParent.ParentObject.Editable
			End Get
		End Property
		''' <summary>
		''' Shadows the base MyParent to cast Parent to the audit material collection. If the
		''' material sits in a collection of another type, the cast throws InvalidCastException.
		''' </summary>
		Public Shadows ReadOnly Property MyParent() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Collection
			Get
				Return CType(Parent, NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Collection)
			End Get
		End Property
		''' <summary>
		''' Each lookup list is reached through MyParent.MyParent.ReferenceLookup, so the material
		''' must sit in a collection that itself has a parent. Static-data lists are picked by the
		''' key string passed to StaticDataList.
		''' </summary>
		<Browsable(False)> Public ReadOnly Property TypeCodeList() As RalraLor.StaticData.Collection
			Get
				Return MyParent.MyParent.ReferenceLookup.StaticDataList("MBR DATA TYPE CODE")
			End Get
        End Property
        <Browsable(False)> Public ReadOnly Property OtherRISList() As RalraLor.RIS.Collection
            Get
                Return MyParent.MyParent.ReferenceLookup.RISes
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property ESList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.MyParent.ReferenceLookup.StaticDataList("ENTRY STATUS")
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property MaterialBalanceCategoryList() As RalraLor.MBRCategory.Collection
            Get
                Return MyParent.MyParent.ReferenceLookup.MBRCategories
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property InventoryChangeTypeList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.MyParent.ReferenceLookup.StaticDataList("INVENTORY CHANGE TYP")
            End Get
        End Property


	End Class
End Namespace
Namespace Element
	''' <summary>
	''' Collection of audit element rows. Every loaded DataRow is wrapped in the audit element Obj,
	''' which the typed Item indexer depends on.
	''' </summary>
	Public Class Collection
		Inherits NS_Material.Element.Collection
		Public Sub New()
		End Sub
		Friend Shadows Property ParentMaterial() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj
			Get
				Return CType(ParentObject, NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj)
			End Get
			Set(ByVal Value As NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj)
				ParentObject = Value
			End Set
		End Property
		''' <summary>
		''' With a parent material, the filter matches MaterialID and sets ParentID to the
		''' material's AuditID. For example, MaterialID 12 and AuditID 7 give "&lt;MaterialID
		''' field&gt; = 12 And &lt;ParentID field&gt; = 7", with DataFieldName supplying each field
		''' name. Without a parent, the base criteria apply.
		''' </summary>
		Public Overrides ReadOnly Property ParentCriteria As String
			Get
				If ParentMaterial Is Nothing Then
					Return MyBase.ParentCriteria
				Else
					With ParentMaterial
						Return DataFieldName("MaterialID") & " = " & CStr(.MaterialID) & _
						  " And " & DataFieldName("ParentID") & " = " & CStr(.AuditID)
					End With
				End If
			End Get
		End Property
		''' <summary>
		''' Shadows the base indexer and casts to the audit element. An item of another type makes
		''' the cast throw.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal index As Integer) _
		  As NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Obj
			Get
				Return CType(MyBase.NSBaseItem(index), Obj)
			End Get
		End Property

		Public Overrides ReadOnly Property TableName() As String
			Get
				Return "MaterialBalanceElement"
			End Get
		End Property
		''' <summary>
		''' Lists both the element and the isotope audit tables, while TableName names only the
		''' element table.
		''' </summary>
		Public Overrides ReadOnly Property TableNames() As String
			Get
				Return "MaterialBalanceElement, MaterialBalanceIsotope"
			End Get
		End Property
		Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
			Add(New Obj(row))
		End Sub

		''' <summary>
		''' The base mappings are set up first. The five audit columns are then added, each mapped
		''' under its own name, matching the names that the audit properties pass to GetValue and
		''' SetValue.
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
	''' <summary>
	''' Audit element row. It carries the audit columns and hands out the audit isotope collection
	''' as its children.
	''' </summary>
	Public Class Obj
		Inherits NS_Material.Element.Obj
		Public Sub New(ByVal row As DataRow)
			MyBase.New(row)
		End Sub
		Public Sub New()
			MyBase.New()
		End Sub
		<Browsable(False)> Public Property AuditID() As Integer
			Get
				Return CInt(GetValue("AuditID"))
			End Get
			Set(ByVal Value As Integer)
				SetValue("AuditID", Value)
			End Set
		End Property
		<Browsable(False)> Public Property ChangedByUserID() As String
			Get
				Return GetValue("ChangedByUserID").ToString
			End Get
			Set(ByVal Value As String)
				SetValue("ChangedByUserID", Value)
			End Set
		End Property
		<Browsable(False)> Public ReadOnly Property ModType() As String
			Get
				Dim result As String = String.Empty
				Select Case GetValue("ModType").ToString
					Case "A" : result = "ADD"
					Case "U" : result = "UPDATE"
					Case "D" : result = "DELETE"
				End Select
				Return result
			End Get
		End Property
        <Browsable(False)> Public Property SystemDate() As Date
            Get
                Return GetValue("SystemDate")
            End Get
            Set(ByVal Value As Date)
                SetValue("SystemDate", Value)
            End Set
        End Property

        ''' <summary>
        ''' Same seeding pattern as Material.Elements: the first read puts the audit isotope
        ''' collection in the field, and MaterialBalanceIsotopes casts the result back.
        ''' </summary>
        Public Overrides ReadOnly Property Isotopes() As NS_Material.Isotope.Collection
            Get
                If mvarIsotopes Is Nothing Then
                    mvarIsotopes = New NS_Audit_MaterialBalance.Audit_MaterialBalance.Isotope.Collection
                    Return MyBase.Isotopes
                Else
                    Return mvarIsotopes
                End If
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property MaterialBalanceIsotopes() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Isotope.Collection
            Get
                Return CType(Isotopes, NS_Audit_MaterialBalance.Audit_MaterialBalance.Isotope.Collection)
            End Get
        End Property
        ''' <summary>
        ''' Editability follows the element's parent object, so an element cannot be edited when its
        ''' owner cannot.
        ''' </summary>
        Public Overrides ReadOnly Property Editable() As Boolean
			Get
				Return MyParentObj.Editable
			End Get
		End Property
		Public Shadows ReadOnly Property MyParent() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Collection
			Get
				Return CType(Parent, NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Collection)
			End Get
		End Property
	End Class
End Namespace
Namespace Isotope
	''' <summary>
	''' Collection of audit isotope rows for one element, read from MaterialBalanceIsotope.
	''' </summary>
	Public Class Collection
		Inherits NS_Material.Isotope.Collection
		Public Sub New()
		End Sub
		Friend Shadows Property ParentElement() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Obj
			Get
				Return CType(ParentObject, NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Obj)
			End Get
			Set(ByVal Value As NS_Audit_MaterialBalance.Audit_MaterialBalance.Element.Obj)
				ParentObject = Value
			End Set
		End Property
		''' <summary>
		''' With a parent element, the filter matches ElementID and sets ParentID to the element's
		''' AuditID. For example, ElementID 4 and AuditID 9 give "&lt;ElementID field&gt; = 4 And
		''' &lt;ParentID field&gt; = 9".
		''' </summary>
		Public Overrides ReadOnly Property ParentCriteria As String
			Get
				If ParentElement Is Nothing Then
					Return MyBase.ParentCriteria
				Else
					With ParentElement
						Return DataFieldName("ElementID") & " = " & CStr(.ElementID) & _
						  " And " & DataFieldName("ParentID") & " = " & CStr(.AuditID)
					End With
				End If
			End Get
		End Property
		''' <summary>
		''' Typed indexer. The cast holds because Add(row) wraps every loaded row in the audit
		''' isotope Obj.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal index As Integer) _
		  As NS_Audit_MaterialBalance.Audit_MaterialBalance.Isotope.Obj
			Get
				Return CType(MyBase.NSBaseItem(index), Obj)
			End Get
		End Property

		Public Overrides ReadOnly Property TableName() As String
			Get
				Return "MaterialBalanceIsotope"
			End Get
		End Property
		Public Overrides ReadOnly Property TableNames() As String
			Get
				Return "MaterialBalanceIsotope"
			End Get
		End Property
		Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
			Add(New Obj(row))
		End Sub
		Public Overrides Sub AddDefault()
			MyBase.AddDefault()
		End Sub
		Public Overrides Sub AddNullEntry()
			' A blank audit isotope is appended.
			Add(New Obj)
		End Sub
		''' <summary>
		''' Adds the five audit column mappings after the base mappings.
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
	''' <summary>
	''' Audit isotope row. Setting its MaterialType also derives GenericMaterialType from the
	''' reference lookup.
	''' </summary>
	Public Class Obj
		Inherits NS_Material.Isotope.Obj
		Public Sub New(ByVal row As DataRow)
			MyBase.New(row)
		End Sub
		Public Sub New()
			MyBase.New()
		End Sub
		<Browsable(False)> Public Property AuditID() As Integer
			Get
				Return CInt(GetValue("AuditID"))
			End Get
			Set(ByVal Value As Integer)
				SetValue("AuditID", Value)
			End Set
		End Property
		<Browsable(False)> Public Property ChangedByUserID() As String
			Get
				Return GetValue("ChangedByUserID").ToString
			End Get
			Set(ByVal Value As String)
				SetValue("ChangedByUserID", Value)
			End Set
		End Property
		<Browsable(False)> Public ReadOnly Property ModType() As String
			Get
				Dim result As String = String.Empty
				Select Case GetValue("ModType").ToString
					Case "A" : result = "ADD"
					Case "U" : result = "UPDATE"
					Case "D" : result = "DELETE"
				End Select
				Return result
			End Get
		End Property
        <Browsable(False)> Public Property SystemDate() As Date
            Get
                Return GetValue("SystemDate")
            End Get
            Set(ByVal Value As Date)
                SetValue("SystemDate", Value)
            End Set
        End Property
        ''' <summary>
        ''' The setter stores the trimmed, upper-cased type and then fills GenericMaterialType. It
        ''' checks four cases in order against the MaterialTypes lookup table of the parent
        ''' collection. Single quotes are doubled for the Select filter, so O'X is searched as
        ''' 'O''X'. For example, " abc " with a lookup row flagged 'T' stores "ABC" in both columns.
        ''' </summary>
        Public Overrides Property MaterialType() As String
            Get
                Return CStr(GetValue("MaterialType"))
            End Get
            Set(ByVal Value As String)
                SetValue("MaterialType", Value.Trim.ToUpper)
                ' A blank or all-space value also blanks the generic type, and the lookup table is
                ' not consulted.
                If Value.Trim.Length = 0 Then
                    SetValue("GenericMaterialType", Value.Trim)
                ElseIf MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & Value.Trim.Replace("'", "''") & "' And IsGenericMaterialType = 'T'").Length > 0 Then
                    SetValue("GenericMaterialType", Value.Trim.ToUpper)
                ElseIf MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & Value.Trim.Replace("'", "''") & "' And IsGenericMaterialType is Null").Length > 0 Then
                    SetValue("GenericMaterialType", MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & Value.Trim.Replace("'", "''") & "'")(0)("GenericMaterialType").ToString)
                Else
                    SetValue("GenericMaterialType", Value.Trim.ToUpper)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Like Element.Obj, editability follows the parent object.
        ''' </summary>
        Public Overrides ReadOnly Property Editable() As Boolean
			Get
				Return MyParentObj.Editable
			End Get
		End Property
		Public Shadows ReadOnly Property MyParent() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Isotope.Collection
			Get
				Return CType(Parent, NS_Audit_MaterialBalance.Audit_MaterialBalance.Isotope.Collection)
			End Get
		End Property

	End Class

End Namespace
Namespace ConciseNote
    ''' <summary>
    ''' Collection of audit concise notes. They are keyed by material balance period rather than by
    ''' material.
    ''' </summary>
    Public Class Collection
        Inherits NS_Material.ConciseNote.Collection
        Public Sub New()
        End Sub
        ''' <summary>
        ''' With a parent material, the notes match on MaterialBalancePeriodID rather than
        ''' MaterialID, with ParentID set to the material's AuditID. For example, period 3 and
        ''' AuditID 7 give "&lt;period field&gt; = 3 And &lt;ParentID field&gt; = 7".
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria As String
            Get
                If ParentMaterial Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentMaterial
                        Return DataFieldName("MaterialBalancePeriodID") & " = " & CStr(.MaterialBalancePeriodID) _
                        & " And " & DataFieldName("ParentID") & " = " & CStr(.AuditID)
                    End With
                End If
            End Get
        End Property
        Friend Shadows Property ParentMaterial() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj
            Get
                Return CType(ParentObject, NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj)
            End Get
            Set(ByVal Value As NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj)
                ParentObject = Value
            End Set
        End Property
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) _
          As NS_Audit_MaterialBalance.Audit_MaterialBalance.ConciseNote.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property
        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceConciseNotes"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "MaterialBalanceConciseNotes"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
        End Sub
        ''' <summary>
        ''' After the base adds a note, the last item takes the period and material IDs of the
        ''' owning material. Item(Count - 1) assumes the base appended the new note at the end. The
        ''' CType throws if ParentObject is not an audit material.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With CType(ParentObject, NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj)
                Item(Count - 1).MaterialBalancePeriodID = .MaterialBalancePeriodID
                Item(Count - 1).MaterialID = .MaterialID
            End With
        End Sub
        Public Overrides Sub AddNullEntry()
            ' A blank audit note is appended.
            Add(New Obj)
        End Sub
        ''' <summary>
        ''' Besides the five audit columns, MaterialBalancePeriodID is mapped so that the note
        ''' property and the ParentCriteria field resolve.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("MaterialBalancePeriodID", "MaterialBalancePeriodID")
                .Add("AuditID", "AuditID")
                .Add("ChangedByUserID", "ChangedByUserID")
                .Add("SystemDate", "SystemDate")
                .Add("ModType", "ModType")
                .Add("ParentID", "ParentID")
            End With
        End Sub
    End Class
    ''' <summary>
    ''' Audit concise note row. It adds the audit columns and the period ID that AddDefault copies
    ''' from the material.
    ''' </summary>
    Public Class Obj
        Inherits NS_Material.ConciseNote.Obj
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
        <Browsable(False)> Public Property AuditID() As Integer
            Get
                Return CInt(GetValue("AuditID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("AuditID", Value)
            End Set
        End Property
        <Browsable(False)> Public Property ChangedByUserID() As String
            Get
                Return GetValue("ChangedByUserID").ToString
            End Get
            Set(ByVal Value As String)
                SetValue("ChangedByUserID", Value)
            End Set
        End Property
        <Browsable(False)> Public ReadOnly Property ModType() As String
            Get
                Dim result As String = String.Empty
                Select Case GetValue("ModType").ToString
                    Case "A" : result = "ADD"
                    Case "U" : result = "UPDATE"
                    Case "D" : result = "DELETE"
                End Select
                Return result
            End Get
        End Property
        <Browsable(False)> Public Property SystemDate() As Date
            Get
                Return GetValue("SystemDate")
            End Get
            Set(ByVal Value As Date)
                SetValue("SystemDate", Value)
            End Set
        End Property
        <Browsable(False)> Public Property MaterialBalancePeriodID() As Integer
            Get
                Return CInt(GetValue("MaterialBalancePeriodID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialBalancePeriodID", Value)
            End Set
        End Property
    End Class
End Namespace
Namespace Process
    ''' <summary>
    ''' Collection of audit processes for one material, read from the MaterialBalanceProcess table.
    ''' </summary>
    Public Class Collection
        Inherits NS_Material.Process.Collection
        Public Sub New()
        End Sub
        Friend Shadows Property ParentMaterial() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj
            Get
                Return CType(ParentObject, NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj)
            End Get
            Set(ByVal Value As NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj)
                ParentObject = Value
            End Set
        End Property
        ''' <summary>
        ''' Same filter shape as the element collection: MaterialID together with ParentID equal to
        ''' the material's AuditID.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria As String
            Get
                If ParentMaterial Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentMaterial
                        Return DataFieldName("MaterialID") & " = " & CStr(.MaterialID) & _
                          " And " & DataFieldName("ParentID") & " = " & CStr(.AuditID)
                    End With
                End If
            End Get
        End Property
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) _
          As NS_Audit_MaterialBalance.Audit_MaterialBalance.Process.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceProcess"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "MaterialBalanceprocess"
            End Get
        End Property
        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
        End Sub
        ''' <summary>
        ''' Fills the process that the base just appended. The IDs come from the material, and the
        ''' run number and work date come from the material collection's ProcessData. ProcessCode is
        ''' set to "A". The sequence number is the count after the addition, so with two processes
        ''' already present the new one gets 3.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With CType(ParentObject, NS_Audit_MaterialBalance.Audit_MaterialBalance.Material.Obj)
                Item(Count - 1).MaterialBalancePeriodID = .MaterialBalancePeriodID
                Item(Count - 1).MaterialID = .MaterialID
                Item(Count - 1).RunNumber = ParentMaterial.MyParent.ProcessData.RunNumber
                Item(Count - 1).WorkDate = ParentMaterial.MyParent.ProcessData.WorkDate
                Item(Count - 1).ProcessCode = "A"
                Item(Count - 1).SequenceNumber = Me.Count

            End With
        End Sub
        Public Overrides Sub AddNullEntry()
            ' A blank audit process is appended.
            Add(New Obj)
        End Sub
        ''' <summary>
        ''' Maps MaterialBalancePeriodID as well as the five audit columns, because AddDefault sets
        ''' the period on each new process.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("MaterialBalancePeriodID", "MaterialBalancePeriodID")
                .Add("AuditID", "AuditID")
                .Add("ChangedByUserID", "ChangedByUserID")
                .Add("SystemDate", "SystemDate")
                .Add("ModType", "ModType")
                .Add("ParentID", "ParentID")
            End With
        End Sub
    End Class
    ''' <summary>
    ''' Audit process row. It adds the audit columns and the period ID, and swaps in the audit
    ''' process detail collection.
    ''' </summary>
    Public Class Obj
        Inherits NS_Material.Process.Obj
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
        <Browsable(False)> Public Property AuditID() As Integer
            Get
                Return CInt(GetValue("AuditID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("AuditID", Value)
            End Set
        End Property
        <Browsable(False)> Public ReadOnly Property ModType() As String
            Get
                Dim result As String = String.Empty
                Select Case GetValue("ModType").ToString
                    Case "A" : result = "ADD"
                    Case "U" : result = "UPDATE"
                    Case "D" : result = "DELETE"
                End Select
                Return result
            End Get
        End Property
        <Browsable(False)> Public Property SystemDate() As Date
            Get
                Return GetValue("SystemDate")
            End Get
            Set(ByVal Value As Date)
                SetValue("SystemDate", Value)
            End Set
        End Property
        <Browsable(False)> Public Property MaterialBalancePeriodID() As Integer
            Get
                Return CInt(GetValue("MaterialBalancePeriodID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialBalancePeriodID", Value)
            End Set
        End Property

        ''' <summary>
        ''' Same seeding pattern: the first read puts the audit detail collection in the field, so
        ''' that MaterialBalanceProcessDetails can cast the result.
        ''' </summary>
        Public Overrides ReadOnly Property ProcessDetails() As NS_Material.ProcessDetail.Collection
            Get
                If mvarProcessDetails Is Nothing Then
                    mvarProcessDetails = New NS_Audit_MaterialBalance.Audit_MaterialBalance.ProcessDetail.Collection
                    Return MyBase.ProcessDetails
                Else
                    Return mvarProcessDetails
                End If
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property MaterialBalanceProcessDetails() As NS_Audit_MaterialBalance.Audit_MaterialBalance.ProcessDetail.Collection
            Get
                Return CType(ProcessDetails, NS_Audit_MaterialBalance.Audit_MaterialBalance.ProcessDetail.Collection)
            End Get
        End Property
    End Class
End Namespace
Namespace ProcessDetail
	''' <summary>
	''' Collection of audit process detail rows for one process.
	''' </summary>
	Public Class Collection
		Inherits NS_Material.ProcessDetail.Collection
		Public Sub New()
		End Sub
		Friend Shadows Property ParentProcess() As NS_Audit_MaterialBalance.Audit_MaterialBalance.Process.Obj
			Get
				Return CType(ParentObject, NS_Audit_MaterialBalance.Audit_MaterialBalance.Process.Obj)
			End Get
			Set(ByVal Value As NS_Audit_MaterialBalance.Audit_MaterialBalance.Process.Obj)
				ParentObject = Value
			End Set
		End Property
		''' <summary>
		''' With a parent process, the filter matches ProcessID and sets ParentID to the process's
		''' AuditID. For example, ProcessID 21 and AuditID 7 give "&lt;ProcessID field&gt; = 21 And
		''' &lt;ParentID field&gt; = 7".
		''' </summary>
		Public Overrides ReadOnly Property ParentCriteria As String
			Get
				If ParentProcess Is Nothing Then
					Return MyBase.ParentCriteria
				Else
					With ParentProcess
						Return DataFieldName("ProcessID") & " = " & CStr(.ProcessID) & _
						  " And " & DataFieldName("ParentID") & " = " & CStr(.AuditID)
					End With
				End If
			End Get
		End Property
		Default Public Shadows ReadOnly Property Item(ByVal index As Integer) _
		  As NS_Audit_MaterialBalance.Audit_MaterialBalance.ProcessDetail.Obj
			Get
				Return CType(MyBase.NSBaseItem(index), Obj)
			End Get
		End Property

		Public Overrides ReadOnly Property TableName() As String
			Get
				Return "MaterialBalanceProcessDetail"
			End Get
		End Property
		Public Overrides ReadOnly Property TableNames() As String
			Get
				Return "MaterialBalanceProcessDetail"
			End Get
		End Property
		Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
			Add(New Obj(row))
		End Sub
		Public Overrides Sub AddDefault()
			MyBase.AddDefault()

		End Sub
		Public Overrides Sub AddNullEntry()
			' A blank audit detail is appended.
			Add(New Obj)
		End Sub
		''' <summary>
		''' Adds the five audit column mappings after the base mappings.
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
	''' <summary>
	''' Audit process detail row. It adds the audit columns and an error text lookup.
	''' </summary>
	Public Class Obj
		Inherits NS_Material.ProcessDetail.Obj
		Public Sub New(ByVal row As DataRow)
			MyBase.New(row)
		End Sub
		Public Sub New()
			MyBase.New()
		End Sub
		<Browsable(False)> Public Property AuditID() As Integer
			Get
				Return CInt(GetValue("AuditID"))
			End Get
			Set(ByVal Value As Integer)
				SetValue("AuditID", Value)
			End Set
		End Property
		<Browsable(False)> Public Property ChangedByUserID() As String
			Get
				Return GetValue("ChangedByUserID").ToString
			End Get
			Set(ByVal Value As String)
				SetValue("ChangedByUserID", Value)
			End Set
		End Property
		<Browsable(False)> Public ReadOnly Property ModType() As String
			Get
				Dim result As String = String.Empty
				Select Case GetValue("ModType").ToString
					Case "A" : result = "ADD"
					Case "U" : result = "UPDATE"
					Case "D" : result = "DELETE"
				End Select
				Return result
			End Get
		End Property
        <Browsable(False)> Public Property SystemDate() As Date
            Get
                Return GetValue("SystemDate")
            End Get
            Set(ByVal Value As Date)
                SetValue("SystemDate", Value)
            End Set
        End Property

        ''' <summary>
        ''' Always editable, whatever its parent's state, unlike elements and isotopes, which defer
        ''' to their parent object.
        ''' </summary>
        Public Overrides ReadOnly Property Editable() As Boolean
			Get
				Return True
			End Get
		End Property

        ''' <summary>
        ''' Looks up ErrorID in the MaterialBalanceErrorCode table of the parent collection's data
        ''' set. That table must exist there, because the Tables indexer returns Nothing for an
        ''' unknown name and Select would then throw. The loop returns on the first matching row, so
        ''' any later matches are ignored. The result joins the trimmed short description and the
        ''' trimmed description with one space: " E1 " and "Bad weight " give "E1 Bad weight". With
        ''' no match, the result is "".
        ''' </summary>
        Public ReadOnly Property ErrorDescription() As String
            Get
                Dim rows() As DataRow = MyParent.Data.Tables("MaterialBalanceErrorCode").Select("ErrorID = " & CStr(ErrorID))
                For Each row As DataRow In rows
                    Return Trim(row("ShortDescription").ToString) & " " & Trim(row("Description").ToString)
                Next
                Return ""
            End Get
        End Property
    End Class

End Namespace
