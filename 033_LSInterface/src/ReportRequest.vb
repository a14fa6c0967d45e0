''' <summary>
''' Describes one stored-procedure call. The name given to the constructor is the report name and,
''' until a caller sets another, the procedure name. After the call the data tier copies each
''' parameter's value back, so output parameters are read from Parameters(name).Value.
''' </summary>
<Serializable()> _
Public Class ReportRequest
    Private mvarProcedureName As String
    Private mvarReportName As String
    Private mvarUserName As String = GalnoNix.Utility.USERNAME
    Private mvarParameters As New Parameter.Collection

    Public Sub New(ByVal reportName As String)
        mvarReportName = reportName
        mvarProcedureName = reportName
    End Sub

    Public Property ProcedureName() As String
        Get
            Return mvarProcedureName
        End Get
        Set(ByVal value As String)
            mvarProcedureName = value
        End Set
    End Property

    Public Property ReportName() As String
        Get
            Return mvarReportName
        End Get
        Set(ByVal value As String)
            mvarReportName = value
        End Set
    End Property

    ''' <summary>
    ''' The name the data tier writes to the session's user table for the procedures to read. It
    ''' starts as the signed-in user.
    ''' </summary>
    Public Property UserName() As String
        Get
            Return mvarUserName
        End Get
        Set(ByVal value As String)
            mvarUserName = value
        End Set
    End Property

    Public ReadOnly Property Parameters() As Parameter.Collection
        Get
            Return mvarParameters
        End Get
    End Property
End Class
