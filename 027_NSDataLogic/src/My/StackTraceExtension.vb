Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' My.Application.Info.StackTrace: the current call stack as text, which the data tier searches
''' for the names of the screens and handlers that called it.
''' </summary>
<HideModuleName()> _
Friend Module AssemblyInfoStackTrace
    <Extension()> _
    Friend Function StackTrace(ByVal info As AssemblyInfo) As String
        Return Environment.StackTrace
    End Function
End Module
