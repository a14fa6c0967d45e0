' Wraps CompCode table rows as objects, each owning a child collection of CompCodeMaterial rows
' that is built on first use from the same DataSet. Changing an object's CompCode also rewrites
' the CompCode column of its matching CompCodeMaterial rows. Delete and UnDelete pass through to
' the children, and Clone copies the scalar fields and then rebuilds every child in the target.
' AddDefault sets CompCodeID before CompCode so that the child-row update matches on the new ID.
Imports NS_Base
Imports LSBase

Namespace CompCode
Public NotInheritable Class Obj
    Inherits TeltaLia.Obj

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        'empty
    End Sub

    Public Property CompCodeID() As Integer
        Get
            ' Convert.ToInt32 turns Nothing into 0 but throws on DBNull, so the column must hold a
            ' number when this is read.
            Return Convert.ToInt32(GetValue("CompCodeID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("CompCodeID", Value)
        End Set
    End Property

    Public Property CompCode() As String
        Get
            Return Convert.ToString(GetValue("CompCode"))
        End Get
        Set(ByVal Value As String)
            ' Before this object's own column changes, every CompCodeMaterial row in the parent's
            ' DataSet with the same CompCodeID gets the trimmed, upper-case code. For example,
            ' with CompCodeID 7 and value ' ab1 ', every row with CompCodeID 7 gets 'AB1'.
            ' CompCodeID must be set first, and a DBNull CompCodeID in any row makes
            ' Convert.ToInt32 throw.
            For Each dr As DataRow In MyParent.Data.Tables("CompCodeMaterial").Rows
                If Convert.ToInt32(dr("CompCodeID")) = CompCodeID Then dr("CompCode") = Value.Trim.ToUpper()
            Next
            SetValue("CompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Convert.ToString(GetValue("Description"))
        End Get
        Set(ByVal Value As String)
            SetValue("Description", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property OldDescription() As String
        Get
            Return Convert.ToString(GetValue("OldDescription"))
        End Get
        Set(ByVal Value As String)
            SetValue("OldDescription", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property TransactionRestrictCode() As String
        Get
            Return Convert.ToString(GetValue("TransactionRestrictCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("TransactionRestrictCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property XCCODE_APP() As String
        Get
            Return Convert.ToString(GetValue("XCCODE_APP"))
        End Get
        Set(ByVal Value As String)
            SetValue("XCCODE_APP", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property XCWEAPONS() As String
        Get
            Return Convert.ToString(GetValue("XCWEAPONS"))
        End Get
        Set(ByVal Value As String)
            SetValue("XCWEAPONS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property XCIN_LN_TYP() As String
        Get
            Return Convert.ToString(GetValue("XCIN_LN_TYP"))
        End Get
        Set(ByVal Value As String)
            SetValue("XCIN_LN_TYP", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property InventoryRestrictCode() As String
        Get
            Return Convert.ToString(GetValue("InventoryRestrictCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("InventoryRestrictCode", Value.Trim.ToUpper)

        End Set
    End Property

    Public Property XCTOT_FWD_L() As String
        Get
            Return Convert.ToString(GetValue("XCTOT_FWD_L"))
        End Get
        Set(ByVal Value As String)
            SetValue("XCTOT_FWD_L", Value.Trim.ToUpper)
        End Set
    End Property


    '*Property AdditionalDescription
    '*Type: string
    '*This property handles the AdditionalDescription column of the CompCode table.
    Public Property AdditionalDescription() As String
        Get
            Return Convert.ToString(GetValue("AdditionalDescription"))
        End Get
        Set(ByVal Value As String)
            SetValue("AdditionalDescription", Value.Trim.ToUpper)
        End Set
    End Property

    '*This Property returns the child collection for the CompCodeMaterial.
    Private mvarCompCodeMaterials As CompCodeMaterial.Collection
    ''' <summary>
    ''' Built on first access and then cached in mvarCompCodeMaterials, so later reads return the
    ''' same collection.
    ''' </summary>
    Public ReadOnly Property CompCodeMaterial() As CompCodeMaterial.Collection
        Get
            If mvarCompCodeMaterials Is Nothing Then
                ' The child shares the parent's audit flag, error list and DataSet. It gets this
                ' object as ParentObject before SetFilterCriteria and Refresh(False) run on it.
                mvarCompCodeMaterials = New CompCodeMaterial.Collection(MyParent.AUDIT_FLAG)
                With mvarCompCodeMaterials
                    .Errors = MyParent.Errors
                    .ParentObject = Me
                    .AssignDataSet(MyParent.Data)
                    .SetFilterCriteria()
                    .Refresh(False)
                End With
            End If

            Return mvarCompCodeMaterials

        End Get
        End Property


    Public ReadOnly Property TransactionRestrictCodeList() As StaticData.Collection
        Get
            ' The two restriction-code lists come from different static data lists on
            ' ReferenceLookup, one for each column.
            Return MyParent.ReferenceLookup.StaticDataList("RESTRICT CODE")
        End Get
    End Property

    Public ReadOnly Property InventoryRestrictCodeList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("INV DATA RESTICT")
        End Get
    End Property

    Public Overrides Sub Delete()

        ' Deletes the object first and then its children. Reading CompCodeMaterial here builds and
        ' loads the child collection if it was not used before.
        MyBase.Delete()
        Me.CompCodeMaterial.Delete()

    End Sub

    Public Overrides Sub UnDelete()

        ' Undoes Delete in the same order, restoring the children after the object itself.
        MyBase.UnDelete()
        Me.CompCodeMaterial.UnDelete()

    End Sub


End Class

Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal p_auditFlag As Boolean)
        MyBase.New(p_auditFlag)
    End Sub

    '*This method returns a specific CompCode from the collection.
    '*Returns: CompCode object
    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(BaseItem(index), Obj)
        End Get
    End Property

    '*Property TableName
    '*Type: string
    '*This property is used to display the table name.
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "CompCode"

        End Get
    End Property

    Public Overrides ReadOnly Property TableNames() As String
        Get
            ' A comma-separated string naming both tables this collection works with, parent table
            ' first.
            Return "CompCode,CompCodeMaterial"
        End Get
    End Property

    Protected Overloads Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))

    End Sub
    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        With Me(Count - 1)
            ' CompCodeID must be set before CompCode because the CompCode setter uses it to find
            ' the matching CompCodeMaterial rows.
            .CompCodeID = Base.BaseCollection.MaxID
            .CompCode = ""

        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' Appends a row-less Obj from the parameterless constructor after the base AddNullEntry
        ' runs.
        MyBase.Add(New Obj())

    End Sub


    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

        With Me.PropertyMappings


            ' Each name maps to an identically spelled column; CompCodeID is also the key that
            ' TranslateFilter passes.
            .Add("CompCodeID", "CompCodeID")
            .Add("CompCode", "CompCode")
            .Add("Description", "Description")
            .Add("OldDescription", "OldDescription")
            .Add("TransactionRestrictCode", "TransactionRestrictCode")
            .Add("XCCODE_APP", "XCCODE_APP")
            .Add("XCWEAPONS", "XCWEAPONS")
            .Add("XCIN_LN_TYP", "XCIN_LN_TYP")
            .Add("InventoryRestrictCode", "InventoryRestrictCode")
            .Add("XCTOT_FWD_L", "XCTOT_FWD_L")
            .Add("AdditionalDescription", "AdditionalDescription")


        End With

    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        MyBase.Clone(colObject)
        ' Fills the last item, so the caller must append it first. The cast throws for any object
        ' that is not a CompCode Obj.
        Dim fromObj As CompCode.Obj = CType(colObject, CompCode.Obj)
        With Me(Count - 1)

            .Description = fromObj.Description
            .OldDescription = fromObj.OldDescription
            .TransactionRestrictCode = fromObj.TransactionRestrictCode
            .XCCODE_APP = fromObj.XCCODE_APP
            .XCWEAPONS = fromObj.XCWEAPONS
            .XCIN_LN_TYP = fromObj.XCIN_LN_TYP
            .InventoryRestrictCode = fromObj.InventoryRestrictCode
            .XCTOT_FWD_L = fromObj.XCTOT_FWD_L
            .AdditionalDescription = fromObj.AdditionalDescription
            'child collection

            For i As Integer = 0 To fromObj.CompCodeMaterial.Count - 1
                ' Each source child gets a fresh default entry in the target's children and is
                ' then cloned into it, the same append-then-Clone order this method needs from its
                ' own callers. A source with 3 materials, for example, adds 3 child entries.
                .CompCodeMaterial.AddDefault()
                .CompCodeMaterial.Clone(fromObj.CompCodeMaterial.Item(i))
            Next

        End With

    End Sub

#Region "lookup code"
    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return CType(GenericLookup(whereClause), Obj)
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' Passes 'CompCodeID' as the second argument of the base TranslateFilter.
        Return MyBase.TranslateFilter(filterCriteria, "CompCodeID")
    End Function
#End Region

End Class
End Namespace
