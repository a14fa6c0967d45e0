' Stand-in for Microsoft.SqlServer.Server.SqlContext and SqlPipe, the in-process context SQL Server
' gives a SQL CLR procedure. Here the host is the SQL Server stand-in (stubs/SqlServer): before it
' calls a procedure it calls SqlContext.Attach on the calling thread with the connection string that
' "context connection=true" stands for and the delegate that carries pipe messages back to the
' client. The values live in named thread slots, so every copy of this file (each CLR part and
' stubs/SqlClr/SqlContext.cs) sees the same context. Without a host, Pipe is Nothing, as outside
' SQL Server.
Namespace Global.Microsoft.SqlServer.Server

    Public NotInheritable Class SqlContext

        Private Sub New()
        End Sub

        Public Shared Sub Attach(ByVal contextConnectionString As String, ByVal send As Action(Of String))
            Threading.Thread.SetData(Threading.Thread.GetNamedDataSlot("SqlClr.ContextConnection"), contextConnectionString)
            Threading.Thread.SetData(Threading.Thread.GetNamedDataSlot("SqlClr.Send"), send)
        End Sub

        Friend Shared ReadOnly Property ContextConnectionString() As String
            Get
                Return CStr(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("SqlClr.ContextConnection")))
            End Get
        End Property

        Public Shared ReadOnly Property Pipe() As SqlPipe
            Get
                Dim send = TryCast(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("SqlClr.Send")), Action(Of String))
                If send Is Nothing Then Return Nothing
                Return New SqlPipe(send)
            End Get
        End Property
    End Class

    Public NotInheritable Class SqlPipe
        Private ReadOnly mSend As Action(Of String)

        Friend Sub New(ByVal send As Action(Of String))
            mSend = send
        End Sub

        ''' <summary>Sends the message to the client as an informational message.</summary>
        Public Sub Send(ByVal message As String)
            mSend(message)
        End Sub
    End Class

End Namespace
