' Holds key/value entries that can be filled from data rows, looks up a key by its value or a
' value by its key, and turns filter criteria into a filter expression over keys. Add(key, value)
' calls AddNullEntry to append a blank entry and then fills that last entry in place.
' TranslateFilter copies every entry into a temporary two-column DataTable, applies the parsed
' criteria as a row filter, and lists the keys of the matching rows.
Imports ObvoTix.Base
Imports GalnoNix

Namespace ValueItem
    Public NotInheritable Class Collection
        Inherits BaseCollection

        Public Overrides ReadOnly Property DerivedFields() As String
            Get
                Return MyBase.DerivedFields & "Key,Value"
            End Get
        End Property

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(MyBase.Item(index), Obj)
            End Get
        End Property

        Public Overloads Sub Add(ByVal key As String, ByVal value As String)
            ' AddNullEntry appends a blank Obj, so index Count - 1 is the entry that the next
            ' lines fill.
            Me.AddNullEntry()
            With Me.Item(Me.Count - 1)
                .Key = key
                .Value = value
            End With
        End Sub

        Protected Overloads Overrides Sub Add(ByVal row As System.Data.DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            MyBase.Add(New Obj())
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With Me.PropertyMappings
                .Add("Key", "Key")
                .Add("Value", "Value")
            End With
        End Sub

        Public Function LookupKeyByValue(ByVal value As String) As String
            ' Returns an empty string when nothing matches; the comparison ignores case, and with
            ' duplicate values the first match in collection order wins.
            LookupKeyByValue = ""
            For Each obj As Obj In Me
                If String.Compare(obj.Value, value, True) = 0 Then
                    LookupKeyByValue = obj.Key
                    Exit For
                End If
            Next
        End Function

        Public Function LookupValueByKey(ByVal key As String) As String
            LookupValueByKey = ""
            For Each obj As Obj In Me
                If String.Compare(obj.Key, key, True) = 0 Then
                    LookupValueByKey = obj.Value
                    Exit For
                End If
            Next
        End Function

        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            Dim filter As New System.Text.StringBuilder
            Dim filterOperator As String = ""
            Dim dt As System.Data.DataTable
            Dim row As System.Data.DataRowView
            ' The operator left in filterOperator after this call picks the branch: empty, "!", or
            ' anything else, which filters the entries themselves.
            Utility.FilterStringPieces(filterCriteria, filterOperator)
            If filterOperator.Length = 0 Then
                filter.Append("Key = ''")
            ElseIf String.Compare(filterOperator, "!") = 0 Then
                filter.Append("Key <> ''")
            Else
                If Me.Count > 0 Then
                    dt = New System.Data.DataTable
                    dt.Columns.Add("Key", System.Type.GetType("System.String"))
                    dt.Columns.Add("Value", System.Type.GetType("System.String"))
                    For Each obj As Obj In Me
                        dt.Rows.Add(obj.Key, obj.Value)
                    Next
                    ' The criteria are evaluated against the Key and Value columns built above, so
                    ' only entries that satisfy them stay in the view.
                    dt.DefaultView.RowFilter = Me.ParseFilterCriteria(filterCriteria)
                    If dt.DefaultView.Count > 0 Then
                        filter.Append("Key In (")
                        For Each row In dt.DefaultView
                            ' Single quotes inside a key are doubled so the literal stays valid,
                            ' e.g. O'Neil becomes 'O''Neil'.
                            filter.Append("'" & Convert.ToString(row("Key")).Replace("'", "''") & "',")
                        Next
                        ' Drops the trailing comma, so keys A and B give Key In ('A','B').
                        filter.Remove(filter.Length - 1, 1)
                        filter.Append(")")
                    Else
                        ' When no entry matches, the result is the same "Key = ''" produced for an
                        ' empty operator or an empty collection.
                        filter.Append("Key = ''")
                    End If
                    dt = Nothing
                Else
                    filter.Append("Key = ''")
                End If
            End If
            Return filter.ToString
        End Function

    End Class
End Namespace
