Imports System.Xml

Namespace CyviLio

    ''' <summary>
    ''' An application error that carries the assembly/class/method where it was raised and every
    ''' place it passed on its way up (AddRouting). ShowError shows it in frmCustomError, whose
    ''' Save button writes it out with CreateXML.
    ''' </summary>
    <Serializable()> Public Class Obj
        Inherits Exception

        Private mvarErrorText As String
        Private mvarErrorDescription As String
        Private mvarFormProducingError As String
        Private mvarStackTrace As String

        Public Sub New(ByVal assemblyName As String, ByVal className As String, ByVal methodName As String, ByVal message As String, ByVal errDescription As String)
            Me.New(assemblyName, className, methodName, message, errDescription, "")
        End Sub

        Public Sub New(ByVal assemblyName As String, ByVal className As String, ByVal methodName As String, ByVal message As String, ByVal errDescription As String, ByVal formText As String)
            MyBase.New(message)
            mvarErrorText = If(String.IsNullOrEmpty(errDescription), message, message & vbCr & errDescription)
            mvarErrorDescription = errDescription
            mvarFormProducingError = formText
            mvarStackTrace = Route(assemblyName, className, methodName)
        End Sub

        ''' <summary>
        ''' The text shown to the user, message and description; callers append the context they know.
        ''' </summary>
        Public Property ErrorText() As String
            Get
                Return mvarErrorText
            End Get
            Set(ByVal Value As String)
                mvarErrorText = Value
            End Set
        End Property

        ''' <summary>
        ''' The developers' text: the same as ErrorText, under the name the process screens append to.
        ''' </summary>
        Public Property Developer_Message() As String
            Get
                Return mvarErrorText
            End Get
            Set(ByVal Value As String)
                mvarErrorText = Value
            End Set
        End Property

        Public Property FormProducingError() As String
            Get
                Return mvarFormProducingError
            End Get
            Set(ByVal Value As String)
                mvarFormProducingError = Value
            End Set
        End Property

        ''' <summary>
        ''' The routing trail, one assembly.class.method a line, where the error was raised first.
        ''' </summary>
        Public Property Stack_Trace() As String
            Get
                Return mvarStackTrace
            End Get
            Set(ByVal Value As String)
                mvarStackTrace = Value
            End Set
        End Property

        Public Sub AddRouting(ByVal assemblyName As String, ByVal className As String, ByVal methodName As String)
            mvarStackTrace &= vbCrLf & Route(assemblyName, className, methodName)
        End Sub

        ''' <summary>
        ''' Shows the error in frmCustomError, as a dialog when modal is True.
        ''' </summary>
        Public Sub ShowError(ByVal modal As Boolean, Optional ByVal topMost As Boolean = False)
            Dim frm As New frmCustomError(Me)
            If Not String.IsNullOrEmpty(mvarFormProducingError) Then
                frm.Text = "Error in " & mvarFormProducingError
            End If
            frm.TopMost = topMost
            If modal Then
                frm.ShowDialog()
            Else
                frm.Show()
            End If
        End Sub

        Public Sub CreateXML(ByVal fileName As String)
            Dim settings As New XmlWriterSettings
            settings.Indent = True
            Using writer As XmlWriter = XmlWriter.Create(fileName, settings)
                writer.WriteStartElement("Error")
                writer.WriteElementString("Date", Now.ToString("s"))
                writer.WriteElementString("Form", mvarFormProducingError)
                writer.WriteElementString("Message", Message)
                writer.WriteElementString("ErrorText", mvarErrorText)
                writer.WriteElementString("Description", mvarErrorDescription)
                writer.WriteStartElement("Routing")
                For Each entry As String In mvarStackTrace.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                    writer.WriteElementString("Method", entry)
                Next
                writer.WriteEndElement()
                writer.WriteEndElement()
            End Using
        End Sub

        Public Overrides Function ToString() As String
            Return "Form: " & mvarFormProducingError & vbCrLf &
                "Error: " & mvarErrorText & vbCrLf &
                "Description: " & mvarErrorDescription & vbCrLf &
                "Routing:" & vbCrLf & mvarStackTrace
        End Function

        Private Shared Function Route(ByVal assemblyName As String, ByVal className As String, ByVal methodName As String) As String
            Return assemblyName & "." & className & "." & methodName
        End Function
    End Class

End Namespace

Namespace Global.CyviLio

    ''' <summary>
    ''' The same error under the short name CyviLio.Obj that most callers outside this library use.
    ''' </summary>
    <Serializable()> Public Class Obj
        Inherits Global.CyviLio.CyviLio.Obj

        Public Sub New(ByVal assemblyName As String, ByVal className As String, ByVal methodName As String, ByVal message As String, ByVal errDescription As String)
            MyBase.New(assemblyName, className, methodName, message, errDescription)
        End Sub

        Public Sub New(ByVal assemblyName As String, ByVal className As String, ByVal methodName As String, ByVal message As String, ByVal errDescription As String, ByVal formText As String)
            MyBase.New(assemblyName, className, methodName, message, errDescription, formText)
        End Sub
    End Class

End Namespace
