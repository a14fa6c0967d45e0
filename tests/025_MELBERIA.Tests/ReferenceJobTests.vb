Imports System.Reflection

''' <summary>
''' The reference-data jobs of the Authority Reference menu, opened from the main window's menu as
''' the user does (StockJobScreens): BaseForm over the screen's collection, its Save (LogAction,
''' Grid.Validate, Presentation.SaveDataSet, the reload), and the Project Conversion screen. Each
''' test works on rows of its own (RIS ZR9, contact names ZR...).
''' </summary>
Public Class ReferenceJobTests

    <Fact>
    Public Sub Cost_ChangedOnTheScreen_IsSavedAndShownAgain()
        ' Removes any ZR9 row left behind by an earlier run that stopped early, so the insert
        ' below gives the only ZR9 row the screen loads and the final query reads.
        Execute("DELETE FROM Cost WHERE RIS = 'ZR9'")
        ' The row starts with an empty ScrapCode, so finding "ZS9" after the save can only come
        ' from the edit made on the screen.
        Execute("INSERT INTO Cost (CompCode, GenericMaterialType, MaterialType, ScrapCode, RIS, Cost1_Flag, Cost2_Flag, Normal_Flag, MaterialType_Flag, Scrap_Flag, RIS_Flag, Cost, Total, StartDate, EndDate) " &
                "VALUES ('ZR1', '20', '20', '', 'ZR9', 1, 0, 1, 1, 0, 1, 12.5, 12.5, '2020-01-01', '2049-12-31')")
        Try
            Dim screen As BaseForm = OpenFromMenu(Of BaseForm)("Authority Reference/Cost")
            Dim costs = CType(Member(screen, "Collection"), RalraLor.Cost.Collection)
            Dim row As RalraLor.Cost.Obj = Nothing
            ' The loop keeps the last ZR9 row it meets. If the screen loads none, row stays
            ' Nothing and the assignment below throws, which fails the test.
            For i As Integer = 0 To costs.Count - 1
                If costs(i).RIS = "ZR9" Then row = costs(i)
            Next
            row.ScrapCode = "ZS9"
            ' Answered is cleared so that the assertion below sees only the messages raised by
            ' this save.
            Answered.Clear()
            Press(screen, "cmdSave")

            Assert.Contains(Answered, Function(a) a.Contains("Cost Saved Successfully"))
            ' Reading the table directly shows the edit reached the database, not only the object
            ' in the collection.
            Assert.Equal("ZS9", CStr(Query("SELECT ScrapCode FROM Cost WHERE RIS = 'ZR9'").Rows(0)(0)))
            ' The screen shows the stored rows again, with nothing left to save.
            Assert.False(costs.Dirty)
            Leave(screen)
        Finally
            ' This runs even when an assertion fails, so no ZR9 cost row is left for later runs.
            Execute("DELETE FROM Cost WHERE RIS = 'ZR9'")
        End Try
    End Sub

    <Fact>
    Public Sub ContractorDirectory_CostLeftEmptyOrNotANumber_KeepsTheStoredCost()
        Execute("DELETE FROM ContractorDirectory WHERE RIS = 'ZR9'")
        Execute("INSERT INTO ContractorDirectory (RIS, Contract, NCOST_IN_C) VALUES ('ZR9', 'ZR CONTRACT', '1500')")
        Try
            Dim screen As ContractorDirectoryForm = OpenFromMenu(Of ContractorDirectoryForm)("Authority Reference/Contractor Directory")
            Dim entry = CType(CType(Member(screen, "Grid"), LSGrid.Grid).CurrentItem, RalraLor.ContractorDirectory.Obj)
            ' The value is read before any typing, so it is the value that every rejected input
            ' must bring back.
            Dim stored As Integer = entry.NCOST_IN_C
            Dim cost = CType(Member(screen, "txtCost"), TextBox)
            ' The cost box is cleared, given letters, given a number too large for the cost, and left.
            For Each typed As String In {"", "ABC", "99999999999"}
                cost.Text = typed
                ' Setting Text does not raise Leave in WinForms, so the screen's leave handler is
                ' called directly, as leaving the box would.
                Run(screen, "txtControl_Leave", cost, EventArgs.Empty)
                Assert.Equal(CStr(stored), cost.Text)
            Next
            ' The entry itself must keep the stored cost, so no rejected text was written back to
            ' the object.
            Assert.Equal(stored, entry.NCOST_IN_C)
            Leave(screen)
        Finally
            Execute("DELETE FROM ContractorDirectory WHERE RIS = 'ZR9'")
        End Try
    End Sub

    <Fact>
    Public Sub Contact_AddedWithoutLastName_IsRefusedOnTheScreen()
        Dim screen As BaseForm = OpenFromMenu(Of BaseForm)("Authority Reference/Contact")
        Press(screen, "cmdAdd")
        Dim contacts = CType(Member(screen, "Collection"), RalraLor.Contact.Collection)
        ' The row that cmdAdd created is taken as the collection's last item. Only a first name is
        ' set, so the last name stays empty.
        contacts(contacts.Count - 1).FirstName = "ZRNAMELESS"
        Answered.Clear()
        Press(screen, "cmdSave")

        Assert.Contains(Answered, Function(a) a.Contains("Contact Data Not Saved."))
        ' No row with this first name exists, so the refused contact never reached the table and
        ' nothing needs deleting afterwards.
        Assert.Equal(0, Query("SELECT * FROM Contact WHERE FirstName = 'ZRNAMELESS'").Rows.Count)
        Leave(screen)
    End Sub

    <Fact>
    Public Sub ProjectConversion_OffersTheNextYear_AndConvertsIt()
        ' The real value is kept and written back in the Finally block, because the conversion
        ' changes this shared parameter.
        Dim saved As String = CStr(Query("SELECT Value FROM GlobalParameters WHERE KeyField = 'LastFiscalYearConverted'").Rows(0)(0))
        Execute("UPDATE GlobalParameters SET Value = '2094' WHERE KeyField = 'LastFiscalYearConverted'")
        Try
            Dim screen As ProjectConversionForm = OpenFromMenu(Of ProjectConversionForm)("Authority Reference/Project Conversion")
            ' The screen offers the year after the last converted one: 2094 + 1 = 2095.
            Assert.Equal("2095", CType(Member(screen, "txtFiscalYear"), TextBox).Text)

            ' "Do you wish to continue?" is answered Yes; the end is told in a message box.
            Dim told As New List(Of String)
            ' PerformClick blocks while the screen's modal boxes are open. The timer's ticks still
            ' run inside their modal loop, every 100 ms.
            Using timer As New Timer With {.Interval = 100}
                AddHandler timer.Tick, Sub()
                                           For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                               If f.Modal Then
                                                   ' The message text is read from the box's non-public
                                                   ' msgbox_text field. A modal form without that field
                                                   ' is answered Yes but adds nothing to told.
                                                   Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                   If text IsNot Nothing Then told.Add(CStr(text.GetValue(f)))
                                                   f.DialogResult = DialogResult.Yes
                                                   f.Close()
                                               End If
                                           Next
                                       End Sub
                timer.Start()
                CType(Member(screen, "btnConvert"), Button).PerformClick()
            End Using

            Assert.Contains("Project conversion completed", told)
            Assert.Equal("2095", CStr(Query("SELECT Value FROM GlobalParameters WHERE KeyField = 'LastFiscalYearConverted'").Rows(0)(0)))
            ' After converting, the button is disabled so the same year cannot be converted twice.
            Assert.False(CType(Member(screen, "btnConvert"), Button).Enabled)
            Leave(screen)
        Finally
            Execute("UPDATE GlobalParameters SET Value = @p0 WHERE KeyField = 'LastFiscalYearConverted'", saved)
        End Try
    End Sub

End Class
