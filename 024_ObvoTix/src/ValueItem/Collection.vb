' Holds key/value pairs as Obj items and provides case-insensitive lookups in either direction.
' TranslateFilter turns filter criteria into a Key-based filter string by loading the pairs into a
' DataTable. Items come from Add(key, value), which relies on AddNullEntry appending an empty Obj,
' or from the DataRow-based Add.
Imports ObvoTix.Base
Imports LSBase.Common
Imports GalnoNix
Imports System.Linq
Imports System.Text

Namespace ValueItem
    Public NotInheritable Class Collection
        Inherits BaseCollection

#Region " Constructors "
        Public Sub New()
        End Sub
#End Region

        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(List(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property DerivedFields As String
            Get
				' Appends the two pair fields to whatever field list the base class reports.
				Return MyBase.DerivedFields & "Key," & "Value"
            End Get
        End Property

#Region " Public Methods "
        ''' <summary>
        ''' Creates the empty entry first; the With block then fills the item at Count - 1, which
        ''' works only because AddNullEntry appends at the end.
        ''' </summary>
        Public Overloads Sub Add(ByVal key As String, ByVal value As String)
            'Allocate a new, empty, object in the internal list for this Code:
            AddNullEntry()

            'Retrieve this new object into our local handle so we can set its values
			With Me.Item(Count - 1)
				.Key = key
				.Value = value
			End With
		End Sub

        Public Function LookupValueByKey(ByVal key As String) As String
            Dim retVal As String = String.Empty

            ' The comparison ignores case and the first match wins; with no match the result stays
            ' String.Empty.
            For Each o As Obj In Me
                If String.Compare(o.Key, key, True) = 0 Then
                    retVal = o.Value
                    Exit For
                End If
            Next
            Return retVal
        End Function

		Public Function LookupKeyByValue(ByVal value As String) As String
			Dim retVal As String = String.Empty

            ' Mirrors LookupValueByKey: the value is matched ignoring case, and the first match's
            ' key is returned.
            For Each o As Obj In Me
                If String.Compare(o.Value, value, True) = 0 Then
					retVal = o.Key
					Exit For
				End If
			Next
			Return retVal
        End Function

        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            Dim dt As DataTable
            Dim filter As New StringBuilder
            Dim singleFilter As String = ""

            ' The piece taken from the criteria decides the shortcuts: blank gives "Key = ''", and
            ' "!" alone gives "Key <> ''".
            Utility.FilterStringPieces(filterCriteria, singleFilter)

            'Check first for blank:
            If ((singleFilter.Length = 0)) Then
                filter.Append("Key = ''")
            ElseIf (String.Compare(singleFilter, "!") = 0) Then
                filter.Append("Key <> ''")
            Else
                'Create DataTable and define filter criteria:
                If Me.Count > 0 Then

                    dt = New DataTable
                    With dt
                        .Columns.Add("Key", Type.GetType("System.String"))
                        .Columns.Add("Value", Type.GetType("System.String"))

                        'Iterate through collection and add a record for every object:
                        For Each entry As Obj In Me
                            .Rows.Add(New Object() {entry.Key, entry.Value})
                        Next

                        'Now, filter the table:
                        .DefaultView.RowFilter = ParseFilterCriteria(filterCriteria)

                        'Now, if we have filtered records, find their Code and return that:
                        If .DefaultView.Count > 0 Then
                            ' Builds a key list from the matching rows. For example, matched keys
                            ' A and O'Neil give "Key In ('A','O''Neil')": quotes are doubled, and
                            ' the trailing comma is removed afterwards.
                            filter.Append("Key In (")
                            For Each drv As DataRowView In .DefaultView
                                filter.Append("'" & Convert.ToString(drv("Key")).Replace("'", "''") & "',")
                            Next
                            filter.Remove(filter.Length - 1, 1)
                            filter.Append(")")
                        Else
                            filter.Append("Key = ''")
                        End If
                    End With
                Else
                    filter.Append("Key = ''")
                End If
            End If

            Return filter.ToString()
        End Function
#End Region

#Region " Protected Methods "
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Public Overrides Sub AddNullEntry()
            ' The base step runs before the empty Obj is added, so Add(key, value) finds the new
            ' item last.
            MyBase.AddNullEntry()
            MyBase.Add(New Obj)
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            ' Base mappings are kept, and Key and Value are mapped to the same names.
            MyBase.InitPropertyMappings()

            With PropertyMappings
				.Add("Key", "Key")
				.Add("Value", "Value")

			End With
		End Sub
#End Region

    End Class
End Namespace
