' Holds the process runs recorded for one transaction header. The header set through ParentHeader
' ties them together. ParentCriteria filters on its VersionID, and AddDefault copies that
' VersionID plus the run number and work date from the ProcessData of the header's own collection.
' Each process item in turn owns process details keyed by its ProcessID, which DerivedFields adds
' to the base list.
Imports ObvoTix.Base
Imports RalraLor.RalraLor
Imports RalraLor.Object
Imports NS_Material.MaterialGeneral
Imports NS_Transaction.Transaction

Namespace Transaction.Process

    Public Class Collection
        Inherits NS_Material.Process.Collection
        ''' <summary>
        ''' ProcessID is appended directly after the base list; no separator is added here.
        ''' </summary>
        Public Overrides ReadOnly Property DerivedFields As String
            Get
                Return MyBase.DerivedFields & "ProcessID"
            End Get
        End Property
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As NS_Transaction.Transaction.Process.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), NS_Transaction.Transaction.Process.Obj)
            End Get
        End Property
        Public Overrides ReadOnly Property TableName As String
            Get
                Return "TransactionProcess"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames As String
            Get
                Return "Transactionprocess"
            End Get
        End Property
        Friend Shadows Property ParentHeader As NS_Transaction.Transaction.Header.Obj
            Get
                Return CType(MyBase.ParentObject, NS_Transaction.Transaction.Header.Obj)
            End Get
            Set(ByVal value As NS_Transaction.Transaction.Header.Obj)
                MyBase.ParentObject = value
            End Set
        End Property
        ''' <summary>
        ''' The same VersionID filter as the other transaction collections. No header gives the base
        ''' criteria; otherwise the result is "&lt;VersionID column&gt; = &lt;header VersionID&gt;".
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria As String
            Get
                If ParentHeader Is Nothing Then Return MyBase.ParentCriteria
                With ParentHeader
                    Return DataFieldName("VersionID") & " = " & .VersionID
                End With
            End Get
        End Property
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New NS_Transaction.Transaction.Process.Obj(row))
        End Sub
        ''' <summary>
        ''' Needs ParentHeader and its MyParent to be set, since both are read here. The entry the
        ''' base appends sits at Count - 1 and starts with zero reported and zero obligated lines.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With ParentHeader
                Me.Item(Me.Count - 1).VersionID = .VersionID
                Me.Item(Me.Count - 1).ProcessCode = "A" 'Normal (First time) process
                Me.Item(Me.Count - 1).RunNumber = .MyParent.ProcessData.RunNumber 'assign run number found in processData hidden area to process RunNumber area
                Me.Item(Me.Count - 1).WorkDate = .MyParent.ProcessData.WorkDate 'supports a different WorkDate
                Me.Item(Me.Count - 1).NumberOfReportedLines = 0
                Me.Item(Me.Count - 1).NumberOfObligatedLines = 0
            End With
        End Sub
        Public Overrides Sub AddNullEntry()
            MyBase.Add(New NS_Transaction.Transaction.Process.Obj)
        End Sub
        ''' <summary>
        ''' VersionID, the two line counts and RecordCreatedBy map to same-named columns after the
        ''' base mappings.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("VersionID", "VersionID")
                .Add("NumberOfReportedLines", "NumberOfReportedLines")
                .Add("NumberOfObligatedLines", "NumberOfObligatedLines")
                .Add("RecordCreatedBy", "RecordCreatedBy")
            End With
        End Sub
    End Class
End Namespace
