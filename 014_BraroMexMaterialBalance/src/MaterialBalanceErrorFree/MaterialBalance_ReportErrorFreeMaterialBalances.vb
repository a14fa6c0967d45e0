' Report-date entries listed as error-free material balances, extended with ProcessCode and
' ProcessID columns. Each Obj is always editable and has a Tag flag held in a private field rather
' than in the row.
Imports ObvoTix.Base
Imports NS_Base.NSBase
Imports NS_Utility.Utility

Namespace MaterialBalanceErrorFree

    Public Class Collection

        Inherits MaterialBalance.ReportDate.Collection

#Region "Public Functions"

        ''' <summary>
        ''' Returns the local Obj type. The cast relies on Add(row) and AddNullEntry storing Obj
        ''' instances.
        ''' </summary>
        Default Overloads ReadOnly Property Item(ByVal Index As Integer) As Obj
            Get
                Return CType(MyBase.BaseItem(Index), Obj)
            End Get
        End Property

#End Region

#Region "Protected Functions"

        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
        End Sub

        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
        End Sub

        Public Overrides Sub AddNullEntry()
            Add(New Obj())
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                ' Both columns join the inherited mappings so that ProcessCode and ProcessID on
                ' Obj can read and write them by name.
                .Add("ProcessCode", "ProcessCode")
                .Add("ProcessID", "ProcessID")
            End With
        End Sub

#End Region

    End Class

    Public Class Obj
        Inherits MaterialBalance.ReportDate.Obj

        Private mvarTag As Boolean

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
        End Sub

        Public Property Tag() As Boolean
            Get
                Return mvarTag
            End Get
            Set(ByVal value As Boolean)
                mvarTag = value
            End Set
        End Property

        Public Property ProcessCode() As String
            Get
                Return Convert.ToString(GetValue("ProcessCode"))
            End Get
            Set(ByVal Value As String)
                ' The code is stored trimmed and upper-cased, so ' a ' is kept as 'A'.
                SetValue("ProcessCode", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ProcessID() As Integer
            Get
                ' Read back as an integer from the column mapped as ProcessID in the collection.
                Return Convert.ToInt32(GetValue("ProcessID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("ProcessID", Value)
            End Set
        End Property

        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
