''' <summary>
''' Records entries into a caller's collection and shows them. WriteError and WriteWarning both add
''' through AddError and then flag the newest item. ShowErrors displays the collection modally.
''' </summary>
Public Class Utility
    Public Shared Sub WriteError(ByVal Errors As Collection, ByVal sourceObj As String, ByVal sourceMethod As String, ByVal errMsg As String, ByVal colIndex As Integer)
        Call AddError(Errors, sourceObj, sourceMethod, errMsg, colIndex)
        ' This assumes the entry just added sits at position Count - 1.
        Errors.Item(Errors.Count - 1).IsError = True
    End Sub

    Public Shared Sub WriteWarning(ByVal Errors As Collection, ByVal sourceObj As String, ByVal sourceMethod As String, ByVal errMsg As String, ByVal colIndex As Integer)
        Call AddError(Errors, sourceObj, sourceMethod, errMsg, colIndex)
        Errors.Item(Errors.Count - 1).IsError = False
    End Sub

    Private Shared Sub AddError(ByVal Errors As Collection, ByVal sourceObj As String, ByVal sourceMethod As String, ByVal errMsg As String, ByVal colIndex As Integer)
        ' For example, "Parser" and " Load " give "Parser - Load".
        Errors.Add(sourceObj & " - " & sourceMethod.Trim(), errMsg, colIndex)
    End Sub

    Public Shared Sub ShowErrors(ByVal Errors As Collection)
        With New ErrorForm
            .Errors = Errors

            Call .ShowDialog()
            ' Dispose runs only after the dialog has been closed.
            Call .Dispose()
        End With
    End Sub
End Class
