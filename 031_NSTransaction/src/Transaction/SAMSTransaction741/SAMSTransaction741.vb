' A header collection and object for one transaction type. On top of the header mappings, the
' collection maps print options, the other-side action code and nine distribution fields. It turns
' each row into this type's Obj, and the object is always editable.
Namespace Transaction.SAMSTransaction741


Partial Public Class Collection 'generated from SAMSTransaction741


    Inherits NS_Transaction.Transaction.Header.Collection


    ''' <summary>
    ''' Casts the base item to this type's Obj, relying on the stored entries being of that type.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return Me.BaseItem(index)
        End Get
    End Property


    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

        MyBase.Add(New Obj(row))

    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
    End Sub


    ''' <summary>
    ''' Runs the header's null-entry logic first, then also appends an empty object of this type.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        MyBase.Add(New Obj())
    End Sub

    Protected Overrides Sub InitPropertyMappings()

        ' The base mappings come first, so the additions below extend them rather than replace
        ' them.
        MyBase.InitPropertyMappings()

        With Me.PropertyMappings
            .Add("Print", "Print")
            .Add("PrintBlankLines", "PrintBlankLines")
            .Add("OtherSideActionCode", "OtherSideActionCode")
            .Add("Distribution1", "Distribution1")
            .Add("Distribution2", "Distribution2")
            .Add("Distribution3", "Distribution3")
            .Add("Distribution4", "Distribution4")
            .Add("Distribution5", "Distribution5")
            .Add("Distribution6", "Distribution6")
            .Add("Distribution7", "Distribution7")
            .Add("Distribution8", "Distribution8")
            .Add("Distribution9", "Distribution9")
        End With

    End Sub


End Class


Partial Public Class Obj

    Inherits NS_Transaction.Transaction.Header.Obj

#Region "Public Functions and Subs"

#Region "Class Level Declarations"

    Public Sub New(ByVal row As System.Data.DataRow)
        MyBase.New(row)

    End Sub

    Public Sub New()
        MyBase.New()

    End Sub


#End Region 'Class Level Declarations

#Region "Public Methods"



    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            Return True
        End Get
    End Property


#End Region 'Public Methods

#End Region 'Public Functions and Subs

End Class

End Namespace
