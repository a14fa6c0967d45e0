''' <summary>
''' Represents a partially interpreted line from a transaction message.
''' </summary>
''' <remarks></remarks>
Public Class RawTransactionData
    Inherits BaseRawData

    Public Sub New(ByVal dataLine As String)
        MyBase.New(dataLine)
    End Sub
    Public Overrides ReadOnly Property ID() As String
        Get
            ' Includes the shared UniqueKey, so reading DuplicateID yields a different ID each
            ' time.
            Return XferDescr & " " & UniqueKey & LineNumber
        End Get
    End Property

    Public ReadOnly Property LineNumber() As String
        Get
            Dim retVal As String
            ' Position 18 is the line type. For example, type 2 with "03" at 19-20 gives "032",
            ' while an unlisted type X gives " X".
            Select Case DataLine.Chars(18)
                Case "2"c, "5"c, "7"c
                    retVal = DataLine.Substring(19, 2)
                Case "6"c
                    If gFileType = Utilities.FileType.Column80Version1 Then
                        retVal = DataLine.Substring(36, 2)
                    Else
                        ' For type 6, the line number moves from 36-37 in Column80Version1 to
                        ' 40-41 in other file types.
                        retVal = DataLine.Substring(40, 2)
                    End If
                Case Else
                    retVal = " "
            End Select
            Return retVal & DataLine.Chars(18)
        End Get
    End Property
    Public ReadOnly Property XferDescr() As String
        Get
            ' The first 18 characters, ending just before the line type at position 18.
            Return DataLine.Substring(0, 18)
        End Get
    End Property

End Class
