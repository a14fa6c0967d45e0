' Material balance processes attached to one material. The collection keeps that material as its
' parent, loads only processes with its MaterialID, and fills new entries from the parent and from
' the process data of the parent's own owner. Each Obj adds a period ID and installs the material
' balance process detail collection type. MaterialBalanceProcessDetails exposes that collection
' already cast.
Imports ObvoTix.Base
Imports NS_Base.NSBase
Imports NS_Utility.Utility


Namespace Process

    Public Class Collection
        Inherits NS_Material.Process.Collection

        Public Sub New()
            MyBase.new()
        End Sub

#Region "Public Functions"

        Friend Property ParentMaterial() As Material.Obj
            Get
                Return CType(ParentObject, Material.Obj)
            End Get
            Set(ByVal value As Material.Obj)
                ParentObject = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the concise notes filter, only MaterialID is used, e.g. "MaterialID = 5" through
        ''' DataFieldName. Processes from every period of that material therefore match.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria As String
            Get

                If ParentMaterial Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentMaterial
                        Return DataFieldName("MaterialID") & " = " & .MaterialID
                    End With
                End If

            End Get
        End Property

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property

#End Region

#Region "Protected Functions"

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
        ''' The last item takes the parent's period and material IDs, the RunNumber and WorkDate
        ''' from ProcessData of the parent's MyParent, process code 'A', and a sequence number equal
        ''' to the new count. With two items already present, the new one gets 3. Both the parent
        ''' and its MyParent must be set first.
        ''' </summary>
        Public Overrides Sub AddDefault()
            Dim mbMaterial As Material.Obj
            MyBase.AddDefault()
            mbMaterial = CType(ParentObject, Material.Obj)
            Item(Count - 1).MaterialBalancePeriodID = mbMaterial.MaterialBalancePeriodID
            Item(Count - 1).MaterialID = mbMaterial.MaterialID
            Item(Count - 1).RunNumber = ParentMaterial.MyParent.ProcessData.RunNumber
            Item(Count - 1).WorkDate = ParentMaterial.MyParent.ProcessData.WorkDate
            Item(Count - 1).ProcessCode = "A"
            Item(Count - 1).SequenceNumber = Count
        End Sub

        Public Overrides Sub AddNullEntry()
            Add(New Obj())
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("MaterialBalancePeriodID", "MaterialBalancePeriodID")
            End With
        End Sub

#End Region

    End Class

    Public Class Obj
        Inherits NS_Material.Process.Obj

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
        End Sub

#Region "Public Properties"

        Public Property MaterialBalancePeriodID() As Integer
            Get
                Return Convert.ToInt32(GetValue("MaterialBalancePeriodID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialBalancePeriodID", Value)
            End Set
        End Property

        ''' <summary>
        ''' On first access the field is set to a new material balance detail collection and the
        ''' base getter's result is returned. Later calls return the field directly.
        ''' </summary>
        Public Overrides ReadOnly Property ProcessDetails() As NS_Material.ProcessDetail.Collection
            Get
                If mvarProcessDetails Is Nothing Then
                    mvarProcessDetails = New MaterialBalance.ProcessDetail.Collection()

                    Return MyBase.ProcessDetails
                Else
                    Return mvarProcessDetails
                End If
            End Get
        End Property

        ''' <summary>
        ''' Casts the result of ProcessDetails to the local detail collection. This holds only while
        ''' that property yields the type created above.
        ''' </summary>
        Public ReadOnly Property MaterialBalanceProcessDetails() As ProcessDetail.Collection
            Get
                Return CType(ProcessDetails, ProcessDetail.Collection)
            End Get
        End Property

#End Region

    End Class

End Namespace
