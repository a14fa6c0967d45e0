Imports System.Drawing
Imports System.Reflection

''' <summary>
''' The Audit menu's screens and the File menu's administration jobs, run from the main window's
''' menu (StockJobScreens.Main). Each audit test changes records of a facility (RIS) of its own; the
''' audit rows come from the database's audit triggers (database/550_audit.sql).
''' </summary>
Public Class AuditAdminJobTests

    ''' <summary>The menu item at that path of texts (the same text is under several menus).</summary>
    Private Shared Function MenuItemAt(ByVal ParamArray path() As String) As MenuItem
        Dim items As Menu.MenuItemCollection = Main.Menu.MenuItems
        Dim found As MenuItem = Nothing
        For Each text As String In path
            found = items.Cast(Of MenuItem)().FirstOrDefault(Function(i) i.Text.Replace("&", "") = text)
            Assert.True(found IsNot Nothing, String.Join(" > ", path))
            items = found.MenuItems
        Next
        Return found
    End Function

    ''' <summary>
    ''' Clicks the item answering Yes to the questions it asks (OK to the other boxes); returns the
    ''' texts of the boxes answered.
    ''' </summary>
    Private Shared Function ClickAnsweringYes(ByVal ParamArray path() As String) As List(Of String)
        Dim item As MenuItem = MenuItemAt(path)
        Dim shown As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If f.Modal Then
                                               Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                               shown.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                                               f.DialogResult = DialogResult.Yes
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            item.PerformClick()
        End Using
        Return shown
    End Function

    Private Shared Function Open(Of T As Form)(ByVal ParamArray path() As String) As T
        Dim before As New List(Of Form)(Main.OwnedForms)
        ClickAnsweringYes(path)
        Dim opened As T = Main.OwnedForms.OfType(Of T)().FirstOrDefault(Function(f) Not before.Contains(f))
        Assert.NotNull(opened)
        Return opened
    End Function

    Private Shared Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Return Query(sql, values).Rows(0)(0)
    End Function

    ''' <summary>
    ''' AUDIT: a contact added on the Contact screen and saved shows, with the program's user, in
    ''' the Contact history that Show Audit opens for the table chosen on the Audited Tables screen.
    ''' </summary>
    <Fact>
    Public Sub AuditedTables_ShowTheContactSavedOnItsScreen()
        Dim lastName As String = "ZAUD" & DateTime.Now.Ticks.ToString().Substring(10)
        Dim contacts As BaseForm = Open(Of BaseForm)("Authority Reference", "Contact")
        Run(contacts, "AddClick")
        Dim list As RalraLor.Contact.Collection = CType(CType(Member(contacts, "Grid"), LSGrid.Grid).MyCollection, RalraLor.Contact.Collection)
        Dim added As RalraLor.Contact.Obj = list(list.Count - 1)
        added.LastName = lastName
        added.FirstName = "ANN"
        Run(contacts, "SaveClick")
        Answering(Sub() contacts.Close())
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Contact WHERE LastName = @p0", lastName)))

        Dim screen As AuditSelectForm = Open(Of AuditSelectForm)("Audit", "Audited Tables")
        Dim tables As LSGrid.Grid = CType(Member(screen, "AuditedTablesGrid"), LSGrid.Grid)
        Dim view As DataGridView = CType(Member(tables, "dgvGrid"), DataGridView)
        Dim contactRow As Integer = Enumerable.Range(0, view.Rows.Count).First(Function(i) CStr(view.Rows(i).Cells("TableName").Value).Trim = "Contact")
        view.CurrentCell = view.Rows(contactRow).Cells("TableName")

        Dim before As New List(Of Form)(Main.OwnedForms)
        Run(screen, "ShowAuditClick")
        Dim history As BaseForm = Main.OwnedForms.OfType(Of BaseForm)().First(Function(f) Not before.Contains(f))
        Dim rows = CType(Member(history, "Collection"), RalraLor.Contact.Collection).Cast(Of RalraLor.Contact.Obj)().Where(Function(c) c.LastName = lastName).ToList()
        history.Close()
        screen.Close()

        Assert.Equal(1, rows.Count)
        Assert.Equal("A", rows(0).ModType)
        Assert.Equal("ANN", rows(0).FirstName)
        Assert.Equal(Environment.UserName, rows(0).ChangedByUserID)
    End Sub

    ''' <summary>
    ''' AUDIT_INV: a report date added and then closed shows twice (added, changed), with the
    ''' material added to it under the row of its addition.
    ''' </summary>
    <Fact>
    Public Sub InventoryAudit_ShowsTheReportDateChangesWithTheirMaterial()
        AddFacility("ZAI1")
        Execute("INSERT INTO InventoryReportDate (RIS, InventoryDate) VALUES ('ZAI1', @p0)", Today)
        Dim period As Integer = CInt(Scalar("SELECT MAX(InventoryPeriodID) FROM InventoryReportDate WHERE RIS = 'ZAI1'"))
        Execute("INSERT INTO InventoryMaterial (InventoryPeriodID, SequenceNumber, BatchNumber) VALUES (@p0, 1, 'ZB-1')", period)
        Execute("UPDATE InventoryReportDate SET DateClosed = @p0 WHERE InventoryPeriodID = @p1", Today, period)

        Dim rows As List(Of NS_Audit_Inventory.Inventory.ReportDate.Obj)
        Try
            Dim screen As InventoryAuditForm = Open(Of InventoryAuditForm)("Audit", "Inventory")
            CType(Member(screen, "cboRIS"), BriraRel.Combo).Text = "ZAI1"
            Press(screen, "btnLoad")
            rows = CType(Member(screen, "Collection"), NS_Audit_Inventory.Inventory.ReportDate.Collection).Cast(Of NS_Audit_Inventory.Inventory.ReportDate.Obj)().Where(Function(r) r.InventoryPeriodID = period).ToList()
            screen.Close()
        Finally
            ' The inventory jobs of other tests work on every facility's report dates.
            Execute("DELETE FROM InventoryMaterial WHERE InventoryPeriodID = @p0", period)
            Execute("DELETE FROM InventoryReportDate WHERE InventoryPeriodID = @p0", period)
        End Try

        Assert.Equal({"ADD", "UPDATE"}, rows.Select(Function(r) r.ModType).ToArray())
        Assert.Equal(1, rows(0).InventoryMaterials.Count)
        Assert.Equal("ADD", rows(0).InventoryMaterials(0).ModType)
        Assert.Equal(0, rows(1).InventoryMaterials.Count)
    End Sub

    ''' <summary>AUDIT_MB: a material balance period added shows with its material.</summary>
    <Fact>
    Public Sub MaterialBalanceAudit_ShowsTheAddedPeriodWithItsMaterial()
        AddFacility("ZAM1")
        Execute("INSERT INTO MaterialBalanceReportDate (RIS, StartDate, EndDate) VALUES ('ZAM1', @p0, @p1)", Today.AddMonths(-1), Today)
        Dim period As Integer = CInt(Scalar("SELECT MAX(MaterialBalancePeriodID) FROM MaterialBalanceReportDate WHERE RIS = 'ZAM1'"))
        Execute("INSERT INTO MaterialBalanceMaterial (MaterialBalancePeriodID, SequenceNumber) VALUES (@p0, 1)", period)

        Dim rows As List(Of NS_Audit_MaterialBalance.Audit_MaterialBalance.ReportDate.Obj)
        Try
            Dim screen As MaterialBalanceAuditForm = Open(Of MaterialBalanceAuditForm)("Audit", "Material Balance")
            CType(Member(screen, "cboRIS"), BriraRel.Combo).Text = "ZAM1"
            Press(screen, "btnLoad")
            rows = CType(Member(screen, "Collection"), NS_Audit_MaterialBalance.Audit_MaterialBalance.ReportDate.Collection).Cast(Of NS_Audit_MaterialBalance.Audit_MaterialBalance.ReportDate.Obj)().Where(Function(r) r.MaterialBalancePeriodID = period).ToList()
            screen.Close()
        Finally
            ' The material balance jobs of other tests work on every open period.
            Execute("DELETE FROM MaterialBalanceMaterial WHERE MaterialBalancePeriodID = @p0", period)
            Execute("DELETE FROM MaterialBalanceReportDate WHERE MaterialBalancePeriodID = @p0", period)
        End Try

        Assert.Equal(1, rows.Count)
        Assert.Equal("ADD", rows(0).ModType)
        Assert.Equal(1, rows(0).MaterialBalanceMaterials.Count)
    End Sub

    ''' <summary>AUDIT_TRANS: a transfer series of the shipper added shows with its header.</summary>
    <Fact>
    Public Sub TransactionAudit_ShowsTheShippersSeriesWithItsHeader()
        AddFacility("ZAT1")
        Execute("INSERT INTO TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber, FiscalYear) VALUES ('ZAT1', 'ZAT2', 'ZAT0001', 2026)")
        Dim series As Integer = CInt(Scalar("SELECT MAX(SeriesID) FROM TransferSeries WHERE ShipperRIS = 'ZAT1'"))
        Execute("INSERT INTO TransactionHeader (SeriesID, ProcessPeriod) VALUES (@p0, @p1)", series, Today.Year * 100 + Today.Month)

        Dim rows As List(Of NS_Audit_Transaction.Transaction.TransferSeries.Obj)
        Try
            Dim screen As TransactionAuditForm = Open(Of TransactionAuditForm)("Audit", "Transactions")
            CType(Member(screen, "cboShipperRIS"), BriraRel.Combo).Text = "ZAT1"
            Press(screen, "btnLoad")
            rows = CType(Member(screen, "Collection"), NS_Audit_Transaction.Transaction.TransferSeries.Collection).Cast(Of NS_Audit_Transaction.Transaction.TransferSeries.Obj)().Where(Function(s) s.SeriesID = series).ToList()
            screen.Close()
        Finally
            ' The transaction jobs of other tests take their process period from every header.
            Execute("DELETE FROM TransactionHeader WHERE SeriesID = @p0", series)
            Execute("DELETE FROM TransferSeries WHERE SeriesID = @p0", series)
        End Try

        Assert.Equal(1, rows.Count)
        Assert.Equal("ZAT0001", rows(0).TransferNumber)
        Assert.Equal(1, rows(0).TransactionHeaders.Count)
    End Sub

    ''' <summary>ACTIVITYPORTAL: the screens the user opened are listed, newest first.</summary>
    <Fact>
    Public Sub ActivityPortal_ListsTheScreenTheUserOpened()
        Open(Of AuditSelectForm)("Audit", "Audited Tables").Close()
        Dim portal As ActivityPortalForm = Open(Of ActivityPortalForm)("Audit", "Activity Portal")
        CType(Member(portal, "txtUser"), TextBox).Text = Environment.UserName
        Press(portal, "btnLoad")
        Dim actions As DataTable = CType(CType(Member(portal, "dgvActions"), DataGridView).DataSource, DataTable)
        portal.Close()

        Dim opened As DataRow = actions.Select("LogType = 'Form_Open' AND FormName = 'AuditedTables'").FirstOrDefault()
        Assert.NotNull(opened)
        Assert.True(actions.Rows.IndexOf(opened) > actions.Rows.IndexOf(actions.Select("LogType = 'Form_Close' AND FormName = 'AuditedTables'").First()))
    End Sub

    ''' <summary>CLEARDATACACHE: the cached tables are emptied and their copies on disk removed.</summary>
    <Fact>
    Public Sub ClearDataCache_EmptiesTheCacheAndItsCopiesOnDisk()
        Dim cache As New DataSet
        cache.Tables.Add("ZCacheTest").Columns.Add("Code")
        LSInterface.DataCache.WriteTableToDisk("ZCacheTest", cache)
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), GalnoNix.Utility.DEFAULTAPPNAME)
        Assert.NotEmpty(Directory.GetFiles(folder, "ZCacheTest*"))

        ClickAnsweringYes("File", "Clear Data Cache")

        Assert.Equal(0, cache.Tables.Count)
        Assert.Empty(Directory.GetFiles(folder, "ZCacheTest*"))
    End Sub

    ''' <summary>
    ''' RESETALL forgets every preference of the program; the other reset jobs put the windows of
    ''' their screens back to the normal state.
    ''' </summary>
    <Theory>
    <InlineData("All Screens", "ZResetTest")>
    <InlineData("Authority Reference", "Audit_Contract")>
    <InlineData("Transactions", "TransferSeries")>
    <InlineData("Inventory", "InventoryReportDate")>
    <InlineData("Material Balance", "MaterialBalanceReportDate")>
    Public Sub ResetGridDefaults_ClearsThePreferencesOfItsScreens(ByVal job As String, ByVal formName As String)
        Dim app As String = NS_Utility.Utility.APPLICATIONNAME
        DrataNix.UserPreferences.SaveFormPreferences(app, formName, New Size(321, 123), New Point(7, 7), FormWindowState.Maximized)

        ClickAnsweringYes("File", "Reset Grid Defaults", job)

        Dim size As New Size(1, 1), location As New Point(0, 0), state As FormWindowState = FormWindowState.Minimized
        DrataNix.UserPreferences.GetFormPreferences(app, formName, size, location, state)
        Assert.NotEqual(New Size(321, 123), size)
        Assert.Equal(If(job = "All Screens", FormWindowState.Minimized, FormWindowState.Normal), state)
    End Sub

    ''' <summary>BACKUPDB: after Yes the backup file holds the database's rows.</summary>
    <Fact>
    Public Sub BackupDatabase_WritesTheRowsIntoTheBackupFolder()
        Dim folder As String = CStr(Scalar("SELECT Value FROM GlobalParameters WHERE KeyField = 'BackupPath'"))
        Dim before As New List(Of String)(If(Directory.Exists(folder), Directory.GetFiles(folder), {}))

        Dim shown As List(Of String) = ClickAnsweringYes("File", "Backup Database")

        Assert.Contains("Backup Successful", shown)
        Dim written As String = Directory.GetFiles(folder).Single(Function(f) Not before.Contains(f))
        Dim script As String = System.IO.File.ReadAllText(written)
        Assert.Contains("INSERT INTO `globalparameters`", script)
        Assert.Contains("DELETE FROM `contact`;", script)
    End Sub

    ''' <summary>
    ''' The export-all-data and import-all-data keys: a record removed after the export is back
    ''' after the import, which leaves no audit rows of its own writes.
    ''' </summary>
    <Fact>
    Public Sub ExportThenImportAllData_BringsBackARemovedRecord()
        AddFacility("ZEX1")
        Assert.Contains("Export Completed", ClickAnsweringYes("File", "Export All Data"))
        Dim exported As String = CStr(Scalar("SELECT Value FROM GlobalParameters WHERE KeyField = 'LastDataExportFile'"))
        Assert.True(System.IO.File.Exists(exported), exported)
        Const Added As String = "SELECT COUNT(*) FROM AdminAudit WHERE TableName = 'RIS' AND KeyFields = ';RIS=ZEX1' AND ModType = 'A'"
        Dim audits As Integer = CInt(Scalar(Added))
        Execute("DELETE FROM RIS WHERE RIS = 'ZEX1'")

        Assert.Contains("Import Completed", ClickAnsweringYes("File", "Import All Data"))

        Assert.Equal("TEST ZEX1", CStr(Scalar("SELECT Name FROM RIS WHERE RIS = 'ZEX1'")))
        Assert.Equal(audits, CInt(Scalar(Added)))
    End Sub

    ''' <summary>Exit closes the main window.</summary>
    <Fact>
    Public Sub Exit_ClosesTheMainWindow()
        Using other As New mdiMain
            other.Show()
            other.Menu.MenuItems.Cast(Of MenuItem)().Single(Function(i) i.Text.Replace("&", "") = "Exit").PerformClick()
            Application.DoEvents()
            Assert.False(other.Visible)
        End Using
    End Sub

End Class
