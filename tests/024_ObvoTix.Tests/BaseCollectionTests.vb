''' <summary>
''' These tests drive BaseCollection through the ItemCollection of Items.vb. They cover loading rows
''' through property-to-column mappings, change tracking on the underlying DataSet, delete and
''' undelete, and the filter text. That text takes "Property:value" criteria joined by ";", with "!"
''' to negate. Lookup, TranslateFilter and the merging of row errors into the collection's Errors
''' are also tested, along with the TelmeNo error collection.
''' </summary>
Public Class BaseCollectionTests

    <Fact>
    Public Sub LoadsRowsThroughPropertyMappings()
        Dim col = ItemCollection.Load("Alpha", "Beta", "Gamma")
        Assert.Equal(3, col.Count)
        Assert.Equal("Beta", col(1).Name)
        Assert.Equal(2, col(1).ItemID)
        ' Load accepts its changes, so a fresh collection has nothing pending.
        Assert.False(col.Dirty)
    End Sub

    <Fact>
    Public Sub AddEditDeleteAreReportedAsChanges()
        Dim col = ItemCollection.Load("Alpha", "Beta", "Gamma")
        ' The added item lands at index 3, after the three loaded rows.
        col.AddDefault()
        col(3).Name = "Delta"
        col(0).Name = "Alpha"          ' same value: no change
        col(2).Name = "Gamma 2"
        ' Beta is unchanged, so Delete marks its row Deleted and the item stays in the list.
        col(1).Delete()

        Assert.True(col.Dirty)
        ' Only Delta counts as Added and only Gamma 2 as Modified, because Alpha was set to its
        ' own value.
        Dim changes As DataTable = col.Data.GetChanges.Tables("Item")
        Assert.Equal(1, changes.Select("", "", DataViewRowState.Added).Length)
        Assert.Equal(1, changes.Select("", "", DataViewRowState.ModifiedCurrent).Length)
        Assert.Equal(1, changes.Select("", "", DataViewRowState.Deleted).Length)
        Assert.False(IsDBNull(col(3).Row("TableIndex")))      ' the new row gets its TableIndex
        Assert.True(col(1).IsDeleted)
        Assert.Equal("Beta", col(1).Name)     ' a deleted row still reads its values
    End Sub

    <Fact>
    Public Sub UnDeleteBringsBackTheEditedValues()
        Dim col = ItemCollection.Load("Alpha", "Beta")
        col(1).Name = "Beta 2"
        ' A plain RejectChanges would bring back "Beta" as Unchanged; UnDelete is expected to keep
        ' the edit and leave the row Modified.
        col(1).Delete()
        col.Filter()                          ' deleted rows stay in the list after a refilter
        Assert.Equal(2, col.Count)
        Assert.True(col(1).IsDeleted)

        col(1).UnDelete()
        Assert.False(col(1).IsDeleted)
        Assert.Equal("Beta 2", col(1).Name)
        Assert.Equal(DataRowState.Modified, col(1).Row.RowState)
    End Sub

    <Fact>
    Public Sub DeletingANewRowTakesItOutAndUnDeleteAddsItBack()
        Dim col = ItemCollection.Load("Alpha")
        col.AddDefault()
        col(1).Name = "New"
        col(1).Delete()
        ' Deleting an Added row takes it out of the DataTable, yet the item keeps its value;
        ' UnDelete puts the row back, still Added.
        Assert.Equal(1, col.Table.Rows.Count)
        Assert.Equal("New", col(1).Name)

        col(1).UnDelete()
        Assert.Equal(2, col.Table.Rows.Count)
        Assert.Equal(DataRowState.Added, col(1).Row.RowState)
        Assert.Equal("New", col(1).Name)
    End Sub

    <Fact>
    Public Sub FilterAndSortWorkOnPropertyNames()
        Dim col = ItemCollection.Load("Alpha", "Beta", "Gamma")
        ' Filters name properties, which the mappings translate to columns; Beta has ItemID 2.
        col.Filter("Name:Beta")
        Assert.Equal(1, col.Count)
        Assert.Equal(2, col(0).ItemID)

        ' With "!", every row except Beta matches.
        col.Filter("Name:!Beta")
        Assert.Equal(2, col.Count)

        ' Filter with no argument clears the criteria before sorting.
        col.Filter()
        col.Sort("Name DESC")
        Assert.Equal("Gamma", col(0).Name)
        Assert.Equal("Alpha", col(2).Name)
    End Sub

    <Fact>
    Public Sub FilterKeepsTheCriteriaAfterALoneNegation()
        Dim col = ItemCollection.Load("Alpha", "Beta", "Gamma")
        ' "Name:!" has no value; the ItemID criterion after it must still apply, leaving only
        ' Beta.
        col.Filter("Name:!;ItemID:2")
        Assert.Equal(1, col.Count)
        Assert.Equal("Beta", col(0).Name)
    End Sub

    <Fact>
    Public Sub FilterFindsANameWithAnApostrophe()
        Dim col = ItemCollection.Load("Alpha", "O'Neil")
        ' The apostrophe must not break the filter expression built from the value.
        col.Filter("Name:O'Neil")
        Assert.Equal(1, col.Count)
        Assert.Equal(2, col(0).ItemID)
    End Sub

    <Fact>
    Public Sub FilterOnADateAfterAnotherCriterion()
        Dim col = ItemCollection.Load("Alpha", "Beta", "Gamma")
        ' Only Beta and Gamma pass the negation, and only Beta was added on the second, so one row
        ' remains.
        col.Filter("Name:!Alpha;Added:2024-01-02")
        Assert.Equal(1, col.Count)
        Assert.Equal("Beta", col(0).Name)
    End Sub

    <Fact>
    Public Sub TranslateFilterListsTheIdsOfTheMatches()
        Dim col = ItemCollection.Load("Alpha", "Beta", "Gamma")
        ' TranslateFilter lists the ITEM_ID values of the matching rows, using the column behind
        ' the ItemID property.
        Assert.Equal("ITEM_ID In (2)", col.TranslateFilter("Name:Beta", "ItemID"))
    End Sub

    ''' <summary>
    ''' A lookup on an empty collection (here filtered to nothing) leaves the data set's pending
    ''' edits for the save and no row of its own.
    ''' </summary>
    <Fact>
    Public Sub LookupOnAnEmptyCollectionKeepsThePendingChanges()
        Dim col = ItemCollection.Load("Alpha", "Beta")
        col(0).Name = "Alpha 2"
        col.Filter("Name:Zeta")
        Assert.Equal(0, col.Count)

        Assert.Equal("Beta", col.Lookup("ITEM_ID = 2").Name)
        ' The lookup adds no row of its own to the table.
        Assert.Equal(2, col.Table.Rows.Count)
        Assert.Equal("Alpha 2", col.Data.GetChanges.Tables("Item").Rows(0)("ITEM_NAME"))
    End Sub

    <Fact>
    Public Sub MergedRowErrorsLandAtTheRowsPosition()
        Dim col = ItemCollection.Load("Alpha", "Beta", "Gamma")
        col(2).Name = "Bad"
        Dim changes As DataSet = col.Data.GetChanges
        ' The RowError holds two messages, each ended by ";"; the empty piece after the last one
        ' gives no error, so the count is 2.
        changes.Tables("Item").Rows(0).RowError = "Name is wrong;Name is too short;"

        col.Merge(changes)

        Assert.Equal(2, col.Errors.Count)
        Assert.Equal("Name is too short", col.Errors(1).Message)
        Assert.Equal(3, col.Errors(1).Index)       ' 1-based position of TableIndex 2
        Assert.True(col.Errors(0).IsError)
        ' Source is built from the table name and "Validate".
        Assert.Equal("Item - Validate", col.Errors(0).Source)
    End Sub

    <Fact>
    Public Sub ErrorsGatherErrorsAndWarnings()
        Dim errs As New TelmeNo.Errors.Collection
        ' " Save " is trimmed, as the Source "Order - Save" shows; WriteError sets IsError and
        ' WriteWarning does not.
        TelmeNo.Errors.Utility.WriteError(errs, "Order", " Save ", "failed", 1)
        TelmeNo.Errors.Utility.WriteWarning(errs, "Order", "Save", "check", 2)
        Assert.Equal(2, errs.Count)
        Assert.True(errs(0).IsError)
        Assert.False(errs(1).IsError)
        Assert.Equal("Order - Save", errs(0).Source)
        errs.Clear()
        Assert.Equal(0, errs.Count)
    End Sub

End Class
