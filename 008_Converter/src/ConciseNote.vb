''' <summary>
''' Holds one note read from an XML element. ReadAttributes copies recognised attributes into the
''' properties, and their setters trim each value. SequenceNumber starts as an empty string, so it
''' reads as empty rather than Nothing when the element lacks that attribute. The other three fields
''' stay Nothing in that case.
''' </summary>
Public Class ConciseNote
    Private mvarEntryReference As String
    Private mvarLineNumber As String
    Private mvarSequenceNumber As String = ""
    Private mvarConciseNoteText As String

    ''' <summary>
    ''' Takes the fields from the SEQUENCENUMBER, LINENUMBER, ENTRYREFERENCE and TEXTOFCONCISENOTE
    ''' attributes of a CONCISENOTE element; other attributes are ignored.
    ''' </summary>
    Public Sub ReadAttributes(ByVal node As Xml.XmlNode)
        ' A node with no attribute collection, such as a text node, makes this loop fail, so
        ' callers pass element nodes.
        For Each attribute As Xml.XmlAttribute In node.Attributes
            ' Names are upper-cased before matching, so "lineNumber" and "LINENUMBER" both fill
            ' LineNumber. If two names differ only in case, the later one in document order wins.
            Select Case attribute.Name.ToUpper
                Case "SEQUENCENUMBER"
                    SequenceNumber = attribute.Value
                Case "LINENUMBER"
                    LineNumber = attribute.Value
                Case "ENTRYREFERENCE"
                    EntryReference = attribute.Value
                Case "TEXTOFCONCISENOTE"
                    ConciseNoteText = attribute.Value
            End Select
        Next
    End Sub

    Public Property EntryReference() As String
        Get
            EntryReference = mvarEntryReference
        End Get
        Set(value As String)
            mvarEntryReference = value.Trim
        End Set
    End Property

    Public Property SequenceNumber() As String
        Get
            Return mvarSequenceNumber
        End Get
        Set(value As String)
            mvarSequenceNumber = value.Trim
        End Set
    End Property

    Public Property LineNumber() As String
        Get
            LineNumber = mvarLineNumber
        End Get
        Set(value As String)
            mvarLineNumber = value.Trim
        End Set
    End Property

    Public Property ConciseNoteText() As String
        Get
            ConciseNoteText = mvarConciseNoteText
        End Get
        Set(value As String)
            mvarConciseNoteText = value.Trim
        End Set
    End Property

End Class
