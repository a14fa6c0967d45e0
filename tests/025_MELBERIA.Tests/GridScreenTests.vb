''' <summary>
''' What every grid screen does for the user, on the Static Data screen opened from the menu: a row
''' that Validate flagged is saved once it is put right, and the column layout the user gives the
''' grid is kept when the screen closes, until File > Reset Grid Defaults.
''' </summary>
Public Class GridScreenTests

    ''' <summary>
    ''' Looks the test row up afresh on each call, so it reads the collection the screen holds at
    ''' that moment; First throws if no row has FieldName "ZR TEST".
    ''' </summary>
    Private Shared Function StaticDataRow(ByVal screen As BaseForm) As RalraLor.StaticData.Obj
        Dim rows = CType(Member(screen, "Collection"), RalraLor.StaticData.Collection)
        ' The collection is walked by index, 0 to Count - 1, and the rows are filtered by field
        ' name.
        Return Enumerable.Range(0, rows.Count).Select(Function(i) rows(i)).First(Function(r) r.FieldName = "ZR TEST")
    End Function

    <Fact>
    Public Sub StaticData_FlaggedByValidate_IsSavedOnceShortened()
        ' Any leftover row from an earlier run is removed first, so the screen loads exactly one
        ' "ZR TEST" row.
        Execute("DELETE FROM StaticData WHERE FieldName = 'ZR TEST'")
        Execute("INSERT INTO StaticData (FieldName, IDCode, Description) VALUES ('ZR TEST', 'Z', 'SHORT')")
        Try
            Dim screen As BaseForm = OpenFromMenu(Of BaseForm)("Authority Reference/Static Data")
            ' A 260-character description is what makes Validate flag the row, as the next
            ' assertion checks.
            StaticDataRow(screen).Description = New String("X"c, 260)
            Press(screen, "cmdValidate")
            Assert.True(StaticDataRow(screen).Row.HasErrors)

            StaticDataRow(screen).Description = "SHORTENED"
            ' Answered is cleared so that the "Saved Successfully" check sees only messages from
            ' this save.
            Answered.Clear()
            Press(screen, "cmdSave")

            Assert.Contains(Answered, Function(a) a.Contains("Saved Successfully"))
            Assert.Equal("SHORTENED", CStr(Query("SELECT Description FROM StaticData WHERE FieldName = 'ZR TEST'").Rows(0)(0)))
            Leave(screen)
        Finally
            ' Runs even when an assertion fails, so the test row never outlives the test.
            Execute("DELETE FROM StaticData WHERE FieldName = 'ZR TEST'")
        End Try
    End Sub

    ''' <summary>
    ''' Save Valid drops the rows Validate flags and saves the rest: two new rows in error are
    ''' dropped, each itself, and the valid change beside them is saved.
    ''' </summary>
    <Fact>
    Public Sub StaticData_SaveValid_DropsTwoFlaggedNewRowsAndSavesTheValidChange()
        ' The LIKE pattern covers the base row and the rows this test adds ("ZR TEST 1", "ZR TEST
        ' 2").
        Execute("DELETE FROM StaticData WHERE FieldName LIKE 'ZR TEST%'")
        Execute("INSERT INTO StaticData (FieldName, IDCode, Description) VALUES ('ZR TEST', 'Z', 'SHORT')")
        Try
            Dim screen As BaseForm = OpenFromMenu(Of BaseForm)("Authority Reference/Static Data")
            Dim rows = CType(Member(screen, "Collection"), RalraLor.StaticData.Collection)
            StaticDataRow(screen).Description = "SHORTENED"
            For Each code As String In {"1", "2"}
                Press(screen, "cmdAdd")
                ' cmdAdd appends its new row, so the last index is the row just added.
                With rows(rows.Count - 1)
                    .FieldName = "ZR TEST " & code
                    .IDCode = code
                    .Description = New String("X"c, 260)
                End With
            Next

            Press(screen, "cmdSaveValid")

            Assert.Equal("SHORTENED", CStr(Query("SELECT Description FROM StaticData WHERE FieldName = 'ZR TEST'").Rows(0)(0)))
            ' The space before % leaves out the base "ZR TEST" row, so a count of 0 means both
            ' flagged new rows were dropped.
            Assert.Equal(0, Query("SELECT FieldName FROM StaticData WHERE FieldName LIKE 'ZR TEST %'").Rows.Count)
            Leave(screen)
        Finally
            Execute("DELETE FROM StaticData WHERE FieldName LIKE 'ZR TEST%'")
        End Try
    End Sub

    <Fact>
    Public Sub StaticData_ColumnLayoutKeptAfterClose_UntilResetGridDefaults()
        Dim columns As Func(Of BaseForm, DataGridViewColumnCollection) = Function(f) CType(Member(Member(f, "Grid"), "dgvGrid"), DataGridView).Columns
        ' Gives the column names in on-screen order (DisplayIndex), not in the order of the column
        ' collection.
        Dim order As Func(Of BaseForm, String()) = Function(f) columns(f).Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name).ToArray
        ' Resetting first makes the designed width and order the starting point, whatever an
        ' earlier run left saved.
        Click("File/Reset Grid Defaults/Authority Reference")
        Dim screen As BaseForm = OpenFromMenu(Of BaseForm)("Authority Reference/Static Data")
        Dim width As Integer = columns(screen)("Description").Width
        Dim designed() As String = order(screen)
        columns(screen)("Description").Width = width + 57
        columns(screen)("Description").DisplayIndex = 0
        Dim moved() As String = order(screen)
        ' If Description were already first, nothing would have moved and the later order checks
        ' would prove nothing.
        Assert.NotEqual(designed, moved)
        ' Closing the screen is when the layout is kept, so reopening it must show the new width
        ' and order.
        Leave(screen)

        screen = OpenFromMenu(Of BaseForm)("Authority Reference/Static Data")
        Assert.Equal(width + 57, columns(screen)("Description").Width)
        Assert.Equal(moved, order(screen))
        Leave(screen)

        ' After the reset, the reopened screen must show the designed width and order again.
        Click("File/Reset Grid Defaults/Authority Reference")
        screen = OpenFromMenu(Of BaseForm)("Authority Reference/Static Data")
        Assert.Equal(width, columns(screen)("Description").Width)
        Assert.Equal(designed, order(screen))
        Leave(screen)
    End Sub

End Class
