' Holds the detail lines of one transaction process, read from TransactionProcessDetail. The
' process set through ParentProcess links them. ParentCriteria filters on its ProcessID, and
' AddDefault stamps that ProcessID on each new line. MaterialID and ObligationID are added to the
' base mappings.
Imports RalraLor.Object
Imports NS_Material.MaterialGeneral
Imports NS_Transaction.Transaction

Namespace Transaction.ProcessDetail
    Public Class Collection
        Inherits NS_Material.ProcessDetail.Collection
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As NS_Transaction.Transaction.ProcessDetail.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), NS_Transaction.Transaction.ProcessDetail.Obj)
            End Get
        End Property
        Public Overrides ReadOnly Property TableName As String
            Get
                Return "TransactionProcessDetail"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames As String
            Get
                Return "TransactionProcessDetail"
            End Get
        End Property
        ''' <summary>
        ''' With no parent process the base criteria apply. Otherwise, for example, ProcessID 30
        ''' gives "&lt;ProcessID column&gt; = 30".
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria As String
            Get
                If ParentProcess Is Nothing Then Return MyBase.ParentCriteria
                With ParentProcess
                    Return DataFieldName("ProcessID") & " = " & .ProcessID
                End With
            End Get
        End Property
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New NS_Transaction.Transaction.ProcessDetail.Obj(row))
        End Sub
        ''' <summary>
        ''' ParentProcess must be set. The line the base appends at Count - 1 receives its
        ''' ProcessID. Process.Obj sets ParentObject to the process when it builds this collection.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            Me.Item(Me.Count - 1).ProcessID = ParentProcess.ProcessID
        End Sub
        Public Overrides Sub AddNullEntry()
            MyBase.Add(New NS_Transaction.Transaction.ProcessDetail.Obj)
        End Sub
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("MaterialID", "MaterialID")
                .Add("ObligationID", "ObligationID")
            End With
        End Sub
        ''' <summary>
        ''' Gives the base parent a typed view; both get and set go through ParentObject.
        ''' </summary>
        Friend Shadows Property ParentProcess As NS_Transaction.Transaction.Process.Obj
            Get
                Return CType(MyBase.ParentObject, NS_Transaction.Transaction.Process.Obj)
            End Get
            Set(ByVal value As NS_Transaction.Transaction.Process.Obj)
                MyBase.ParentObject = value
            End Set
        End Property
    End Class
End Namespace
