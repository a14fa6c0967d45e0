Imports System.Reflection
Imports System.Runtime.Remoting
Imports LSInterface
Imports NS_Interface

Namespace NSBase

    ''' <summary>
    ''' The base of the NS business collections. It reaches the NS business tier
    ''' (INSBusinessLogic) for loading, validating and saving, and carries the ProcessData of the
    ''' process run it belongs to.
    ''' </summary>
    Public MustInherit Class NSBaseCollection
        Inherits ObvoTix.Base.BaseCollection

        Private Shared mvarMyBusinessService As INSBusinessLogic
        Private mvarProcessData As NS_Utility.ProcessData

        Protected Sub New()
            MyBase.New()
        End Sub

        Default Public ReadOnly Property NSBaseItem(ByVal index As Integer) As NSBaseObject
            Get
                Return CType(BaseItem(index), NSBaseObject)
            End Get
        End Property

        ''' <summary>
        ''' The NS business tier, resolved once for the process: a remoting client registered for
        ''' NS_Interface.INSBusinessLogic through BASECONFIG when there is one, otherwise
        ''' NS_BusinessLogic.dll from the application folder, in process.
        ''' </summary>
        Public ReadOnly Property MyBusinessService() As INSBusinessLogic
            Get
                If mvarMyBusinessService Is Nothing Then
                    Dim service As INSBusinessLogic = Nothing
                    Try
                        If GalnoNix.Utility.BASECONFIG IsNot Nothing Then
                            If RemotingConfiguration.IsWellKnownClientType(GetType(INSBusinessLogic)) Is Nothing Then
                                RemotingConfiguration.Configure(GalnoNix.Utility.BASECONFIG, False)
                            End If
                            For Each entry As WellKnownClientTypeEntry In RemotingConfiguration.GetRegisteredWellKnownClientTypes()
                                If String.Compare(entry.TypeName, "NS_Interface.INSBusinessLogic", True) = 0 Then
                                    service = CType(RemotingServices.Connect(GetType(INSBusinessLogic), entry.ObjectUrl), INSBusinessLogic)
                                    Exit For
                                End If
                            Next
                        End If
                        If service Is Nothing Then service = LoadBusinessLogic()
                    Catch ex As RemotingException
                        service = LoadBusinessLogic()
                    End Try
                    mvarMyBusinessService = service
                End If
                Return mvarMyBusinessService
            End Get
        End Property

        ''' <summary>
        ''' Loading, validating and saving go to the NS business tier.
        ''' </summary>
        Protected Overrides ReadOnly Property BusinessService() As IBusinessLogic
            Get
                Return MyBusinessService
            End Get
        End Property

        ''' <summary>
        ''' The run this collection works for; child collections are given their parent's.
        ''' </summary>
        Public Property ProcessData() As NS_Utility.ProcessData
            Get
                If mvarProcessData Is Nothing Then mvarProcessData = New NS_Utility.ProcessData
                Return mvarProcessData
            End Get
            Set(ByVal Value As NS_Utility.ProcessData)
                mvarProcessData = Value
            End Set
        End Property

        ''' <summary>
        ''' Adds an object to the list (the base Add), for subclasses that shadow Add.
        ''' </summary>
        Protected Sub BaseAdd(ByVal obj As NSBaseObject)
            MyBase.Add(obj)
        End Sub

        Protected Sub AddBase(ByVal obj As NSBaseObject)
            MyBase.Add(obj)
        End Sub

        ''' <summary>
        ''' A new row starts with its text columns empty rather than null: the subclasses' AddDefault
        ''' read some of them (as String) before they set them.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            Dim row As DataRow = BaseItem(Count - 1).Row
            For Each column As DataColumn In row.Table.Columns
                If column.DataType Is GetType(String) AndAlso row.IsNull(column) Then row(column) = ""
            Next
        End Sub

        Private Shared Function LoadBusinessLogic() As INSBusinessLogic
            Dim dyn As [Assembly] = [Assembly].LoadFrom(My.Application.Info.DirectoryPath & "\NS_BusinessLogic.dll")
            Return CType(dyn.CreateInstance("NS_BusinessLogic.NSBusinessLogic"), INSBusinessLogic)
        End Function

    End Class

End Namespace
