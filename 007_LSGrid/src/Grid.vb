Imports System.ComponentModel
Imports System.Reflection
Imports LSInterface
Imports ObvoTix.Base

''' <summary>
''' The data grid of the screens: one row per item of MyCollection, one column per property, laid
''' out by the GridSet rows (with their DataDictionary entries) saved for ApplicationName,
''' FormName and GridName. An edited cell is written through the item's property, so only a value
''' that really changes marks its row changed. A column made a drop-down (MakeDropDown) is edited
''' with a Combo listing the item's "column"List property.
''' </summary>
Public Class Grid
    Inherits UserControl

    Public Event RowChanged()

    Friend WithEvents dgvGrid As DataGridView
    Private WithEvents cboDropDown As BriraRel.Combo
    Private WithEvents mnuGrid As ContextMenuStrip

    Private mvarApplicationName As String = ""
    Private mvarChildGrids As ChildGridCollection
    Private mvarCurrentRow As Integer = -1
    Private mvarDontShowMessage As Boolean
    Private mvarDropDowns As New Dictionary(Of String, DropDownColumn)(StringComparer.OrdinalIgnoreCase)
    Private mvarDropDownCell As DataGridViewCell
    Private mvarEntireGridLocked As Boolean
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarForcedType As Type
    Private mvarFormName As String = ""
    Private mvarGridName As String = ""
    Private mvarInitialized As Boolean
    Private mvarMyCollection As IGridCollection
    Private mvarParentGrid As Grid
    Private mvarParentKey As String
    Private mvarRebinding As Boolean
    Private mvarDeletedFont As Font

    ''' <summary>
    ''' How a column drops down: the key is the first of the displayed fields.
    ''' </summary>
    Private Class DropDownColumn
        Public LimitToList As Boolean
        Public DisplayColumns As String
        Public AddNullEntry As Boolean
    End Class

    ''' <summary>
    ''' A text cell whose typed text is written as it is, so SetCellValue converts it (blank gives a
    ''' null number) as on .NET; Mono's cell would parse it by the shown value's type and refuse a
    ''' blank number, leaving the cell in edit.
    ''' </summary>
    Private Class TextCell
        Inherits DataGridViewTextBoxCell

        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, _
                                                      ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
            Return formattedValue
        End Function
    End Class

    ''' <summary>
    ''' Child grids by the name of the current item's property that holds their collection.
    ''' </summary>
    Public Class ChildGridCollection
        Inherits Dictionary(Of String, Grid)

        Private mvarOwner As Grid

        Friend Sub New(ByVal owner As Grid)
            mvarOwner = owner
        End Sub

        Public Shadows Sub Add(ByVal key As String, ByVal childGrid As Grid)
            MyBase.Add(key, childGrid)
            childGrid.mvarParentGrid = mvarOwner
            childGrid.mvarParentKey = key
            mvarOwner.ShowChild(key, childGrid)
        End Sub
    End Class

    Public Sub New()
        MyBase.New()
        dgvGrid = New DataGridView
        With dgvGrid
            .Dock = DockStyle.Fill
            .VirtualMode = True
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .MultiSelect = True
            .AllowUserToOrderColumns = True
            .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        End With
        cboDropDown = New BriraRel.Combo
        cboDropDown.Visible = False
        mnuGrid = New ContextMenuStrip
        mnuGrid.Items.Add("&Paste into selected rows...", Nothing, AddressOf PasteClick)
        dgvGrid.ContextMenuStrip = mnuGrid
        dgvGrid.Controls.Add(cboDropDown)
        Controls.Add(dgvGrid)
        mvarDeletedFont = New Font(dgvGrid.Font, FontStyle.Strikeout)
    End Sub

#Region "Properties"
    Public Property ApplicationName() As String
        Get
            Return mvarApplicationName
        End Get
        Set(ByVal Value As String)
            mvarApplicationName = If(Value, "")
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property ChildGrids() As ChildGridCollection
        Get
            If mvarChildGrids Is Nothing Then mvarChildGrids = New ChildGridCollection(Me)
            Return mvarChildGrids
        End Get
    End Property

    ''' <summary>
    ''' The item of the current row, Nothing when there is none.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property CurrentItem() As Object
        Get
            Return ItemAt(CurrentRowIndex)
        End Get
    End Property

    ''' <summary>
    ''' A collection holding the current row's item only (none when there is no current row).
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property CurrentItemCollection() As IGridCollection
        Get
            Dim rows() As Integer = If(CurrentRowIndex >= 0, New Integer() {CurrentRowIndex}, New Integer() {})
            Return MyCollection.GenerateSubset(rows)
        End Get
    End Property

    ''' <summary>
    ''' Suppresses the grid's own message boxes (validation errors, refused edits).
    ''' </summary>
    Public Property DontShowMessage() As Boolean
        Get
            Return mvarDontShowMessage
        End Get
        Set(ByVal Value As Boolean)
            mvarDontShowMessage = Value
        End Set
    End Property

    Public Property EntireGridLocked() As Boolean
        Get
            Return mvarEntireGridLocked
        End Get
        Set(ByVal Value As Boolean)
            mvarEntireGridLocked = Value
            dgvGrid.ReadOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' Locks or unlocks the whole grid against edits, as the screens do while they are disabled.
    ''' </summary>
    Public Sub LockGrid()
        EntireGridLocked = True
    End Sub

    Public Sub UnlockGrid()
        EntireGridLocked = False
    End Sub

    ''' <summary>
    ''' The error list the grid shows; the collection's own when none is given.
    ''' </summary>
    Public Property Errors() As TelmeNo.Errors.Collection
        Get
            If mvarErrors Is Nothing AndAlso MyCollection IsNot Nothing Then Return MyCollection.Errors
            Return mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

    ''' <summary>
    ''' The item type whose properties give the columns; Nothing takes the collection's.
    ''' </summary>
    Public Property ForcedType() As Type
        Get
            Return mvarForcedType
        End Get
        Set(ByVal Value As Type)
            mvarForcedType = Value
        End Set
    End Property

    Public Property FormName() As String
        Get
            Return mvarFormName
        End Get
        Set(ByVal Value As String)
            mvarFormName = If(Value, "")
        End Set
    End Property

    Public Property GridName() As String
        Get
            Return mvarGridName
        End Get
        Set(ByVal Value As String)
            mvarGridName = If(Value, "")
        End Set
    End Property

    Public Property MyCollection() As IGridCollection
        Get
            Return mvarMyCollection
        End Get
        Set(ByVal Value As IGridCollection)
            mvarMyCollection = Value
            If mvarInitialized Then Rebind()
        End Set
    End Property

    ''' <summary>
    ''' The items of the selected rows (the current row when none is selected); callers count them.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SelectedItems() As BaseCollection
        Get
            Return CType(MyCollection.GenerateSubset(SelectedRowIndexes()), BaseCollection)
        End Get
    End Property

    Private ReadOnly Property CurrentRowIndex() As Integer
        Get
            If dgvGrid.CurrentCell Is Nothing Then Return -1
            Return dgvGrid.CurrentCell.RowIndex
        End Get
    End Property
#End Region

#Region "Set-up"
    ''' <summary>
    ''' Lays out the columns saved for ApplicationName, FormName and GridName, and shows the rows.
    ''' The widths and order the user gave the columns are kept under the same names (DrataNix
    ''' GridPreferences, which Reset Grid Defaults deletes): read here, saved when the screen closes.
    ''' </summary>
    Public Sub InitGrid(ByVal applicationName As String)
        Me.ApplicationName = applicationName
        Dim columns As New GridColumn.Collection
        With columns
            .Application = Me.ApplicationName
            .FormName = FormName
            .GridName = GridName
            If Errors IsNot Nothing Then .Errors = Errors
            .Refresh()
        End With
        SetColumns(columns)
        ' In the saved order each column is moved to the end, so the saved ones end up in that order
        ' and the others after them. Mono shares a place already taken (the columns keep their own
        ' order there), so on Mono the end is one place further.
        Dim settings As Dictionary(Of String, String) = DrataNix.UserPreferences.GetGridPreferences(Me.ApplicationName, FormName, GridName)
        Dim last As Integer = dgvGrid.ColumnCount - If(Type.GetType("Mono.Runtime") Is Nothing, 1, 0)
        For Each col As DataGridViewColumn In dgvGrid.Columns.Cast(Of DataGridViewColumn).OrderBy( _
                Function(c) If(settings.ContainsKey(c.Name), CInt(settings(c.Name).Split(","c)(1)), Integer.MaxValue)).ToList
            If settings.ContainsKey(col.Name) Then col.Width = CInt(settings(col.Name).Split(","c)(0))
            col.DisplayIndex = last
        Next
        Dim screen As Form = FindForm()
        If screen IsNot Nothing Then
            RemoveHandler screen.FormClosed, AddressOf SaveLayout
            AddHandler screen.FormClosed, AddressOf SaveLayout
        End If
    End Sub

    ''' <summary>
    ''' Saves each column's width and display position ("width,position") by column name.
    ''' </summary>
    Private Sub SaveLayout(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        DrataNix.UserPreferences.SaveGridPreferences(ApplicationName, FormName, GridName, _
            dgvGrid.Columns.Cast(Of DataGridViewColumn).ToDictionary(Function(c) c.Name, Function(c) c.Width & "," & c.DisplayIndex))
    End Sub

    ''' <summary>
    ''' One column per GridColumn, in their order. With none saved, every mapped property of the
    ''' item type that the collection lets be seen gets a column.
    ''' </summary>
    Friend Sub SetColumns(ByVal columns As GridColumn.Collection)
        Dim itemType As Type = GridItemType()
        dgvGrid.Rows.Clear()
        dgvGrid.Columns.Clear()
        If columns.Count > 0 Then
            For Each gc As GridColumn.Obj In columns
                Dim col As DataGridViewColumn = AddColumn(itemType, gc.DataFieldName, If(gc.VBCaption <> "", gc.VBCaption, gc.DataFieldName))
                col.ToolTipText = gc.Description
                col.Visible = gc.Visible
                col.ReadOnly = Not gc.Editable
                If Not gc.DataWidth.IsNull Then col.Width = Math.Min(Math.Max(gc.DataWidth.Value * 8 + 8, 40), 400)
                Select Case gc.Justify.ToUpper
                    Case "CENTER" : col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "RIGHT" : col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End Select
                If Not gc.NumericPrecision.IsNull Then col.DefaultCellStyle.Format = "N" & gc.NumericPrecision.Value
                If gc.RowBackground <> "" Then col.DefaultCellStyle.BackColor = Color.FromName(gc.RowBackground)
            Next
        ElseIf itemType IsNot Nothing AndAlso MyCollection IsNot Nothing Then
            Dim coll As BaseCollection = TryCast(MyCollection, BaseCollection)
            For Each p As PropertyInfo In itemType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If p.Name <> "Index" AndAlso p.GetIndexParameters.Length = 0 AndAlso MyCollection.PropertyMappings.ContainsKey(p.Name) _
                   AndAlso dgvGrid.Columns(p.Name) Is Nothing _
                   AndAlso (coll Is Nothing OrElse coll.IsColumnVisible(MyCollection.DataFieldName(p.Name))) Then
                    AddColumn(itemType, p.Name, p.Name).ReadOnly = Not p.CanWrite
                End If
            Next
        End If
        mvarInitialized = True
        ' Drop-downs made before a second InitGrid are kept.
        For Each name As String In mvarDropDowns.Keys.ToArray
            MakeDropDown(name, mvarDropDowns(name).LimitToList, mvarDropDowns(name).DisplayColumns, mvarDropDowns(name).AddNullEntry)
        Next
        If mvarParentGrid IsNot Nothing Then mvarParentGrid.ShowChild(mvarParentKey, Me)
        Rebind()
    End Sub

    Private Function AddColumn(ByVal itemType As Type, ByVal fieldName As String, ByVal caption As String) As DataGridViewColumn
        Dim name As String = PropertyNameFor(itemType, fieldName)
        Dim p As PropertyInfo = FindProperty(itemType, name)
        Dim col As DataGridViewColumn
        If p IsNot Nothing AndAlso p.PropertyType Is GetType(Boolean) Then
            col = New DataGridViewCheckBoxColumn
        Else
            col = New DataGridViewTextBoxColumn With {.CellTemplate = New TextCell}
        End If
        col.Name = name
        col.DataPropertyName = name
        col.HeaderText = caption
        col.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvGrid.Columns.Add(col)
        Return col
    End Function

    ''' <summary>
    ''' The column is edited with a Combo of the current item's "columnName"List, showing the
    ''' displayColumns; the first of them is the value kept. limitToList allows only listed
    ''' values; addNullEntry puts a blank entry first.
    ''' </summary>
    Public Sub MakeDropDown(ByVal columnName As String, ByVal limitToList As Boolean, ByVal displayColumns As String, _
                            Optional ByVal addNullEntry As Boolean = True)
        mvarDropDowns(columnName) = New DropDownColumn With {.LimitToList = limitToList, .DisplayColumns = displayColumns, .AddNullEntry = addNullEntry}
        Dim col As DataGridViewColumn = dgvGrid.Columns(columnName)
        If col IsNot Nothing Then col.ToolTipText = (col.ToolTipText & " (" & displayColumns & ")").Trim
    End Sub

    ''' <summary>
    ''' A Combo set up for the drop-down column on the given row, Nothing if the column has none.
    ''' </summary>
    Friend Function DropDownCombo(ByVal row As Integer, ByVal columnName As String, ByVal combo As BriraRel.Combo) As BriraRel.Combo
        Dim dropDown As DropDownColumn = Nothing
        If Not mvarDropDowns.TryGetValue(columnName, dropDown) Then Return Nothing
        Dim item As Object = ItemAt(row)
        Dim list As IComboCollection = Nothing
        If item IsNot Nothing Then
            Dim p As PropertyInfo = FindProperty(item.GetType, columnName & "List")
            If p IsNot Nothing Then list = CType(p.GetValue(item, Nothing), IComboCollection)
        End If
        With combo
            .AddNullEntry = dropDown.AddNullEntry
            .DropDownStyle = If(dropDown.LimitToList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            .InitializeCombo(ApplicationName, list, dropDown.DisplayColumns)
            .Text = Convert.ToString(CellValue(row, columnName))
        End With
        Return combo
    End Function
#End Region

#Region "Rows"
    ''' <summary>
    ''' Shows the collection's rows again (count, values, errors), keeping the current cell.
    ''' </summary>
    Public Sub Rebind()
        HideDropDown(False)
        Dim row As Integer = CurrentRowIndex
        Dim column As Integer = If(dgvGrid.CurrentCell Is Nothing, -1, dgvGrid.CurrentCell.ColumnIndex)
        Dim count As Integer = If(MyCollection Is Nothing OrElse dgvGrid.ColumnCount = 0, 0, MyCollection.MyCount)
        mvarRebinding = True
        Try
            dgvGrid.RowCount = 0
            dgvGrid.RowCount = count
            If row >= 0 AndAlso row < count AndAlso column >= 0 AndAlso dgvGrid.Columns(column).Visible Then
                dgvGrid.CurrentCell = dgvGrid(column, row)
            End If
        Finally
            mvarRebinding = False
        End Try
        ShowRowErrors()
        dgvGrid.Invalidate()
        ' The row's item may be another one now: child grids follow and RowChanged is raised.
        mvarCurrentRow = -2
        CurrentRowMoved()
    End Sub

    ''' <summary>
    ''' Reads the collection again and shows it; keepPosition stays on the current row, otherwise
    ''' the grid goes to the first.
    ''' </summary>
    Public Overloads Sub Refresh(ByVal keepPosition As Boolean)
        If MyCollection Is Nothing Then Exit Sub
        MyCollection.Refresh()
        If Not keepPosition Then dgvGrid.CurrentCell = Nothing
        Rebind()
        If Not keepPosition AndAlso dgvGrid.RowCount > 0 Then MoveToRow(0)
    End Sub

    Public Sub AddDefault()
        AddDefaultNoRebind()
        Rebind()
        MoveToLastRow()
    End Sub

    Public Sub AddDefaultNoRebind()
        dgvGrid.EndEdit()
        CType(MyCollection, BaseCollection).AddDefault()
    End Sub

    Public Sub DeleteSelectedRows()
        For Each row As Integer In SelectedRowIndexes()
            CType(MyCollection.GridItem(row), BaseObject).Delete()
        Next
        Rebind()
    End Sub

    Public Sub UnDeleteSelectedRows()
        For Each row As Integer In SelectedRowIndexes()
            CType(MyCollection.GridItem(row), BaseObject).UnDelete()
        Next
        Rebind()
    End Sub

    Public Sub MoveToLastRow()
        MoveToRow(dgvGrid.RowCount - 1)
    End Sub

    Private Sub MoveToRow(ByVal row As Integer)
        If row < 0 Then Exit Sub
        Dim first As DataGridViewColumn = dgvGrid.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
        If first IsNot Nothing Then dgvGrid.CurrentCell = dgvGrid(first.Index, row)
    End Sub

    ''' <summary>
    ''' Validates the collection and shows its errors on the rows (and, unless DontShowMessage, in
    ''' the error form). changesOnly validates a copy of the changes; otherwise the collection's
    ''' own data is validated in place, so what validation sets stays on the rows. The errors of an
    ''' earlier validation are cleared first (ErrorsClear), else a copy of the changes would carry
    ''' them again once the row is put right.
    ''' </summary>
    Public Overloads Sub Validate(ByVal runNumber As Integer, ByVal workDate As Date, ByVal changesOnly As Boolean)
        dgvGrid.EndEdit()
        CType(MyCollection, BaseCollection).ErrorsClear()
        If changesOnly Then
            MyCollection.Validate(runNumber, workDate)
        Else
            Dim data As DataSet = CType(MyCollection, BaseCollection).Data
            MyCollection.Validate(data, runNumber, workDate)
        End If
        Rebind()
        If Errors IsNot Nothing AndAlso Errors.Count > 0 AndAlso Not DontShowMessage Then
            TelmeNo.Errors.Utility.ShowErrors(Errors)
        End If
    End Sub

    ''' <summary>
    ''' Ends editing before the screen closes: cancelEdit drops a cell edit in progress, otherwise
    ''' it is written. Child grids are closed the same way.
    ''' </summary>
    Public Sub CloseGrid(ByVal cancelEdit As Boolean)
        HideDropDown(Not cancelEdit)
        If cancelEdit Then dgvGrid.CancelEdit() Else dgvGrid.EndEdit()
        For Each child As Grid In ChildGrids.Values
            child.CloseGrid(cancelEdit)
        Next
    End Sub

    Friend Function SelectedRowIndexes() As Integer()
        Dim rows As New SortedSet(Of Integer)
        For Each r As DataGridViewRow In dgvGrid.SelectedRows
            rows.Add(r.Index)
        Next
        For Each c As DataGridViewCell In dgvGrid.SelectedCells
            rows.Add(c.RowIndex)
        Next
        If rows.Count = 0 AndAlso CurrentRowIndex >= 0 Then rows.Add(CurrentRowIndex)
        Return rows.ToArray
    End Function

    Friend Sub ShowChild(ByVal key As String, ByVal child As Grid)
        Dim item As Object = CurrentItem
        If item Is Nothing Then Exit Sub
        Dim p As PropertyInfo = FindProperty(item.GetType, key)
        If p Is Nothing Then Exit Sub
        child.MyCollection = CType(p.GetValue(item, Nothing), IGridCollection)
        child.Rebind()
    End Sub

    Private Sub CurrentRowMoved()
        Dim row As Integer = CurrentRowIndex
        If row = mvarCurrentRow Then Exit Sub
        mvarCurrentRow = row
        For Each pair As KeyValuePair(Of String, Grid) In ChildGrids
            ShowChild(pair.Key, pair.Value)
        Next
        RaiseEvent RowChanged()
    End Sub

    Private Sub ShowRowErrors()
        Dim errs As TelmeNo.Errors.Collection = Errors
        For Each r As DataGridViewRow In dgvGrid.Rows
            r.ErrorText = ""
        Next
        If errs Is Nothing Then Exit Sub
        For i As Integer = 0 To errs.Count - 1
            ' Error indexes are one-based positions in the collection; 0 is the whole collection.
            Dim row As Integer = errs(i).Index - 1
            If row >= 0 AndAlso row < dgvGrid.RowCount Then
                dgvGrid.Rows(row).ErrorText = (dgvGrid.Rows(row).ErrorText & " " & errs(i).Message).Trim
            End If
        Next
    End Sub
#End Region

#Region "Cells"
    Private Function ItemAt(ByVal row As Integer) As IGridObject
        If MyCollection Is Nothing OrElse row < 0 OrElse row >= MyCollection.MyCount Then Return Nothing
        Return MyCollection.GridItem(row)
    End Function

    Private Function IsDeleted(ByVal item As Object) As Boolean
        Dim obj As BaseObject = TryCast(item, BaseObject)
        Return obj IsNot Nothing AndAlso obj.IsDeleted
    End Function

    ''' <summary>
    ''' A row takes edits unless the grid is locked, its item is deleted or not Editable.
    ''' </summary>
    Friend Function CanEdit(ByVal row As Integer) As Boolean
        Dim item As IGridObject = ItemAt(row)
        Return Not EntireGridLocked AndAlso item IsNot Nothing AndAlso Not IsDeleted(item) AndAlso item.Editable
    End Function

    ''' <summary>
    ''' The value shown: a null number or the empty date shows blank.
    ''' </summary>
    Friend Function CellValue(ByVal row As Integer, ByVal columnName As String) As Object
        Dim item As Object = ItemAt(row)
        If item Is Nothing Then Return Nothing
        Dim p As PropertyInfo = FindProperty(item.GetType, columnName)
        If p Is Nothing Then Return Nothing
        Dim value As Object
        Try
            value = p.GetValue(item, Nothing)
        Catch ex As TargetInvocationException
            Return Nothing
        End Try
        If TypeOf value Is NullableInt32 Then
            With CType(value, NullableInt32)
                Return If(.IsNull, Nothing, CObj(.Value))
            End With
        ElseIf TypeOf value Is NullableDouble Then
            With CType(value, NullableDouble)
                Return If(.IsNull, Nothing, CObj(.Value))
            End With
        ElseIf TypeOf value Is Date AndAlso CDate(value) = GalnoNix.Utility.EMPTYDATE Then
            Return Nothing
        End If
        Return value
    End Function

    ''' <summary>
    ''' Writes an entered value through the item's property, converted to its type (blank gives a
    ''' null number, the empty date or ""; Y/N text gives a Boolean). Rows that take no edits and
    ''' read-only properties are left as they are.
    ''' </summary>
    Friend Sub SetCellValue(ByVal row As Integer, ByVal columnName As String, ByVal value As Object)
        If Not CanEdit(row) Then Exit Sub
        Dim item As Object = ItemAt(row)
        Dim p As PropertyInfo = FindProperty(item.GetType, columnName)
        If p Is Nothing OrElse Not p.CanWrite Then Exit Sub
        Try
            p.SetValue(item, ConvertValue(value, p.PropertyType), Nothing)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    Private Shared Function ConvertValue(ByVal value As Object, ByVal type As Type) As Object
        Dim blank As Boolean = value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value).Trim = "")
        If type Is GetType(NullableInt32) Then
            Return If(blank, New NullableInt32(True), New NullableInt32(Convert.ToInt32(value)))
        ElseIf type Is GetType(NullableDouble) Then
            Return If(blank, New NullableDouble(True), New NullableDouble(Convert.ToDouble(value)))
        ElseIf type Is GetType(String) Then
            Return If(blank, "", Convert.ToString(value))
        ElseIf type Is GetType(Date) Then
            Return If(blank, GalnoNix.Utility.EMPTYDATE, Convert.ToDateTime(value))
        ElseIf type Is GetType(Boolean) AndAlso TypeOf value Is String Then
            Return GalnoNix.Utility.ConvertToBoolean(value)
        ElseIf blank Then
            Return If(type.IsValueType, Activator.CreateInstance(type), Nothing)
        End If
        Return Convert.ChangeType(value, type, Globalization.CultureInfo.CurrentCulture)
    End Function

    Private Function GridItemType() As Type
        If ForcedType IsNot Nothing Then Return ForcedType
        If MyCollection Is Nothing Then Return Nothing
        Dim indexer As PropertyInfo = MyCollection.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance).FirstOrDefault( _
            Function(p) p.Name = "Item" AndAlso p.GetIndexParameters.Length = 1 AndAlso p.PropertyType IsNot GetType(Object))
        If indexer IsNot Nothing Then Return indexer.PropertyType
        If MyCollection.MyCount > 0 Then Return MyCollection.GridItem(0).GetType
        Return Nothing
    End Function

    ''' <summary>
    ''' A saved field name that is a data column rather than a property is shown through the
    ''' property mapped to it.
    ''' </summary>
    Private Function PropertyNameFor(ByVal itemType As Type, ByVal fieldName As String) As String
        If itemType Is Nothing OrElse MyCollection Is Nothing OrElse FindProperty(itemType, fieldName) IsNot Nothing Then Return fieldName
        For Each entry As DictionaryEntry In MyCollection.PropertyMappings
            If String.Compare(CStr(entry.Value), fieldName, True) = 0 Then Return CStr(entry.Key)
        Next
        Return fieldName
    End Function

    Private Shared Function FindProperty(ByVal itemType As Type, ByVal name As String) As PropertyInfo
        If itemType Is Nothing OrElse name = "" Then Return Nothing
        ' The most derived one of Shadows properties comes first.
        Return itemType.GetProperties(BindingFlags.Public Or BindingFlags.Instance).FirstOrDefault( _
            Function(p) String.Compare(p.Name, name, True) = 0 AndAlso p.GetIndexParameters.Length = 0)
    End Function
#End Region

#Region "Events"
    Private Sub dgvGrid_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles dgvGrid.CellValueNeeded
        e.Value = CellValue(e.RowIndex, dgvGrid.Columns(e.ColumnIndex).DataPropertyName)
    End Sub

    Private Sub dgvGrid_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles dgvGrid.CellValuePushed
        PushValue(dgvGrid(e.ColumnIndex, e.RowIndex), e.Value)
    End Sub

    Private Sub PushValue(ByVal cell As DataGridViewCell, ByVal value As Object)
        Try
            SetCellValue(cell.RowIndex, cell.OwningColumn.DataPropertyName, value)
            cell.ErrorText = ""
        Catch ex As Exception
            cell.ErrorText = ex.Message
            If Not DontShowMessage Then MessageBox.Show(ex.Message, cell.OwningColumn.HeaderText)
        End Try
        dgvGrid.InvalidateRow(cell.RowIndex)
    End Sub

    Private Sub dgvGrid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgvGrid.CellBeginEdit
        If Not CanEdit(e.RowIndex) Then
            e.Cancel = True
        ElseIf mvarDropDowns.ContainsKey(dgvGrid.Columns(e.ColumnIndex).DataPropertyName) Then
            e.Cancel = True
            ShowDropDown(dgvGrid(e.ColumnIndex, e.RowIndex))
        End If
    End Sub

    Private Sub dgvGrid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvGrid.CellFormatting
        If e.RowIndex >= 0 AndAlso IsDeleted(ItemAt(e.RowIndex)) Then
            e.CellStyle.ForeColor = Color.Gray
            e.CellStyle.Font = mvarDeletedFont
        End If
    End Sub

    Private Sub dgvGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvGrid.CurrentCellChanged
        If Not mvarRebinding Then CurrentRowMoved()
    End Sub

    Private Sub dgvGrid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvGrid.DataError
        dgvGrid(e.ColumnIndex, e.RowIndex).ErrorText = e.Exception.Message
        e.ThrowException = False
    End Sub

    Private Sub ShowDropDown(ByVal cell As DataGridViewCell)
        HideDropDown(True)
        DropDownCombo(cell.RowIndex, cell.OwningColumn.DataPropertyName, cboDropDown)
        mvarDropDownCell = cell
        cboDropDown.Bounds = dgvGrid.GetCellDisplayRectangle(cell.ColumnIndex, cell.RowIndex, False)
        cboDropDown.Visible = True
        cboDropDown.Focus()
        cboDropDown.DroppedDown = True
    End Sub

    ''' <summary>
    ''' Takes the drop-down away; commit writes its text to the cell when it changed.
    ''' </summary>
    Private Sub HideDropDown(ByVal commit As Boolean)
        Dim cell As DataGridViewCell = mvarDropDownCell
        If cell Is Nothing Then Exit Sub
        mvarDropDownCell = Nothing
        cboDropDown.Visible = False
        If commit AndAlso cboDropDown.Text <> Convert.ToString(CellValue(cell.RowIndex, cell.OwningColumn.DataPropertyName)) Then
            PushValue(cell, cboDropDown.Text)
        End If
    End Sub

    Private Sub cboDropDown_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboDropDown.SelectionChangeCommitted
        cboDropDown.Text = cboDropDown.SelectedItem.ToString
        HideDropDown(True)
        dgvGrid.Focus()
    End Sub

    Private Sub cboDropDown_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cboDropDown.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then
            HideDropDown(e.KeyCode = Keys.Enter)
            dgvGrid.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub cboDropDown_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cboDropDown.Leave
        HideDropDown(True)
    End Sub

    ''' <summary>
    ''' Asks for one value (PasteForm) and writes it into the current column of every selected row.
    ''' </summary>
    Private Sub PasteClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim cell As DataGridViewCell = dgvGrid.CurrentCell
        If cell Is Nothing OrElse EntireGridLocked OrElse cell.OwningColumn.ReadOnly Then Exit Sub
        Dim name As String = cell.OwningColumn.DataPropertyName
        Dim p As PropertyInfo = FindProperty(GridItemType(), name)
        Dim fieldType As PasteForm.ColumnDataType = PasteForm.ColumnDataType.IsOther
        Dim combo As BriraRel.Combo = Nothing
        If mvarDropDowns.ContainsKey(name) Then
            fieldType = PasteForm.ColumnDataType.IsCombo
            combo = DropDownCombo(cell.RowIndex, name, New BriraRel.Combo)
        ElseIf p IsNot Nothing AndAlso p.PropertyType Is GetType(Date) Then
            fieldType = PasteForm.ColumnDataType.IsDate
        ElseIf p IsNot Nothing AndAlso p.PropertyType Is GetType(Boolean) Then
            fieldType = PasteForm.ColumnDataType.IsBoolean
        End If
        Using f As New PasteForm(cell.OwningColumn.HeaderText, fieldType, combo)
            f.ShowDialog(Me)
            If f.UserAction = PasteForm.PasteUserActions.UserContinued Then
                For Each row As Integer In SelectedRowIndexes()
                    PushValue(dgvGrid(cell.ColumnIndex, row), f.Value)
                Next
            End If
        End Using
    End Sub
#End Region

End Class
