Imports LSGrid
Imports Dictionary = BriraRel.DataDictionary

''' <summary>
''' The grid's own rules, on the field-definition collections of BriraRel and LSGrid filled from
''' small in-memory tables (no database): columns from GridSet, drop-down values, what an edit
''' changes, row delete, and child grids following the parent row.
''' </summary>
Public Class GridTests
    Implements IDisposable

    ''' <summary>
    ''' Every grid the tests build goes on this one form, and Dispose frees it; disposing a form
    ''' also disposes the controls on it, so the grids go with it at the end of each test.
    ''' </summary>
    Private ReadOnly host As New Form

    Public Sub Dispose() Implements IDisposable.Dispose
        host.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a table named name in ds, with an Integer TableIndex column first and then one column
    ''' per comma-separated entry of columns. An entry with a colon part becomes an Integer column
    ''' named by the part before the colon, and any other entry becomes a String column. Each
    ''' rows(i) must give its values in that column order, without the index, which the loop
    ''' supplies. For example, "DataWidth:i" adds an Integer DataWidth column and "Visible" adds a
    ''' String one.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal name As String, ByVal columns As String, ByVal ParamArray rows()() As Object) As DataTable
        Dim t As DataTable = ds.Tables.Add(name)
        t.Columns.Add("TableIndex", GetType(Integer))
        For Each c As String In columns.Split(","c)
            Dim parts() As String = c.Split(":"c)
            t.Columns.Add(parts(0), If(parts.Length > 1, GetType(Integer), GetType(String)))
        Next
        For i As Integer = 0 To rows.Length - 1
            ' The row's position is prepended as its TableIndex, so the third row of values is
            ' stored as 2 followed by those values.
            t.Rows.Add(New Object() {i}.Concat(rows(i)).ToArray)
        Next
        ' AcceptChanges on the whole data set leaves every row Unchanged, so the RowState and
        ' Dirty checks in the tests see only the changes the grid itself makes.
        ds.AcceptChanges()
        Return t
    End Function

    ''' <summary>
    ''' The DataDictionary layout is shared by Dictionaries and the child-grid test; DataWidth and
    ''' DecimalPrecision are its Integer columns.
    ''' </summary>
    Private Const DICTIONARYCOLUMNS As String = "LibraryName,DataFieldName,VBCaption,DictionaryDescr,DataWidth:i,Justify,DecimalPrecision:i"

    ''' <summary>Three field definitions, shown in the grid as rows.</summary>
    Private Shared Function Dictionaries() As Dictionary.Collection
        Dim ds As New DataSet
        ' The tests below rely on this row order. Index 0 is RIS, 1 is Mass (width 12,
        ' right-justified, precision 2) and 2 is Name; RIS and Name have no precision.
        Table(ds, "DataDictionary", DICTIONARYCOLUMNS, _
              New Object() {"Lib", "RIS", "R.I.S.", "Reporting unit", 3, "Left", DBNull.Value}, _
              New Object() {"Lib", "Mass", "Mass", "Mass in grams", 12, "Right", 2}, _
              New Object() {"Lib", "Name", "Name", "Unit name", 30, "Center", DBNull.Value})
        ' The collection is handed the data set and then refreshed, the same two steps the GridSet
        ' collections take before they are read.
        Dim coll As New Dictionary.Collection
        coll.AssignDataSet(ds)
        coll.Refresh(False)
        Return coll
    End Function

    ''' <summary>
    ''' Puts a new grid on the shown form and gives it the collection, then an empty column
    ''' collection. Tests that check particular columns call SetColumns again with their own.
    ''' </summary>
    Private Function ShownGrid(ByVal coll As LSInterface.IGridCollection) As Grid
        Dim g As New Grid With {.Dock = DockStyle.Fill, .DontShowMessage = True}
        host.Controls.Add(g)
        host.Show()
        g.MyCollection = coll
        g.SetColumns(New GridColumn.Collection)
        Return g
    End Function

    <Fact>
    Public Sub ColumnsFollowGridSetAndDataDictionary()
        Dim ds As New DataSet
        ' Three settings for one grid, in column order 1 to 3. The Justify column is not editable,
        ' the DictionaryDescr column is hidden and yellow, and the DataWidth column is shown and
        ' editable.
        Table(ds, "GridSet", "Application,FormName,GridName,LibraryName,DataFieldName,Visible,Editable,ColumnOrder:i,RowBackground", _
              New Object() {"App", "F", "G", "Lib", "Justify", "Y", "N", 1, ""}, _
              New Object() {"App", "F", "G", "Lib", "DictionaryDescr", "N", "Y", 2, "Yellow"}, _
              New Object() {"App", "F", "G", "Lib", "DataWidth", "Y", "Y", 3, ""})
        Dim sets As New GridSet.Collection
        sets.AssignDataSet(ds)
        sets.Refresh(False)
        Dim layout As Dictionary.Collection = Dictionaries()
        Dim columns As New GridColumn.Collection
        ' Caption, width, justification and precision come from the field's dictionary entry.
        columns.Add(sets(0), layout(0))
        columns.Add(sets(1), layout(2))
        columns.Add(sets(2), layout(1))

        ' The grid shows a separate three-row collection; layout only supplies the column formats.
        Dim g As Grid = ShownGrid(Dictionaries())
        g.SetColumns(columns)

        With g.dgvGrid
            Assert.Equal(New String() {"Justify", "Description", "DataWidth"}, .Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.DataPropertyName).ToArray)
            ' The header text "R.I.S." is the caption of the RIS entry, while ReadOnly follows
            ' Editable "N" of the Justify setting.
            Assert.Equal("R.I.S.", .Columns(0).HeaderText)
            Assert.True(.Columns(0).ReadOnly)
            Assert.Equal(DataGridViewContentAlignment.MiddleCenter, .Columns(1).DefaultCellStyle.Alignment)
            ' A saved data column name (DictionaryDescr) shows the property mapped to it.
            Assert.False(.Columns(1).Visible)
            Assert.Equal(Color.Yellow, .Columns(1).DefaultCellStyle.BackColor)
            ' The Mass entry's Right justification gives the middle-right alignment, and its
            ' DecimalPrecision of 2 gives the "N2" format.
            Assert.Equal(DataGridViewContentAlignment.MiddleRight, .Columns(2).DefaultCellStyle.Alignment)
            Assert.Equal("N2", .Columns(2).DefaultCellStyle.Format)
            Assert.Equal(3, .RowCount)
            ' Row 1 is the Mass definition and cell 1 is the hidden Description column, so a
            ' hidden column still holds its value.
            Assert.Equal("Mass in grams", .Rows(1).Cells(1).Value)
        End With
    End Sub

    <Fact>
    Public Sub DropDownListsTheItemsListKeyedOnTheFirstField()
        Dim g As Grid = ShownGrid(Dictionaries())
        ' The three keys listed are the three Justify values of the rows, in sorted order, and row
        ' 1 (Mass, "Right") gives the combo the text Right.
        g.MakeDropDown("Justify", True, "Key,Value", False)
        Dim combo As BriraRel.Combo = g.DropDownCombo(1, "Justify", New BriraRel.Combo)

        ' With True as the second argument and False as the last, the list has no blank entry and
        ' the combo takes only listed values.
        Assert.Equal(3, combo.Items.Count)
        Assert.Equal(New String() {"Center", "Left", "Right"}, Enumerable.Range(0, 3).Select(Function(i) combo.Columns("Key").CellText(i)).ToArray)
        Assert.Equal("Right", combo.Text)
        Assert.Equal(ComboBoxStyle.DropDownList, combo.DropDownStyle)

        ' By default the list starts with a blank entry and free text is allowed when not limited.
        g.MakeDropDown("Justify", False, "Key,Value")
        ' This call passes False as the second argument and omits the last one. The result is four
        ' entries with the blank one first, in an editable drop-down.
        combo = g.DropDownCombo(0, "Justify", New BriraRel.Combo)
        Assert.Equal(4, combo.Items.Count)
        Assert.Equal("", combo.Columns("Value").CellText(0))
        Assert.Equal(ComboBoxStyle.DropDown, combo.DropDownStyle)
        ' No drop-down was made for Name, so DropDownCombo gives Nothing for it.
        Assert.Null(g.DropDownCombo(0, "Name", New BriraRel.Combo))
    End Sub

    <Fact>
    Public Sub AnEditMarksItsRowChangedOnlyWhenTheValueChanges()
        Dim coll As Dictionary.Collection = Dictionaries()
        Dim g As Grid = ShownGrid(coll)

        ' Writing the value the cell already holds leaves the collection not Dirty.
        g.SetCellValue(0, "VBCaption", "R.I.S.")
        Assert.False(coll.Dirty)

        ' The value is stored trimmed, and only row 0 becomes Modified.
        g.SetCellValue(0, "VBCaption", " Unit ")
        Assert.Equal(DataRowState.Modified, coll(0).Row.RowState)
        Assert.Equal("Unit", coll(0).VBCaption)
        Assert.Equal(DataRowState.Unchanged, coll(1).Row.RowState)

        ' A blank entry in a number column stores no number.
        g.SetCellValue(1, "DataWidth", "")
        Assert.True(IsDBNull(coll(1).Row("DataWidth")))
        Assert.Null(g.CellValue(1, "DataWidth"))
        ' The grid name NumericPrecision writes the DecimalPrecision column, and the text "4" is
        ' stored as the Integer 4.
        g.SetCellValue(1, "NumericPrecision", "4")
        Assert.Equal(4, coll(1).Row("DecimalPrecision"))

        ' A locked grid takes no edits.
        g.EntireGridLocked = True
        g.SetCellValue(2, "VBCaption", "Other")
        Assert.Equal(DataRowState.Unchanged, coll(2).Row.RowState)
    End Sub

    <Fact>
    Public Sub ANumberCellEmptiedInTheGrid_StoresNoNumber_AndTheGridShowsItsRowsAgain()
        Dim coll As Dictionary.Collection = Dictionaries()
        Dim g As Grid = ShownGrid(coll)
        With g.dgvGrid
            ' Unlike SetCellValue, this goes through the grid's own editor on row 1's DataWidth
            ' cell. EndEdit returning True shows that the emptied text was accepted rather than
            ' refused as a number.
            .CurrentCell = .Item(.Columns("DataWidth").Index, 1)
            .BeginEdit(True)
            .EditingControl.Text = ""
            Assert.True(.EndEdit())
        End With
        Assert.True(IsDBNull(coll(1).Row("DataWidth")))
        ' After rebinding, all three rows are still shown, including the one whose DataWidth is
        ' now null.
        g.Rebind()
        Assert.Equal(3, g.dgvGrid.RowCount)
    End Sub

    <Fact>
    Public Sub DeletedRowsTakeNoEditsUntilUndeleted()
        Dim coll As Dictionary.Collection = Dictionaries()
        Dim g As Grid = ShownGrid(coll)
        ' Making row 2 current also selects it, so CurrentItem is the Name definition and 2 is the
        ' only selected index.
        g.dgvGrid.CurrentCell = g.dgvGrid(0, 2)
        Assert.Equal("Name", CType(g.CurrentItem, Dictionary.Obj).DataFieldName)
        Assert.Equal(New Integer() {2}, g.SelectedRowIndexes())

        ' The row is marked Deleted, not removed, so coll(2) still reaches it and the collection
        ' becomes Dirty.
        g.DeleteSelectedRows()
        Assert.Equal(DataRowState.Deleted, coll(2).Row.RowState)
        Assert.True(coll.Dirty)
        Assert.False(g.CanEdit(2))
        ' While deleted, the row refuses edits, so its caption stays "Name".
        g.SetCellValue(2, "VBCaption", "Other")
        Assert.Equal("Name", coll(2).VBCaption)

        g.UnDeleteSelectedRows()
        Assert.False(coll(2).IsDeleted)
        Assert.True(g.CanEdit(2))
        g.SetCellValue(2, "VBCaption", "Other")
        Assert.Equal("Other", coll(2).VBCaption)
    End Sub

    <Fact>
    Public Sub ChildGridShowsTheCurrentParentRowsChildren()
        Dim ds As New DataSet
        Table(ds, "GridSet", "Application,FormName,GridName,LibraryName,DataFieldName,Visible,Editable,ColumnOrder:i,RowBackground", _
              New Object() {"App", "F", "G", "Lib", "Mass", "Y", "Y", 1, ""}, _
              New Object() {"App", "F", "G", "Lib", "Name", "Y", "Y", 2, ""})
        Table(ds, "DataDictionary", DICTIONARYCOLUMNS, _
              New Object() {"Lib", "Mass", "Mass", "Mass in grams", 12, "Right", 2}, _
              New Object() {"Lib", "Name", "Name", "Unit name", 30, "Center", DBNull.Value})
        ' Both tables sit in one data set and IncludeDataDictionary is set, so each setting's
        ' dictionary entry can be loaded with it. The parent grid shows two settings, Mass then
        ' Name.
        Dim parents As New BriraRel.GridSet.Collection With {.IncludeDataDictionary = True}
        parents.AssignDataSet(ds)
        parents.Refresh(False)

        Dim parent As Grid = ShownGrid(parents)
        ' The child gets no collection of its own; ForcedType gives it the Obj type, and its rows
        ' come from the parent's current row once it is added to ChildGrids.
        Dim child As New Grid With {.ForcedType = GetType(Dictionary.Obj)}
        host.Controls.Add(child)
        Dim moves As Integer
        ' The handler is attached after the parent was set up, so every count it records comes
        ' from adding the child or moving the current row.
        AddHandler parent.RowChanged, Sub() moves += 1

        parent.ChildGrids.Add("DataDictionarys", child)
        child.SetColumns(New GridColumn.Collection)
        ' Parent row 0 is the Mass setting, so the child holds that one dictionary entry.
        Assert.Equal(1, child.dgvGrid.RowCount)
        Assert.Equal("Mass in grams", child.CellValue(0, "Description"))

        parent.dgvGrid.CurrentCell = parent.dgvGrid(0, 1)
        ' The move to row 1 raises RowChanged once. The child then holds the Name entry, still as
        ' a single row.
        Assert.Equal(1, moves)
        Assert.Equal("Unit name", child.CellValue(0, "Description"))
        Assert.Equal(1, child.dgvGrid.RowCount)
    End Sub

End Class
