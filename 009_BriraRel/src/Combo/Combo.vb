Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' A drop-down list of the items of a combo collection. The list shows the fields named in
''' DisplayedFields side by side; the text of the box is the value field, by default the first of
''' them (for "RIS,Name" the RIS).
''' </summary>
Public Class Combo
    Inherits ComboBox

    ' Typed EventHandler: a declared Open() would add a nested OpenEventHandler delegate, and
    ' "Imports BriraRel.Combo.OpenEventHandler" (IAEA207Form) would then fail as a type import.
    Public Event Open As EventHandler
    Public Event CloseUp As EventHandler

    Private mvarAddNullEntry As Boolean
    Private mvarApplicationName As String
    Private mvarDataWidth As Integer
    Private mvarDisplayedFields As String
    Private mvarDropDownWidth As Integer
    Private mvarFields() As String = New String() {}
    Private mvarForcedType As Type
    Private mvarMaxDropDownWidth As Integer
    Private mvarMyCollection As IComboCollection
    Private mvarSuppressSort As Boolean
    Private mvarValueField As String
    Private mvarWidths() As Integer = New Integer() {}

    Public Sub New()
        MyBase.New()
        DrawMode = DrawMode.OwnerDrawFixed
        AutoComplete = True
    End Sub

    ''' <summary>
    ''' One list entry: the item, its displayed fields as text, and the value field's text.
    ''' </summary>
    Private Class ComboRow
        Public Item As Object
        Public Cells() As String
        Public Key As String

        Public Overrides Function ToString() As String
            Return Key
        End Function
    End Class

    ''' <summary>
    ''' A field of the list, read by row (Columns("City").CellText(SelectedIndex)).
    ''' </summary>
    Public Class ComboColumn
        Private mvarOwner As Combo
        Private mvarName As String

        Friend Sub New(ByVal owner As Combo, ByVal name As String)
            mvarOwner = owner
            mvarName = name
        End Sub

        Public Function CellText(ByVal row As Integer) As String
            Return mvarOwner.CellText(row, mvarName)
        End Function
    End Class

    Public Class ComboColumns
        Private mvarOwner As Combo

        Friend Sub New(ByVal owner As Combo)
            mvarOwner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As ComboColumn
            Get
                Return New ComboColumn(mvarOwner, name)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Adds a blank first entry to the list, so that no value can be chosen.
    ''' </summary>
    Public Property AddNullEntry() As Boolean
        Get
            Return mvarAddNullEntry
        End Get
        Set(ByVal Value As Boolean)
            mvarAddNullEntry = Value
        End Set
    End Property

    Public Property ApplicationName() As String
        Get
            Return mvarApplicationName
        End Get
        Set(ByVal Value As String)
            mvarApplicationName = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by AutoComplete: typing completes the text from the list's values.
    ''' </summary>
    Public Property AutoComplete() As Boolean
        Get
            Return AutoCompleteMode <> AutoCompleteMode.None
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                AutoCompleteMode = AutoCompleteMode.Append
                AutoCompleteSource = AutoCompleteSource.ListItems
            Else
                AutoCompleteMode = AutoCompleteMode.None
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Columns() As ComboColumns
        Get
            Return New ComboColumns(Me)
        End Get
    End Property

    ''' <summary>
    ''' Longest text, in characters, a field shows in the list; 0 or less shows it whole.
    ''' </summary>
    Public Property DataWidth() As Integer
        Get
            Return mvarDataWidth
        End Get
        Set(ByVal Value As Integer)
            mvarDataWidth = Value
        End Set
    End Property

    Public Property DisplayedFields() As String
        Get
            Return mvarDisplayedFields
        End Get
        Set(ByVal Value As String)
            mvarDisplayedFields = Value
        End Set
    End Property

    ''' <summary>
    ''' Width of the open list; 0 fits it to the fields.
    ''' </summary>
    Public Shadows Property DropDownWidth() As Integer
        Get
            Return mvarDropDownWidth
        End Get
        Set(ByVal Value As Integer)
            mvarDropDownWidth = Value
            FitDropDown()
        End Set
    End Property

    ''' <summary>
    ''' The item type whose properties the fields are read from; Nothing reads each item's own.
    ''' </summary>
    Public Property ForcedType() As Type
        Get
            Return mvarForcedType
        End Get
        Set(ByVal Value As Type)
            mvarForcedType = Value
        End Set
    End Property

    ''' <summary>
    ''' Upper bound of the fitted list width; 0 sets none.
    ''' </summary>
    Public Property MaxDropDownWidth() As Integer
        Get
            Return mvarMaxDropDownWidth
        End Get
        Set(ByVal Value As Integer)
            mvarMaxDropDownWidth = Value
            FitDropDown()
        End Set
    End Property

    Public Property MyCollection() As IComboCollection
        Get
            Return mvarMyCollection
        End Get
        Set(ByVal Value As IComboCollection)
            mvarMyCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the collection's order; otherwise the list is sorted on the value field.
    ''' </summary>
    Public Property SuppressSort() As Boolean
        Get
            Return mvarSuppressSort
        End Get
        Set(ByVal Value As Boolean)
            mvarSuppressSort = Value
        End Set
    End Property

    Public Sub InitializeCombo(ByVal applicationName As String, ByVal collection As IComboCollection, _
                               ByVal displayedFields As String, Optional ByVal valueField As String = "")
        Me.ApplicationName = applicationName
        Me.MyCollection = collection
        Me.DisplayedFields = displayedFields
        mvarFields = displayedFields.Split(","c).Select(Function(f) f.Trim).Where(Function(f) f <> "").ToArray
        mvarValueField = If(valueField <> "", valueField, mvarFields(0))

        Dim rows As New List(Of ComboRow)
        If collection IsNot Nothing Then
            For i As Integer = 0 To collection.MyCount - 1
                Dim row As New ComboRow
                row.Item = collection.ComboItem(i)
                row.Cells = mvarFields.Select(Function(f) FieldText(row.Item, f)).ToArray
                row.Key = FieldText(row.Item, mvarValueField)
                rows.Add(row)
            Next
        End If
        If Not SuppressSort Then rows.Sort(Function(a, b) CompareText(a.Key, b.Key))

        BeginUpdate()
        Items.Clear()
        If AddNullEntry Then Items.Add(New ComboRow With {.Item = Nothing, .Key = "", _
                                       .Cells = mvarFields.Select(Function(f) "").ToArray})
        Items.AddRange(rows.ToArray)
        EndUpdate()
        FitDropDown()
    End Sub

    ''' <summary>
    ''' Sorts the list on the field at columnIndex of DisplayedFields; a null entry stays first.
    ''' </summary>
    Public Overloads Sub Sort(ByVal columnIndex As Integer, ByVal direction As C1.Win.C1List.SortDirEnum)
        If direction = C1.Win.C1List.SortDirEnum.None Then Exit Sub
        Dim rows As List(Of ComboRow) = Items.Cast(Of ComboRow).Where(Function(r) r.Item IsNot Nothing).ToList
        Dim sign As Integer = If(direction = C1.Win.C1List.SortDirEnum.Descending, -1, 1)
        rows.Sort(Function(a, b) sign * CompareText(a.Cells(columnIndex), b.Cells(columnIndex)))
        Dim text As String = Me.Text
        BeginUpdate()
        Dim nullRows() As ComboRow = Items.Cast(Of ComboRow).Where(Function(r) r.Item Is Nothing).ToArray
        Items.Clear()
        Items.AddRange(nullRows)
        Items.AddRange(rows.ToArray)
        EndUpdate()
        Me.Text = text
    End Sub

    Friend Function CellText(ByVal row As Integer, ByVal fieldName As String) As String
        Dim entry As ComboRow = CType(Items(row), ComboRow)
        Dim index As Integer = Array.FindIndex(mvarFields, Function(f) String.Compare(f, fieldName, True) = 0)
        If index >= 0 Then Return entry.Cells(index)
        Return FieldText(entry.Item, fieldName)
    End Function

    ''' <summary>
    ''' Text of a property of an item; an item that cannot give it (no row, deleted row) gives "".
    ''' </summary>
    Private Function FieldText(ByVal item As Object, ByVal fieldName As String) As String
        If item Is Nothing Then Return ""
        Dim t As Type = If(ForcedType, item.GetType)
        Dim p As PropertyInfo = t.GetProperty(fieldName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If p Is Nothing Then Return ""
        Try
            Return Convert.ToString(p.GetValue(item, Nothing)).Trim
        Catch ex As TargetInvocationException
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Numbers compare as numbers ("9" before "10"), anything else as text ignoring case.
    ''' </summary>
    Private Shared Function CompareText(ByVal a As String, ByVal b As String) As Integer
        Dim x, y As Decimal
        If Decimal.TryParse(a, x) AndAlso Decimal.TryParse(b, y) Then Return x.CompareTo(y)
        Return String.Compare(a, b, True)
    End Function

    Private Function Shown(ByVal text As String) As String
        If DataWidth > 0 AndAlso text.Length > DataWidth Then Return text.Substring(0, DataWidth)
        Return text
    End Function

    Private Sub FitDropDown()
        mvarWidths = New Integer(mvarFields.Length - 1) {}
        For Each entry As ComboRow In Items
            For i As Integer = 0 To mvarFields.Length - 1
                mvarWidths(i) = Math.Max(mvarWidths(i), TextRenderer.MeasureText(Shown(entry.Cells(i)), Font).Width + 6)
            Next
        Next
        Dim width As Integer = If(mvarDropDownWidth > 0, mvarDropDownWidth, mvarWidths.Sum + SystemInformation.VerticalScrollBarWidth)
        If mvarDropDownWidth <= 0 AndAlso mvarMaxDropDownWidth > 0 Then width = Math.Min(width, mvarMaxDropDownWidth)
        MyBase.DropDownWidth = Math.Max(width, Math.Max(Width, 1))
    End Sub

    ''' <summary>
    ''' Draws the open list's entries as columns; the edit part shows the value field only.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 AndAlso e.Index < Items.Count Then
            Dim entry As ComboRow = CType(Items(e.Index), ComboRow)
            Dim color As Color = If((e.State And DrawItemState.Selected) <> 0, SystemColors.HighlightText, ForeColor)
            If (e.State And DrawItemState.ComboBoxEdit) <> 0 OrElse mvarWidths.Length <> mvarFields.Length Then
                TextRenderer.DrawText(e.Graphics, entry.Key, Font, e.Bounds, color, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            Else
                Dim x As Integer = e.Bounds.Left
                For i As Integer = 0 To mvarFields.Length - 1
                    TextRenderer.DrawText(e.Graphics, Shown(entry.Cells(i)), Font, New Rectangle(x, e.Bounds.Top, mvarWidths(i), e.Bounds.Height), color, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    x += mvarWidths(i)
                Next
            End If
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        FitDropDown()
    End Sub

    Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
        RaiseEvent Open(Me, e)
        MyBase.OnDropDown(e)
    End Sub

    Protected Overrides Sub OnDropDownClosed(ByVal e As EventArgs)
        MyBase.OnDropDownClosed(e)
        RaiseEvent CloseUp(Me, e)
    End Sub

End Class
