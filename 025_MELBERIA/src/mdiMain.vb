Imports NS_Utility.Utility
Imports TelmeNo
Imports CyviLio

''' <summary>
''' Main MDI window that builds its whole menu bar from a database table when it is constructed,
''' then sends each menu click to a handler that opens a screen, runs a report or calls a stored
''' procedure. The constructor fetches the menu rows through the shared Presentation. CreateMenu
''' places the top-level rows, AddSubMenuItem and AddSubSubMenuItem follow the MenuItemParent links
''' downward, and AssignMenuForm turns a row's MenuName into a click handler. All menu levels fill
''' one flat item array through a single counter passed ByRef. mdiMain_Load then reads the database
''' version, records AppPath and XMLDATE, tests the connection, chooses MELBERIA or SAMS mode from
''' the database name and builds the title. Most screens are shown with this window as owner and
''' receive the error collection of the one Presentation, so errors from every screen gather in one
''' place.
''' </summary>
Public Class mdiMain

    Inherits NS_TemplateForm
    ''' <summary>
    ''' Holds the folder of this assembly. It stays Nothing until mdiMain_Load sets it.
    ''' </summary>
    Public AppPath As String
    ''' <summary>
    ''' Each form-typed field like this holds the screen its handler opened most recently. Every
    ''' click assigns a new instance, so earlier windows of the same kind stay open but can no
    ''' longer be reached through the field.
    ''' </summary>
    Private ActivityPortalForm As ActivityPortalForm
    ''' <summary>
    ''' Set by mnuAudit_Click, which builds the audit selection screen over a fresh AuditedTables
    ''' collection.
    ''' </summary>
    Private auditForm As AuditSelectForm
    ''' <summary>
    ''' Set by mnuBatchReports_Click, which passes the error collection and AppPath but no data
    ''' collection.
    ''' </summary>
    Private batchRptForm As BatchReportForm
    ''' <summary>
    ''' Set by mnuDataReceiptLog_Click, which pre-filters the ProcessRun collection before the
    ''' screen is created.
    ''' </summary>
    Private dataReceiptForm As DataLogReceiptForm
    ''' <summary>
    ''' Shared by the CompCode, Contract, ProjectNumber, BatchReportSetup and ReportID handlers. It
    ''' therefore refers to whichever of those five parent-child screens opened last, not to any
    ''' particular one.
    ''' </summary>
    Private nsformParentChild As FormParentChild
    ''' <summary>
    ''' Set only by mnuInternationalNuclearMaterialTracking_Click, the one screen here with a parent
    ''' grid and two child grids.
    ''' </summary>
    Private nsformParentChildren As FormParentChildren
    ''' <summary>
    ''' Shared by every single-grid handler. Because it is typed as BaseForm, it also holds the
    ''' ContractorDirectoryForm, LicenseeDirectoryForm and LinkContactAddressForm screens; those
    ''' handlers then set up the grid through the same Grid member as a plain BaseForm.
    ''' </summary>
    Private nsform As BaseForm
    ''' <summary>
    ''' Set by mnuIAEA2015View207Data_Click. Its grid is reached through grdMaterial rather than
    ''' Grid.
    ''' </summary>
    Private nsIAEA207Dataform As IAEA207DataForm
    ''' <summary>
    ''' Set by mnuIAEA2015View288Data_Click, which mirrors the 207 view handler with the 288
    ''' collection and names.
    ''' </summary>
    Private nsIAEA288Dataform As IAEA288DataForm

    ''' <summary>
    ''' Set by mnuIAEA207DeleteEntriesFormData_Click. It uses the same FormName and GridName pair as
    ''' the 207 view screen.
    ''' </summary>
    Private nsIAEA207DeleteEntriesForm As IAEA207DeleteEntriesForm
    ''' <summary>
    ''' Set by mnuIAEA288DeleteEntriesFormData_Click. It uses the same FormName and GridName pair as
    ''' the 288 view screen.
    ''' </summary>
    Private nsIAEA288DeleteEntriesForm As IAEA288DeleteEntriesForm
    ''' <summary>
    ''' Replaced on every call to CallIAEAProcessForm, whichever data string that call passes.
    ''' </summary>
    Private nsIAEAProcessForm As IAEAProcessForm
    ''' <summary>
    ''' Set by mnuIAEAXMLExport_Click over a ReportNumber2015 collection.
    ''' </summary>
    Private nsIAEAExportXMLForm As IAEAXMLExportForm
    ''' <summary>
    ''' Set by mnuDeleteIAEA2015Data_Click, which also starts from a ReportNumber2015 collection.
    ''' </summary>
    Private nsIAEA2015DeleteForm As DeleteIAEA2015DataForm
    ''' <summary>
    ''' Set by mnuExcludeIAEA2015Record_Click over an Exclusion2015 collection.
    ''' </summary>
    Private nsIAEA2015ExclusionForm As IAEA2015ExclusionForm
    ''' <summary>
    ''' Set by mnuProjectConversion_Click, which builds the screen with no arguments.
    ''' </summary>
    Private prjConvForm As ProjectConversionForm
    Private ReportForm As ReportForm
    ''' <summary>
    ''' Set by mnuBatchReportLog_Click, which also passes AppPath and adds four user drop-downs.
    ''' </summary>
    Private rptLogForm As ReportLogForm
    ''' <summary>
    ''' The SAMS export and historical fields below are set by the INVEXPORT, INVHIST, MBEXPORT,
    ''' MBHIST, TRANSEXPORT and TRANSHIST handlers. Each one starts from a fresh ErrorFree
    ''' collection.
    ''' </summary>
    Private SAMSInvExportForm As SAMSInventoryExportXMLForm
    Private SAMSInvHistoricalForm As SAMSInventoryHistoricalForm
    Private SAMSMBExportForm As SAMSMaterialBalanceExportXMLForm
    Private SAMSMBHistoricalForm As SAMSMaterialBalanceHistoricalForm
    Private SAMSTransExportForm As SAMSTransactionExportXMLForm
    Private SAMSTransHistoricalForm As SAMSTransactionHistoricalForm

    ''' <summary>
    ''' Here the field and its type share one name. In a New expression the name means the type, and
    ''' elsewhere in this class it means this field, so SAMS742Form = New SAMS742Form(...) stores a
    ''' new form in the field. ActivityPortalForm, ReportForm and RISForm are declared the same way.
    ''' </summary>
    Private SAMS742Form As SAMS742Form
    ''' <summary>
    ''' Set by mnuReport742CSimulated_Click with an inventory report date list, the error collection
    ''' and AppPath.
    ''' </summary>
    Private SAMS742CForm As SAMS742CForm
    ''' <summary>
    ''' Set by mnuReport741Simulated_Click with a transfer series list, the error collection and
    ''' AppPath.
    ''' </summary>
    Private SAMS741Form As SAMS741Form
    ''' <summary>
    ''' Set by mnuSpecialRequest_Click, which limits the report list to IDs starting with SR.
    ''' </summary>
    Private NSSpecialRequest As SpecialRequest
    ''' <summary>
    ''' Set by mnuRIS_Click. That handler does no grid setup of its own before Show.
    ''' </summary>
    Private RISForm As RISForm

    ''' <summary>
    ''' Kept for the form's lifetime because the sub-menu builders query it again for every parent
    ''' item.
    ''' </summary>
    Private mvarMenuDS As DataSet

    ''' <summary>
    ''' Flat store for every menu item built, at every level, indexed by the shared running counter.
    ''' CreateMenu sizes it to the number of menu rows. The items are also added into Me.Menu, so
    ''' the array only keeps extra references to them.
    ''' </summary>
    Private mvarMenuItem() As MenuItem

    ''' <summary>
    ''' Backing field for Presentation. Read it through that property so the first-use creation
    ''' takes place.
    ''' </summary>
    Private mvarPresentation As NS_Presentation.Base
    ''' <summary>
    ''' Every screen receives this same collection, so errors from all of them gather on the one
    ''' shared Presentation.
    ''' </summary>
    Private ReadOnly Property telmeNos() As TelmeNo.Errors.Collection
        Get
            ' Reads through the Presentation property, so it creates the shared Presentation if
            ' nothing has used it yet.
            Return Presentation.Errors
        End Get
    End Property
    ''' <summary>
    ''' The object is created on first use and then shared. The constructor's menu query is what
    ''' first creates it.
    ''' </summary>
    Public ReadOnly Property Presentation() As NS_Presentation.Base
        Get
            ' Once it is created, nothing in this class resets the field, so every caller gets the
            ' same instance for the life of the window.
            If mvarPresentation Is Nothing Then
                mvarPresentation = New NS_Presentation.Base
            End If
            Return mvarPresentation

        End Get
    End Property
    ''' <summary>
    ''' Menus are fetched and built here, after InitializeComponent has set Me.Menu, which the
    ''' builders add to. This happens before mdiMain_Load tests the connection, so the menu query is
    ''' the first database call the window makes.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        GetMenuDataSet()

    End Sub

    Private Sub GetMenuDataSet()

        ' The returned table must carry MenuItemName, MenuItemMethodType, MenuName, MenuItemParent
        ' and MenuOrder, which the menu builders read.
        Dim m_request As New LSInterface.ReportRequest("Get_MenuSet") With {
            .ProcedureName = "Get_MenuSet"
        }
        ' The result is kept in mvarMenuDS, and the builders read only Tables(0) from it. Any
        ' exception raised here propagates out of the constructor before the menu exists.
        mvarMenuDS = Presentation.GetReport(m_request)

        ' This must come after the assignment above, because CreateMenu reads mvarMenuDS at once
        ' and needs its first table to be present.
        CreateMenu()
        ' Set in the constructor, so the window is already maximized when it is first shown.
        Me.WindowState = FormWindowState.Maximized

    End Sub

    ''' <summary>
    ''' Builds the top row of the menu bar and, through AddSubMenuItem, everything beneath it. If
    ''' the menu table has no rows, the array is never sized and the menu bar stays as
    ''' InitializeComponent left it.
    ''' </summary>
    Private Sub CreateMenu()

        ' Running slot index into mvarMenuItem. It is shared with AddSubMenuItem and
        ' AddSubSubMenuItem through ByRef, so after each top item it points at the last slot that
        ' subtree used.
        Dim iMenuItem As Integer
        Dim pMenuItemName As String = ""
        Dim pMenuItemMethodType As String = ""
        Dim pMenuName As String = ""

        iMenuItem = 0

        'Level 1 Menu Items:
        If mvarMenuDS.Tables(0).Rows.Count > 0 Then
            ' The array has one slot per row in the menu table, and every level shares one running
            ' index through ByRef. So each row must be placed at most once. A row reached twice,
            ' or a MenuItemParent chain that loops back, pushes the index past the last slot and
            ' raises IndexOutOfRangeException.
            ReDim Preserve mvarMenuItem(mvarMenuDS.Tables(0).Rows.Count - 1)

            ' Only MainMenu and Exit rows become top-level items, ordered by MenuOrder. DataTable
            ' filters compare strings without regard to case by default, so "mainmenu" also
            ' passes; the ToUpper below lets such rows still match the Select Case.
            For Each datarow As DataRow In mvarMenuDS.Tables(0).Select("MenuItemMethodType in ('MainMenu', 'Exit')", "MenuOrder")
                ' A "#" in stored names stands for the mnemonic marker. "#File" becomes "&File",
                ' shown as File with F underlined and reached by Alt+F. Because of this, a literal
                ' "#" cannot appear in a caption.
                pMenuItemName = Replace(datarow.Item("MenuItemName").ToString(), "#", "&")
                pMenuItemMethodType = datarow.Item("MenuItemMethodType").ToString.ToUpper
                pMenuName = datarow.Item("MenuName").ToString

                Select Case pMenuItemMethodType
                    Case "EXIT"
                        ' Exit items get mnuExit_Click, which closes this window. MenuName is not
                        ' consulted for them.
                        mvarMenuItem(iMenuItem) = New MenuItem(pMenuItemName, AddressOf Me.mnuExit_Click)
                    Case "MAINMENU"
                        ' A MainMenu item gets no click handler. It exists only to hold the
                        ' children that AddSubMenuItem attaches to it.
                        mvarMenuItem(iMenuItem) = New MenuItem(pMenuItemName)
                    Case "FORM"
                        AssignMenuForm(pMenuItemName, iMenuItem, pMenuName)
                    Case "REPORT"
                        mvarMenuItem(iMenuItem) = New MenuItem(pMenuItemName, AddressOf Me.mnuRunReport_Click)
                        ' The report ID is stored in the item's Name so that mnuRunReport_Click
                        ' can read it back from sender.
                        mvarMenuItem(iMenuItem).Name = pMenuName
                    Case Else
                        mvarMenuItem(iMenuItem) = New MenuItem(pMenuItemName)
                End Select

                ' This test runs after the # to & replacement, so a stored # is what turns
                ' ShowShortcut on for an item.
                If pMenuItemName.Contains("&") Then mvarMenuItem(iMenuItem).ShowShortcut = True
                ' Top items appear from left to right in MenuOrder, because each one is appended
                ' as the loop reaches it in the sorted Select result.
                Me.Menu.MenuItems.Add(mvarMenuItem(iMenuItem))

                ' iMenuItem goes in ByRef and comes back pointing at the last slot its descendants
                ' used. The increment below then moves to the next free slot. Example: a top item
                ' in slot 0 with three descendants comes back as 3, so the next top item lands in
                ' slot 4.
                AddSubMenuItem(datarow.Item("MenuName"), iMenuItem)

                iMenuItem += 1
            Next
        End If

    End Sub
    ''' <summary>
    ''' Places the direct children of one top-level row under the last item on Me.Menu, then
    ''' descends through AddSubSubMenuItem for each child. ParentMenuName is matched against
    ''' MenuItemParent. On return, MenuItem points at the last slot used by this subtree; a parent
    ''' with no children leaves it unchanged.
    ''' </summary>
    Private Sub AddSubMenuItem(ByVal ParentMenuName As String, ByRef MenuItem As Integer)

        Dim pMenuItemName As String = ""
        Dim pMenuItemMethodType As String = ""
        Dim pMenuName As String = ""
        Dim iMenuItemIndex As Integer

        ' Children always attach to the top item added last. So this call must come right after
        ' that item is added to Me.Menu and before any other top item is added.
        iMenuItemIndex = Me.Menu.MenuItems.Count - 1

        ' The parent name is placed inside single quotes in a DataTable filter expression. A
        ' MenuName containing a quote makes the expression invalid, and Select throws.
        For Each datarow As DataRow In mvarMenuDS.Tables(0).Select("MenuItemParent = '" & ParentMenuName & "'", "MenuItemParent")
            ' The counter advances before each placement, so the first child takes the slot after
            ' its parent. Example: a parent in slot 0 puts its first child in slot 1, and that
            ' child's own children start at slot 2.
            MenuItem += 1
            pMenuItemName = Replace(datarow.Item("MenuItemName").ToString, "#", "&")
            ' Unlike the top level, the method type is not upper-cased here. It must match
            ' "SubMenu", "SubSubMenu", "Form" or "Report" exactly. A value such as "form" falls to
            ' Case Else and gives an item with no click handler.
            pMenuItemMethodType = datarow.Item("MenuItemMethodType").ToString
            pMenuName = datarow.Item("MenuName").ToString
            Select Case pMenuItemMethodType
                Case "SubMenu", "SubSubMenu"
                    mvarMenuItem(MenuItem) = New MenuItem(pMenuItemName)
                Case "Form"
                    ' The slot index goes to AssignMenuForm by value, because the counter has
                    ' already been advanced for this row above.
                    AssignMenuForm(pMenuItemName, MenuItem, pMenuName)
                Case "Report"
                    ' The MenuName is kept as the item's Name. mnuRunReport_Click reads it back as
                    ' the report ID, so a Report row's MenuName must be a valid report ID.
                    mvarMenuItem(MenuItem) = New MenuItem(pMenuItemName, AddressOf Me.mnuRunReport_Click)
                    ' As at the top level, the report ID travels in Name and is read back by
                    ' mnuRunReport_Click.
                    mvarMenuItem(MenuItem).Name = pMenuName
                Case Else
                    mvarMenuItem(MenuItem) = New MenuItem(pMenuItemName)
            End Select

            If pMenuItemName.Contains("&") Then mvarMenuItem(MenuItem).ShowShortcut = True
            ' iMenuItemIndex was fixed before the loop, so every child found here goes under the
            ' same top item, even after recursion has added deeper items elsewhere.
            Menu.MenuItems(iMenuItemIndex).MenuItems.Add(mvarMenuItem(MenuItem))
            'Add Sub Sub Menu Items
            AddSubSubMenuItem(datarow.Item("MenuName"), MenuItem, mvarMenuItem(MenuItem))

        Next
    End Sub
    ''' <summary>
    ''' This recurses once for every row, to any depth, and attaches each item under SubMenuItem
    ''' rather than under the top menu. The MenuItemParent links must form a tree. A row that is its
    ''' own ancestor recurses without end.
    ''' </summary>
    Private Sub AddSubSubMenuItem(ByVal ParentMenuName As String, ByRef MenuItem As Integer, ByVal SubMenuItem As MenuItem)

        ' Same placement logic as AddSubMenuItem, except that items go under the given item
        ' instead of a Me.Menu entry, and Separator rows are named in the Select Case.
        Dim m_MenuItemName As String = ""
        Dim m_MenuItemMethodType As String = ""
        Dim m_MenuName As String = ""
        Dim m_SubMenuName As String = ""

        ' Every row returned shares the same MenuItemParent value, which is also the sort key, so
        ' MenuOrder plays no part in sibling order at this level.
        For Each datarow As DataRow In mvarMenuDS.Tables(0).Select("MenuItemParent = '" & ParentMenuName & "'", "MenuItemParent")
            ' A row with children advances the counter once for itself here, then once for each
            ' descendant inside the recursive call below. The counter therefore ends on the
            ' subtree's last slot.
            MenuItem += 1
            m_MenuItemName = Replace(datarow("MenuItemName").ToString, "#", "&")
            m_MenuName = datarow("MenuName").ToString
            m_MenuItemMethodType = datarow("MenuItemMethodType").ToString
            Select Case m_MenuItemMethodType
                ' Separator rows become ordinary items. Windows Forms draws a MenuItem as a
                ' separator line only when its text is "-", so such rows need that text to show as
                ' a line.
                Case "SubMenu", "SubSubMenu", "Separator"
                    mvarMenuItem(MenuItem) = New MenuItem(m_MenuItemName)
                Case "Form"
                    ' Form rows at any depth go through the same AssignMenuForm table, so a screen
                    ' key works the same at every level.
                    AssignMenuForm(m_MenuItemName, MenuItem, m_MenuName)
                Case "Report"
                    mvarMenuItem(MenuItem) = New MenuItem(m_MenuItemName, AddressOf Me.mnuRunReport_Click)
                    ' Report rows nested at this depth also carry their ID in Name for
                    ' mnuRunReport_Click.
                    mvarMenuItem(MenuItem).Name = m_MenuName
                Case Else
                    mvarMenuItem(MenuItem) = New MenuItem(m_MenuItemName)
            End Select
            If m_MenuItemName.Contains("&") Then mvarMenuItem(MenuItem).ShowShortcut = True
            ' The item is attached before the recursion below, so its own children are added to an
            ' item that is already in the menu tree.
            SubMenuItem.MenuItems.Add(mvarMenuItem(MenuItem))

            ' Unlike the ToString calls above, this converts the raw column value. A null MenuName
            ' raises InvalidCastException instead of becoming an empty string. The same conversion
            ' happens where MenuName is passed into AddSubMenuItem and AddSubSubMenuItem.
            m_SubMenuName = datarow.Item("MenuName")
            'Add Sub Sub Menu Items
            AddSubSubMenuItem(m_SubMenuName, MenuItem, mvarMenuItem(MenuItem))
        Next
    End Sub
    ''' <summary>
    ''' Maps a MenuName key to the click handler of the matching screen and stores the new item at
    ''' the given slot. Every branch, Case Else included, creates a MenuItem with MenuItemName as
    ''' its caption, so the slot is filled when this returns.
    ''' </summary>
    Private Sub AssignMenuForm(ByVal MenuItemName As String, ByVal MenuItem As Integer, ByVal pMenuName As String)
        ' Form keys are matched after trimming and upper-casing, so " invedit " opens the same
        ' screen as "INVEDIT". A MenuName with no case here gets an item that does nothing when
        ' clicked. The index comes in ByVal because placing a single item never advances the
        ' shared counter.
        Select Case pMenuName.Trim.ToUpper
            Case "741SIM"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReport741Simulated_Click)
            Case "742SIM"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReport742Simulated_Click)
            Case "742CSIM"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReport742CSimulated_Click)
            Case "ACTIVITYPORTAL"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuActivityPortal_Click)
            Case "ADDRESS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuAddress_Click)
            Case "ALLOTMENTBUILDER"
                ' The key ALLOTMENTBUILDER reaches mnuReportA107_Click, which opens the
                ' AllotmentBuilder screen. The handler name and the key do not match.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReportA107_Click)
            Case "ANNEX"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuAnnex_Click)
            Case "AUDIT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuAudit_Click)
            Case "AUDIT_INV"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuAudit_Inventory_Click)
            Case "AUDIT_MB"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuAudit_MaterialBalance_Click)
            Case "AUDIT_TRANS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuAudit_Transactions_Click)
            Case "BACKUPDB"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuBackupDB_Click)
            Case "BATCHREPORTS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuBatchReports_Click)
            Case "BATCHREPORTSLOG"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuBatchReportLog_Click)
            Case "BATCHREPORTSETUP"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuBatchReportSetup_Click)
            Case "BILATERALAGREEMENTS"
                ' The handler name is spelled Bilaterial while the key is BILATERALAGREEMENTS.
                ' Search by the key when tracing this item.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuBilaterialAgreements_Click)
            Case "CLEARDATACACHE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuClearDataCache_Click)
            Case "COMEDIT"
                ' COMEDIT opens the communications screen through mnuCommunicationsWork_Click.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuCommunicationsWork_Click)
            Case "COMPCODE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuCompCode_Click)
            Case "CONTACT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuContact_Click)
            Case "CONTRACT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuContract_Click)
            Case "CONTRACTORDIRECTORY"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuContractorDirectory_Click)
            Case "COST"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuCost_Click)
            Case "DATARECEIPTLOG"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuDataReceiptLog_Click)
            Case "EXPORTNMMSSDATA"
                ' The stored keys EXPORTNMMSSDATA and, further down, IMPORTNMMSSDATA reach the
                ' MELBERIA export and import handlers, so these key strings must stay as they are.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuExportMELBERIA_Click)
            Case "FIELDOFFICE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuFieldOffice_Click)
            Case "GLOBALPARAMETERS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuGlobalParameters_Click)
            Case "GOVERNMENTNOTIFICATION"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuGovernmentNotification_Click)
            Case "HEADQUARTERSDIV"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuHeadquartersDivision_Click)
            Case "IAEA207GENERATE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEA207GenerateData_Click)
            Case "IAEA288GENERATE"
                ' IAEA288GENERATE goes through mnuIAEA288DataGenerate_Click, which passes
                ' "288Data" to CallIAEAProcessForm; IAEA207GENERATE above passes "207Data".
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEA288DataGenerate_Click)
            Case "IAEACOMPCODE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEACompCode_Click)
            Case "IAEA2015XMLEXPORT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEAXMLExport_Click)
            Case "IAEA2015DELETE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuDeleteIAEA2015Data_Click)
            Case "IAEA2015EXCLUDE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuExcludeIAEA2015Record_Click)
            Case "IAEAFACILITYATT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEAFacilityAttachment_Click)
            Case "IAEAHISTORY"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEAHistory_Click)
            Case "IAEA2015VIEW207"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEA2015View207Data_Click)
            Case "IAEA2015VIEW288"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEA2015View288Data_Click)
            Case "IAEA2015DELETE207ENTRIES"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEA207DeleteEntriesFormData_Click)
            Case "IAEA2015DELETE288ENTRIES"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuIAEA288DeleteEntriesFormData_Click)
            Case "IMPORTNMMSSDATA"
                ' Paired with EXPORTNMMSSDATA above. Both handlers ask for confirmation before
                ' running their procedure.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuImportMELBERIA_Click)
            Case "INMTS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuInternationalNuclearMaterialTracking_Click)
            Case "INVCLOSE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuInventoryClose_Click)
            Case "INVDELETE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuInventoryDelete_Click)
            Case "INVDELETEDUPOPEN"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuDeleteDupOpenInv_Click)
            Case "INVEDIT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuInventoryEdit_Click)
            Case "INVEXPORT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuInvExport_Click)
            Case "INVHIST"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuInvHistorical_Click)
            Case "INVPROCESS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuInventoryProcess_Click)
            Case "LICENSEEDIRECTORY"
                ' The key is LICENSEEDIRECTORY, while the handler name reads
                ' mnuLicenseDirectory_Click.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuLicenseDirectory_Click)
            Case "LINKCONTACTADDRESS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuLinkContactAddress_Click)
            Case "LINKCONTACTRISADDRESS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuLinkContactRISAddress_Click)
            Case "LINKRISADDRESS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuLinkRISAddress_Click)
            Case "MATERIALTYPE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuMaterialType_Click)
            Case "MBCLOSE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuMaterialBalanceClose_Click)
            Case "MBDELETE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuMaterialBalanceDelete_Click)
            Case "MBDELETEDUPOPEN"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuDeleteDupOpenMB_Click)
            Case "MBEDIT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuMaterialBalanceEdit_Click)
            Case "MBEXPORT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuMBExport_Click)
            Case "MBHIST"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuMBHistorical_Click)
            Case "MBPROCESS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuMaterialBalanceProcess_Click)
            Case "MBR288ICR"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReportMBR288ICRData_Click)
            Case "MBRCATEGORY"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuMBRCategory_Click)
            Case "POSSESSIONLIMITS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuPossessionLimits_Click)
            Case "PERSONNEL"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuPersonnel_Click)
            Case "PROJECTCONVERSION"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuProjectConversion_Click)
            Case "PROJECTNUMBER"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuProjectNumber_Click)
            Case "REPORTID"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReportID_Click)
            Case "REPORTRIS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReportRIS_Click)
            Case "RESETALL"
                ' RESETALL deletes every stored preference for the current APPLICATIONNAME. The
                ' RESETAUREF, RESETTRANS, RESETINV and RESETMB keys below reset the grid defaults
                ' of particular screens only.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuResetDefaults_Click)
            Case "RESETAUREF"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReset_AU_Defaults_Click)
            Case "RESETTRANS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReset_TR_Defaults_Click)
            Case "RESETINV"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReset_INV_Defaults_Click)
            Case "RESETMB"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuReset_MB_Defaults_Click)
            Case "RIS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuRIS_Click)
            Case "RISREPORTINGUNITS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuRISReportingUnits_Click)
            Case "RISPAIRS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuRISPairs_Click)
            Case "SAMSDISTRIBUTION"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuSAMSDistribution_Click)
            Case "SAMSRISADDRESS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuSAMSRISAddress_Click)
            Case "SCRAPCODE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuScrapCode_Click)
            Case "SPECIALREQUESTS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuSpecialRequest_Click)
            Case "STATICDATA"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuStaticData_Click)
            Case "TRANSCLOSE"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuTransactionsClose_Click)
            Case "TRANSDATAGEN"
                ' TRANSDATAGEN and TRANSOBLSUM below open the same TransactionDataGeneration form.
                ' They differ only in the label text that mnuDataGeneration_Click sets.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuDataGeneration_Click)
            Case "TRANSDELOPENDUPS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuDeleteOpenTransDups_Click)
            Case "TRANSEDIT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuTransWork_Click)
            Case "TRANSEXPORT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuTransExport_Click)
            Case "TRANSGOVNOTIF"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuGovernmentNotifications_Click)
            Case "TRANSHIST"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuTransHistorical_Click)
            Case "TRANSOBLSUM"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuObligationSummary_Click)
            Case "TRANSPROCESS"
                ' TRANSPROCESS opens TransactionProcessForm through a handler named
                ' mnuTransImport_Click.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuTransImport_Click)
            Case "TRANSSEARCH"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuTransSearch_Click)
            Case "INVSEARCH"
                ' INVSEARCH, and further down IAEA207NEW, IAEA288NEW, RPT_INTRANSIT, MBSEARCH and
                ' P-112-NMIA, reach handlers that show a form without an owner window.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.InvSearch_Click)
            Case "USNOTIFICATIONANNEXES"
                ' USNOTIFICATIONANNEXES opens the prior notification screen through
                ' mnuPriorNotification_Click.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuPriorNotification_Click)
            Case "CONFIRMATIONSHIPMENTS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuConfirmationOfShipment_Click)
            Case "CONFIRMATIONDIRECTRECEIPTS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuConfirmationOfDirectReceipt_Click)
            Case "CONFIRMATIONINDIRECTRECEIPTS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuConfirmationOfInDirectReceipt_Click)
            Case "INFOTHIRDCOUNTRIES"
                ' INFOTHIRDCOUNTRIES opens the notification screen, and
                ' INFOOTHERPARTIESRETRANSFERS below opens the confirmation screen, for third-party
                ' retransfers.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuNotificationToThirdPartyOnRetransfer_Click)
            Case "INFOOTHERPARTIESRETRANSFERS"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.mnuConfirmationToThirdPartyOnRetransfer_Click)
            Case "IAEA207NEW"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.IAEA207_Click)
            Case "IAEA288NEW"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.IAEA288_Click)
            Case "RPT_INTRANSIT"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.INTRANSIT_Click)
            Case "MBSEARCH"
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.MBSearch_Click)
            Case "P-112-NMIA"
                ' The hyphens are part of the key, so after trimming and upper-casing the row's
                ' MenuName must read exactly P-112-NMIA.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName, AddressOf Me.P112NMIA_Click)
            Case Else
                ' An unknown key still produces a visible item. It just has no click handler, so
                ' clicking it does nothing.
                mvarMenuItem(MenuItem) = New MenuItem(MenuItemName)
        End Select
    End Sub

    ''' <summary>
    ''' Runs once, when the window first loads, after the constructor has already built the menu. It
    ''' reads the database version, records XMLDATE and AppPath, tests the connection, and then
    ''' settles SAMS or MELBERIA mode before composing the title from all of these.
    ''' </summary>
    <MTAThread()> _
    Private Sub mdiMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The value is expected as two parts joined by "~", date first and version second; for
        ' example "A~B" gives version "B". A non-empty value with no "~" makes index 1 out of
        ' range. An empty value leaves the database version empty.
        Dim pCurrentVersion As String = NS_DataLogic.NSDataLogic.GetNSDataLogic().CurrentVersionGood()
        Dim pDBVersion As String
        Dim pDBDate As String
        If pCurrentVersion <> "" Then
            pDBDate = pCurrentVersion.Split("~"c)(0)
            pDBVersion = pCurrentVersion.Split("~"c)(1)
        Else
            pDBVersion = ""
        End If


        Dim pServer As String = ""
        Dim pDatabase As String
        Dim sMELBERIAVersion As String
        ' Application.ProductVersion is this program's product version. With a leading " v" it
        ' appears in the title and also stands in for the database version when the database gives
        ' none.
        sMELBERIAVersion = " v" & Application.ProductVersion
        ' Example: with an empty database value and product version 2.1, the title shows " v2.1"
        ' twice, once for the program and once after "DB".
        If pDBVersion = "" Then
            pDBVersion = sMELBERIAVersion
        Else
            ' The space and v are added here, so the title ends "DB  v" followed by the version,
            ' with two spaces, because the title text already ends "DB ".
            pDBVersion = " v" & pDBVersion
        End If

        ' XMLDATE and APPLICATIONNAME are not declared in this class. GetGlobalParameter runs here
        ' through the shared Presentation, before the connection test below.
        XMLDATE = GetGlobalParameter(Presentation, "XMLDate")
        ' Location gives the full path of the loaded assembly file, file name included. The next
        ' step trims it to the folder.
        AppPath = System.Reflection.Assembly.GetAssembly(Me.GetType).Location
        ' Only the folder is kept, with no trailing backslash: "C:\Apps\MELBERIA.exe" becomes
        ' "C:\Apps". Report, audit and export screens receive this path.
        AppPath = AppPath.Substring(0, AppPath.LastIndexOf(IO.Path.DirectorySeparatorChar))

        ' The data logic instance is fetched again here. The connection test and the server and
        ' database names all come from this result.
        Dim DataConnection As NS_DataLogic.NSDataLogic = NS_DataLogic.NSDataLogic.GetNSDataLogic()
        With DataConnection
            ' The catch order matters. SqlException and CyviLio.Obj must stay ahead of
            ' Exception, or the general handler would take them first.
            Try
                .TestConnection()
            Catch ex As SqlClient.SqlException
                ' Err.Description holds the message of the exception just caught. It goes into the
                ' detail next to the fixed text, so the user sees both.
                Throw New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly().GetName().Name, Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "There is a problem with your SQL connection settings.", Err.Description, Me.Text)
            Catch ex As CyviLio.Obj
                ' An CyviLio.Obj already carries where it started. This adds this method to
                ' its routing and keeps any form name it already has.
                ex.AddRouting(Reflection.Assembly.GetExecutingAssembly().GetName().Name, Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
                ' VB treats Nothing as equal to "", so either condition fills in the form name. Or
                ' evaluates both sides, which causes no error here for the same reason.
                If ex.FormProducingError Is Nothing Or ex.FormProducingError = "" Then
                    ex.FormProducingError = Me.Text
                End If
                Throw ex
            Catch ex As Exception
                Throw New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly().GetName().Name, Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "A error has occured during the Material Balance RefreshRunNumberWorkDate.", Err.Description, Me.Text)
            End Try
            ' This is reached only when TestConnection returns without throwing, so the server and
            ' database names shown always come from a tested connection.
            pServer = .ServerName
            ' pDatabase is set only on this path. Any failure above throws out of the method
            ' before the SAMS check can read it.
            pDatabase = .DatabaseName
        End With


        ' Anything that is not a date, including a missing or empty parameter, leaves XMLDATE as
        ' "" for later code.
        If Not IsDate(XMLDATE) Then XMLDATE = ""


        ' The database name alone selects SAMS mode. Any name containing "SAMS", in any case,
        ' switches the help file, APPLICATIONNAME and the title. Grids are later initialised with
        ' APPLICATIONNAME, so this must be settled before any screen opens.
        If pDatabase.ToUpper.Contains("SAMS") Then
            ' The SAMS help location comes from the application settings. Outside SAMS mode,
            ' HelpNamespace is not changed here.
            HelpProvider1.HelpNamespace = System.Configuration.ConfigurationManager.AppSettings("SAMSHelpContextLocation")
            APPLICATIONNAME = "SAMS"
            ' The version and connection text is appended to this title at the end of the method,
            ' so the final caption starts with the SAMS name.
            Me.Text = "Safeguards Management Software (SAMS)"
            Dim CommandTimeOut As String = GetGlobalParameter(Presentation, "CommandTimeOut")
        Else
            ' The load-status check runs only outside SAMS mode. Close does not stop this method,
            ' so the help and title lines below still run before the window closes.
            If LoadStatus() = False Then
                Me.Close()
            End If
        End If


        ' Both help calls run in either mode, so help requested on this window opens the keyword
        ' index at "MDI Main".
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "MDI Main")


        ' Example: product version 2.1, server S, database D and a database value "A~3" give a
        ' title ending " v2.1 - Connected To Server: S     Database: D   DB  v3".
        Me.Text = Me.Text & sMELBERIAVersion & " - Connected To Server: " & pServer & "     Database: " & pDatabase & "   DB " & pDBVersion
    End Sub

    ''' <summary>
    ''' Used by the Exit rows from the menu table. Closing this window also closes the screens it
    ''' owns.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub mnuAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' nsform is replaced on every click. Earlier windows stay open, and only the latest one is
        ' referenced here.
        nsform = New BaseForm(New RalraLor.Address.Collection, telmeNos)

        With nsform.Grid
            ' FormName and GridName are set before InitGrid, which receives APPLICATIONNAME. The
            ' single-grid screens below follow the same order, so a grid is always named before it
            ' is initialised.
            .FormName = "Address"
            .GridName = "Address"
            .InitGrid(APPLICATIONNAME)
            ' MakeDropDown takes the column, a Boolean and a comma-separated list of the columns
            ' the list shows. Here StateCode offers IDCode with Description.
            .MakeDropDown("StateCode", False, "IDCode,Description")
        End With

        ' Show(Me) makes this window the owner, so the screen stays in front of it and is closed
        ' along with it.
        nsform.Show(Me)
    End Sub
    Private Sub mnuBilaterialAgreements_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.BilateralAgreements.Collection, telmeNos)

        With nsform.Grid
            .FormName = "BilateralAgreements"
            .GridName = "BilateralAgreements"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS", False, "RIS,Name")
            ' Country is passed True, while the RIS column above is passed False.
            .MakeDropDown("Country", True, "IDCode,Description")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuCompCode_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim grd As LSGrid.Grid
        Dim cgrd As LSGrid.Grid
        nsformParentChild = New FormParentChild(New RalraLor.CompCode.Collection,
                                                New RalraLor.CompCodeMaterial.Collection, telmeNos)

        ' On parent-child screens, only drop-downs are added to Grid and ChildGrid here. There are
        ' no FormName, GridName or InitGrid calls as on the single-grid screens.
        With nsformParentChild
            grd = .Grid
            With grd
                .MakeDropDown("TransactionRestrictCode", False, "IDCode,Description")
                .MakeDropDown("InventoryRestrictCode", False, "IDCode,Description")
            End With
            cgrd = .ChildGrid
            With cgrd
                .MakeDropDown("MaterialType", False, "MaterialType,Name")
                .MakeDropDown("TransactionApplicability", False, "IDCode,Description")
                .MakeDropDown("InventoryApplicability", False, "IDCode,Description")
            End With

            ' Drop-downs are added to both grids before Show, so they are in place when the screen
            ' first appears.
            .Show(Me)
        End With

    End Sub

    Private Sub mnuContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.Contact.Collection, telmeNos)

        With nsform.Grid
            .FormName = "Contact"
            .GridName = "Contact"
            .InitGrid(APPLICATIONNAME)
        End With

        nsform.Show(Me)

    End Sub

    Private Sub mnuContract_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim grd As LSGrid.Grid
        Dim cgrd As LSGrid.Grid

        nsformParentChild = New FormParentChild(New RalraLor.Contract.Collection,
                                                New RalraLor.ContractDetailLine.Collection, telmeNos)

        With nsformParentChild
            grd = .Grid
            With grd
                .MakeDropDown("PowerCeiling", False, "IDCode,Description")
                .MakeDropDown("Status", False, "IDCode,Description")
            End With
            cgrd = .ChildGrid
            With cgrd
                .MakeDropDown("MaterialType", False, "MaterialType,Name")
                .MakeDropDown("UnitMeasure", False, "IDCode,Description")
                ' EndUser on the child grid lists RIS and Name, the same pair as the RIS
                ' drop-downs elsewhere.
                .MakeDropDown("EndUser", False, "RIS,Name")
                .MakeDropDown("PurposeCode", False, "IDCode,Description")
            End With
            .Show(Me)
        End With
    End Sub

    Private Sub mnuContractorDirectory_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' ContractorDirectoryForm is stored in nsform and set up through Grid exactly like a plain
        ' BaseForm screen.
        nsform = New ContractorDirectoryForm(New RalraLor.ContractorDirectory.Collection, telmeNos)

        With nsform.Grid
            .FormName = "ContractorDirectory"
            .GridName = "ContractorDirectory"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS", False, "RIS,Name")
            .MakeDropDown("Fax1Classification", False, "IDCode,Description")
            .MakeDropDown("Fax2Classification", False, "IDCode,Description")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuCost_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.Cost.Collection, telmeNos)

        With nsform.Grid
            .FormName = "Cost"
            .GridName = "Cost"
            .InitGrid(APPLICATIONNAME)
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuFieldOffice_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.FieldOffice.Collection, telmeNos)

        With nsform.Grid
            .FormName = "FieldOffice"
            .GridName = "FieldOffice"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS", False, "RIS,Name")
            .MakeDropDown("ClassificationLevelTransaction", False, "IDCode,Description")
            .MakeDropDown("ClassificationLevelInventory", False, "IDCode,Description")
            .MakeDropDown("ClassificationLevelMaterialBalance", False, "IDCode,Description")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuHeadquartersDivision_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.HeadQuartersDivision.Collection, telmeNos)

        With nsform.Grid
            .FormName = "HeadQuartersDivision"
            .GridName = "HeadQuartersDivision"
            .InitGrid(APPLICATIONNAME)
            ' HeadquarterRis lists IDCode alone, with no description column.
            .MakeDropDown("HeadquarterRis", False, "IDCode")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuIAEACompCode_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.IAEACompCode.Collection, telmeNos)

        With nsform.Grid
            .FormName = "IAEACompCode"
            .GridName = "IAEACompCode"
            .InitGrid(APPLICATIONNAME)
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuIAEAFacilityAttachment_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.IAEAFacilityAttachment.Collection, telmeNos)

        With nsform.Grid
            .FormName = "IAEAFacilityAttachment"
            .GridName = "IAEAFacilityAttachment"
            .InitGrid(APPLICATIONNAME)
            ' RIS lists the RIS column alone here, whereas most RIS drop-downs on other screens
            ' add Name.
            .MakeDropDown("RIS", False, "RIS")
            .MakeDropDown("MaterialType", False, "MaterialType,Name")
            .MakeDropDown("CompCode", False, "CompCode,Description")
            .MakeDropDown("IAEACompCode", False, "IAEACompCode,Description")
            .MakeDropDown("Applicability", False, "IDCode,Description")
            .MakeDropDown("KeyMeasurementPoint", False, "IDCode,Description")
            .MakeDropDown("MeasurementMethod", False, "IDCode,Description")
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuIAEAHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.IAEAHistory.Collection, telmeNos)

        With nsform.Grid
            .FormName = "IAEAHistory"
            .GridName = "IAEAHistory"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("CompCodeType", False, "IDCode,Description")
            .MakeDropDown("RIS", False, "RIS,Name")
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuInternationalNuclearMaterialTracking_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim grd As LSGrid.Grid
        Dim cgrd1 As LSGrid.Grid
        Dim cgrd2 As LSGrid.Grid

        nsformParentChildren = New FormParentChildren(New RalraLor.InternationalNuclearMaterialTracking.
                                                          Collection, New RalraLor.INMTSMaterial.
                                                          Collection, New RalraLor.
                                                          INMTSOriginationIntermediateRIS.Collection, telmeNos)

        ' All three grids get their drop-downs before Show. The parent gets status and receiving
        ' country, Child1Grid material and purpose, and Child2Grid RIS and type.
        With nsformParentChildren
            grd = .Grid
            With grd
                .MakeDropDown("Status", False, "IDCode,Description")
                .MakeDropDown("ReceivingCountry", False, "RIS,Name")
            End With

            cgrd1 = .Child1Grid
            With cgrd1
                .MakeDropDown("MaterialType", False, "MaterialType,Name")
                .MakeDropDown("PurposeCode", False, "IDCode,Description")
            End With

            cgrd2 = .Child2Grid
            With cgrd2
                .MakeDropDown("RIS", False, "RIS,Name")
                .MakeDropDown("Type", False, "IDCode,Description")
            End With

            .Show(Me)
        End With

    End Sub
    Private Sub mnuLicenseDirectory_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' LicenseeDirectoryForm also goes into nsform and is prepared through Grid like a
        ' BaseForm.
        nsform = New LicenseeDirectoryForm(New RalraLor.LicenseeDirectory.Collection, telmeNos)

        With nsform.Grid
            .FormName = "LicenseeDirectory"
            .GridName = "LicenseeDirectory"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS", False, "RIS,Name")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuLinkContactAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New LinkContactAddressForm(New RalraLor.LinkContactAddress.Collection, telmeNos)

        With nsform.Grid
            .FormName = "LinkContactAddress"
            .GridName = "LinkContactAddress"
            .InitGrid(APPLICATIONNAME)
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuLinkContactRISAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.LinkContactRISAddress.Collection, telmeNos)

        With nsform.Grid
            .FormName = "LinkContactRISAddress"
            .GridName = "LinkContactRISAddress"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS", False, "RIS,Name")
            ' ContactKey lists the key with first name and middle initial, without a last name.
            .MakeDropDown("ContactKey", False, "ContactKey,FirstName,MiddleInitial")
            ' The classified and unclassified address keys offer the same columns from the address
            ' data.
            .MakeDropDown("ClassifiedAddressKey", False, "AddressKey,StreetAddress,City,StateCode")
            .MakeDropDown("UnClassifiedAddressKey", False, "AddressKey,StreetAddress,City,StateCode")
            .MakeDropDown("DirectoryFlag", False, "IDCode,Description")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuLinkRISAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.LinkRISAddress.Collection, telmeNos)

        With nsform.Grid
            .FormName = "LinkRISAddress"
            .GridName = "LinkRISAddress"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS", False, "RIS,Name")
            .MakeDropDown("AddressKey", False, "AddressKey,StreetAddress,City,StateCode")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuMaterialType_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.MaterialType.Collection, telmeNos)

        With nsform.Grid
            .FormName = "MaterialType"
            .GridName = "MaterialType"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("TransactionApplicable", False, "IDCode,Description")
            .MakeDropDown("InventoryApplicable", False, "IDCode,Description")
            .MakeDropDown("InventoryAssayApplicable", False, "IDCode,Description")
            .MakeDropDown("TransactionAssayApplicable", False, "IDCode,Description")
            .MakeDropDown("ElementWeightApplicable", False, "IDCode,Description")
            .MakeDropDown("IsotopeWeightApplicable", False, "IDCode,Description")
            .MakeDropDown("ClassificationName", False, "IDCode,Description")
            ' GenericMaterialType is the only drop-down on this screen passed True. It lists
            ' material types with their names.
            .MakeDropDown("GenericMaterialType", True, "MaterialType,Name")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuMBRCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.MBRCategory.Collection, telmeNos)

        With nsform.Grid
            .FormName = "MBRCategory"
            .GridName = "MBRCategory"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("Applicability", False, "IDCode,Description")
            .MakeDropDown("OtherRISApplicable", False, "IDCode,Description")
            .MakeDropDown("ReceiptRemovalCode", False, "IDCode,Description")
            .MakeDropDown("RestrictCode", False, "IDCode,Description")
            .MakeDropDown("TransactionRestrictCode", False, "IDCode,Description")
        End With

        nsform.Show(Me)

    End Sub
    Private Sub mnuPossessionLimits_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.PossessionLimits.Collection, telmeNos)

        With nsform.Grid
            .FormName = "PossessionLimits"
            .GridName = "PossessionLimits"
            .InitGrid(APPLICATIONNAME)
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuProjectNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim grd As LSGrid.Grid
        Dim cgrd As LSGrid.Grid

        nsformParentChild = New FormParentChild(New RalraLor.ProjectNumber.Collection, New RalraLor.PreviousProjectNumber.Collection, telmeNos)

        With nsformParentChild
            grd = .Grid
            With grd
                .MakeDropDown("ProgrammaticRis", False, "RIS,Name")
                .MakeDropDown("ProjectClassification", False, "IDCode,Description")
                .MakeDropDown("TitleClassification", False, "IDCode,Description")
                .MakeDropDown("QuantitiesClassification", False, "IDCode,Description")
                .MakeDropDown("AllotmentCode", False, "IDCode,Description")
            End With
            cgrd = .ChildGrid
            With cgrd
                ' The child grid's PreviousProject drop-down lists Project with Title.
                .MakeDropDown("PreviousProject", False, "Project,Title")
            End With

            .Show(Me)
        End With

    End Sub
    Private Sub mnuBatchReportSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim grd As LSGrid.Grid
        Dim cgrd As LSGrid.Grid

        nsformParentChild = New FormParentChild(New RalraLor.ReportAutoRun.Collection, New RalraLor.ReportAutoRunParameters.Collection, telmeNos)

        With nsformParentChild
            grd = .Grid
            With grd
                ' ReportID is passed True. ReceiverID further down lists contacts by ContactKey
                ' with last, first and middle names.
                .MakeDropDown("ReportID", True, "ReportID,PageTitle1")
                .MakeDropDown("DestinationCode", False, "IDCode,Description")
                .MakeDropDown("ReportLevel", False, "IDCode,Description")
                .MakeDropDown("Frequency", False, "IDCode,Description")
                .MakeDropDown("Classification", False, "IDCode,Description")
                .MakeDropDown("ResponsibleRis", False, "RIS,Name")
                .MakeDropDown("ReceiverRIS", False, "RIS,Name")
                .MakeDropDown("AgencyCategory", False, "IDCode,Description")
                .MakeDropDown("ReceiverID", False, "ContactKey,LastName,FirstName,MiddleInitial")
            End With
            cgrd = .ChildGrid
            With cgrd
                .MakeDropDown("ParameterName", False, "ParameterName")
            End With

            .Show(Me)
        End With
    End Sub
    Private Sub mnuReportID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim cgrd As LSGrid.Grid

        nsformParentChild = New FormParentChild(New RalraLor.ReportID.Collection, New RalraLor.ReportIDParameters.Collection, telmeNos)

        With nsformParentChild

            ' Only the child grid gets drop-downs here; none are added to the parent grid.
            cgrd = .ChildGrid
            With cgrd
                .MakeDropDown("ReportUse", False, "IDCode")
                .MakeDropDown("DataType", False, "IDCode,Description")
            End With

            ' Report IDs and their parameters can be changed here but not added, copied, deleted
            ' or undeleted in either grid. Each button is both disabled and tagged "DISABLED".
            .cmdAdd.Enabled = False
            .cmdAddChild.Enabled = False
            .cmdCopy.Enabled = False
            .cmdCopyChild.Enabled = False
            .cmdDelete.Enabled = False
            .cmdDeleteChild.Enabled = False
            .cmdUnDelete.Enabled = False
            .cmdUnDeleteChild.Enabled = False
            .cmdAdd.Tag = "DISABLED"
            .cmdAddChild.Tag = "DISABLED"
            .cmdCopy.Tag = "DISABLED"
            .cmdCopyChild.Tag = "DISABLED"
            .cmdDelete.Tag = "DISABLED"
            .cmdDeleteChild.Tag = "DISABLED"
            .cmdUnDelete.Tag = "DISABLED"
            .cmdUnDeleteChild.Tag = "DISABLED"

            .Show(Me)
        End With
    End Sub
    Private Sub mnuReportRIS_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.ReportRIS.Collection, telmeNos)
        With nsform.Grid
            .FormName = "ReportRIS"
            .GridName = "ReportRIS"

            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS", False, "RIS,Name")
        End With
        nsform.Show(Me)
    End Sub

    Private Sub mnuRIS_Click(sender As Object, e As EventArgs)
        ' The RIS screen is shown without any grid setup from this window, unlike the BaseForm
        ' screens.
        RISForm = New RISForm(New RalraLor.RIS.Collection, telmeNos)
        RISForm.Show(Me)
    End Sub
    Private Sub mnuRISReportingUnits_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.RISReportingUnits.Collection, telmeNos)

        With nsform.Grid
            .FormName = "RISReportingUnits"
            .GridName = "RISReportingUnits"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS", False, "RIS,Name")
            .MakeDropDown("MaterialType", False, "MaterialType,Name")
            .MakeDropDown("ReportingUnit", False, "IDCode,Description")
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuRISPairs_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.RISPairs.Collection, telmeNos)

        With nsform.Grid
            .FormName = "RISPairs"
            .GridName = "RISPairs"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("RIS1", False, "RIS,Name")
            .MakeDropDown("RIS2", False, "RIS,Name")
        End With
        nsform.Show(Me)
    End Sub
    Private Sub mnuSAMSDistribution_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.SAMSDistribution.Collection, telmeNos)

        With nsform.Grid
            .FormName = "SAMSDistribution"
            .GridName = "SAMSDistribution"
            .InitGrid(APPLICATIONNAME)
            ' Contact and address drop-downs use the same column lists as the contact and address
            ' links elsewhere.
            .MakeDropDown("ContactKey", False, "ContactKey,LastName,FirstName,MiddleInitial")
            .MakeDropDown("AddressKey", False, "AddressKey,StreetAddress,City,StateCode")
            .MakeDropDown("RIS", False, "RIS,Name")
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuScrapCode_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.ScrapCode.Collection, telmeNos)

        With nsform.Grid
            .FormName = "ScrapCode"
            .GridName = "ScrapCode"
            .InitGrid(APPLICATIONNAME)
            ' CompCode lists code with Description.
            .MakeDropDown("CompCode", False, "CompCode,Description")
            .MakeDropDown("Usage", False, "IDCode,Description")
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuStaticData_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.StaticData.Collection, telmeNos)

        With nsform.Grid
            .FormName = "StaticData"
            .GridName = "StaticData"
            .InitGrid(APPLICATIONNAME)
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuRunReport_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' sender is always a Report item built by the menu builders, and its Name holds the report
        ' ID taken from the row's MenuName.
        RunReport(CType(sender, MenuItem).Name)

    End Sub

    'Menu Utility
    Private Sub mnuClearDataCache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clears whatever the shared Presentation holds in cache. Screens opened afterwards read
        ' fresh data.
        Presentation.ClearDataCache()
    End Sub
    Private Sub mnuResetDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Deletes every stored preference for the current APPLICATIONNAME, so MELBERIA and SAMS
        ' preferences are cleared separately.
        DrataNix.UserPreferences.DeleteUserPreferences(APPLICATIONNAME)
    End Sub
    ''' <summary>
    ''' Each form here is created only to reach its resetGridDefaults and is closed without ever
    ''' being shown.
    ''' </summary>
    Private Sub mnuReset_AU_Defaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Built with the parameterless constructor, so no collection or error list is attached
        ' before the reset.
        Dim AuthorityReference As New BaseForm
        AuthorityReference.resetGridDefaults()
        AuthorityReference.Close()
    End Sub
    Private Sub mnuReset_TR_Defaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' TransactionForm is built with no arguments here, unlike mnuTransWork_Click, and its
        ' reset takes no argument.
        Dim Transaction As New TransactionForm
        Transaction.resetGridDefaults()
        Transaction.Close()

        ' In SAMS mode the SAMS export, historical and simulated transaction screens are reset as
        ' well, with True passed to each.
        If APPLICATIONNAME = "SAMS" Then
            Dim SAMSTransaction As New SAMSTransactionExportXMLForm
            ' Only the SAMS forms get True; the base TransactionForm reset above is called without
            ' an argument.
            SAMSTransaction.resetGridDefaults(True)
            SAMSTransaction.Close()
            Dim SAMSTransactionHistorical As New SAMSTransactionHistoricalForm
            SAMSTransactionHistorical.resetGridDefaults(True)
            SAMSTransactionHistorical.Close()

            Dim simulated As New SAMS741Form
            simulated.resetGridDefaults(True)
            simulated.Close()
        End If
    End Sub
    Private Sub mnuReset_INV_Defaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The same pattern applies as for transactions: the base inventory screen is reset with no
        ' argument, then the SAMS screens with True.
        Dim Inventory As New InventoryForm
        Inventory.resetGridDefaults()
        Inventory.Close()

        ' In SAMS mode the SAMS inventory screens and the inventory batch delete screen are reset
        ' as well.
        If APPLICATIONNAME = "SAMS" Then
            Dim SAMSInventory As New SAMSInventoryExportXMLForm
            SAMSInventory.resetGridDefaults(True)
            SAMSInventory.Close()
            Dim SAMSInventoryHistorical As New SAMSInventoryHistoricalForm
            SAMSInventoryHistorical.resetGridDefaults(True)
            SAMSInventoryHistorical.Close()

            Dim simulated As New SAMS742CForm
            simulated.resetGridDefaults(True)
            simulated.Close()

            Dim Batch As New InventoryBatchDeleteForm
            Batch.resetGridDefaults(True)
            Batch.Close()
        End If
    End Sub
    Private Sub mnuReset_MB_Defaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The base material balance screen is reset first with no argument. The SAMS screens
        ' follow only in SAMS mode.
        Dim MaterialBalance As New MaterialBalanceForm
        MaterialBalance.resetGridDefaults()
        MaterialBalance.Close()

        ' In SAMS mode the SAMS material balance screens and the material balance batch delete
        ' screen are reset as well.
        If APPLICATIONNAME = "SAMS" Then
            Dim SAMSMaterialBalance As New SAMSMaterialBalanceExportXMLForm
            SAMSMaterialBalance.resetGridDefaults(True)
            SAMSMaterialBalance.Close()
            Dim SAMSMaterialBalanceHistorical As New SAMSMaterialBalanceHistoricalForm
            SAMSMaterialBalanceHistorical.resetGridDefaults(True)
            SAMSMaterialBalanceHistorical.Close()

            Dim simulated742 As New SAMS742Form
            simulated742.resetGridDefaults(True)
            simulated742.Close()

            Dim Batch As New MaterialBalanceBatchDeleteForm
            Batch.resetGridDefaults(True)
            Batch.Close()
        End If
    End Sub

    Private Sub mnuDataReceiptLog_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MyDataCollection As New RalraLor.ProcessRun.Collection
        ' Hides runs with no import file and the run recorded as "Initial Load".
        MyDataCollection.PreFilter = "XMLImportFile IS NOT NULL AND XMLImportFile <> " & "'" & "Initial Load" & "'"
        ' The filter is set on the collection before the screen is created, so the screen receives
        ' only the runs that pass it.
        dataReceiptForm = New DataLogReceiptForm(MyDataCollection, telmeNos)

        With dataReceiptForm.Grid
            .FormName = "ProcessRun"
            .GridName = "ProcessRun"
            .InitGrid(APPLICATIONNAME)
        End With

        dataReceiptForm.Show(Me)
    End Sub

    ''' <summary>
    ''' The string selects which IAEA data the process screen works on. The menu passes "207Data" or
    ''' "288Data".
    ''' </summary>
    Private Sub CallIAEAProcessForm(ByVal IAEAData As String)
        ' Each call replaces nsIAEAProcessForm, and any earlier process screen stays open.
        nsIAEAProcessForm = New IAEAProcessForm(IAEAData)
        nsIAEAProcessForm.Show(Me)
    End Sub
    ''' <summary>
    ''' Asks the database which module loads failed. An empty answer means all succeeded. The
    ''' function returns False only when the user answers No to the warning.
    ''' </summary>
    Private Function LoadStatus() As Boolean
        Dim ModuleErrors As String = ""
        Dim ReportRequest As New LSInterface.ReportRequest("Get_LoadStatus")
        With ReportRequest
            .ProcedureName = "Get_LoadStatus"
            ' The output parameter holds up to 1000 characters of "\"-separated module names.
            .Parameters.Add("ModuleErrors", ModuleErrors, ParameterDirection.Output, 1000)
        End With
        ' The DataSet this call returns is not kept. Only the output parameter is read afterwards.
        Presentation.GetReport(ReportRequest)

        ' Convert.ToString turns a null or DBNull output into "", so a missing value counts as a
        ' successful load.
        ModuleErrors = Convert.ToString(ReportRequest.Parameters("ModuleErrors").Value)

        If ModuleErrors = "" Then
            LoadStatus = True
        Else
            'If a Data Load Failed for any reason, give the user the opportunity to exit
            Dim DataLoadErrors As String = "Data for module"
            ' Example: "Inv\MB" gives "Data for modules Inv, MB did not successfully load...". A
            ' single name keeps the singular "module", and names are joined with ", " after the
            ' first.
            Dim DataLoadErrorsArray = ModuleErrors.Split((New Char() {"\"c}))
            ' The plural "s" is added only when the split gives more than one name. A value with
            ' no backslash yields one name.
            If DataLoadErrorsArray.Length > 1 Then
                DataLoadErrors = DataLoadErrors & "s"
            End If
            For Index = 0 To (DataLoadErrorsArray.Length - 1)
                If Index = 0 Then
                    DataLoadErrors = DataLoadErrors & " " & DataLoadErrorsArray(Index)
                Else
                    DataLoadErrors = DataLoadErrors & ", " & DataLoadErrorsArray(Index)
                End If
            Next
            DataLoadErrors = DataLoadErrors & " did not successfully load. Continuing may produce unexpected results. Do you wish to continue?"
            ' The warning shows the built sentence and offers Yes or No. Only Yes keeps the load
            ' going.
            Dim Answer As DialogResult = MessageBox.Show(DataLoadErrors, "Data Load Error", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If Answer = Windows.Forms.DialogResult.Yes Then
                LoadStatus = True
            Else
                ' Returning False makes mdiMain_Load call Close. The caller does not run this
                ' check in SAMS mode.
                LoadStatus = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens a report screen for p_ReportID. AppPath must already have been set by mdiMain_Load.
    ''' </summary>
    Public Sub RunReport(ByVal p_ReportID As String)
        ' The report ID, the shared error collection and AppPath go to the screen's constructor. A
        ' local variable is used, so every call opens a separate report window.
        Dim l_ReportForm As New ReportForm(p_ReportID, telmeNos, AppPath)
        With l_ReportForm
            .Grid.GridName = "ReportIDParametersDisplay"
            .Grid.FormName = "ReportIDDisplay"
            ' Rebind is called after both names are set and before Show.
            .Grid.Rebind()
            .Show(Me)
        End With
    End Sub

    Private Sub mnuExportMELBERIA_Click(sender As Object, e As EventArgs)
        ' Nothing runs unless the user answers Yes.
        Dim Answer As DialogResult = MessageBox.Show("Do you wish to Export MELBERIA data?", "Export MELBERIA Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = Windows.Forms.DialogResult.Yes Then
            Dim ExportRequest As New LSInterface.ReportRequest("utlExportAllData")
            ExportRequest.ProcedureName = "utlExportAllData"
            Presentation.GetReport(ExportRequest)
            ' The message follows as soon as GetReport returns. Its result is not read.
            MessageBox.Show("Export Completed", "Utility", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub mnuBackupDB_Click(sender As Object, e As EventArgs)
        ' The command is built before the question, but it is run only after the user answers Yes.
        Dim NSCommand As New SqlClient.SqlCommand("exec Sys_DatabaseBackup")
        Dim Answer As DialogResult = MessageBox.Show("You Are About To Backup the MELBERIA Database." & vbCrLf & "Are you Sure?", "Database Backup", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = Windows.Forms.DialogResult.Yes Then
            Dim sMsg As String
            ' A return of -1 is taken as failure; any other return counts as success. The backup
            ' runs only after the user answers Yes.
            If Presentation.RunStoredProcedure(NSCommand) = -1 Then
                sMsg = "Backup Failed"
            Else
                sMsg = "Backup Successful"
            End If
            MsgBox(sMsg)
        End If
    End Sub

    Private Sub mnuActivityPortal_Click(sender As Object, e As EventArgs)
        ' The activity portal is built with no arguments and gets neither the error collection nor
        ' AppPath.
        ActivityPortalForm = New ActivityPortalForm
        ActivityPortalForm.Show(Me)
    End Sub

    Private Sub mnuAudit_Click(sender As Object, e As EventArgs)
        ' The audit selection screen receives a fresh AuditedTables collection and the shared
        ' error collection.
        auditForm = New AuditSelectForm(New RalraLor.AuditedTables.Collection, telmeNos)
        auditForm.Show(Me)
    End Sub

    Private Sub mnuAudit_Inventory_Click(sender As Object, e As EventArgs)
        ' start Inventory Audit
        Dim ReportDateList As New NS_Audit_Inventory.Inventory.ReportDate.Collection
        Dim audit As New InventoryAuditForm(ReportDateList, telmeNos)
        With audit
            .Show(Me)
        End With 'audit
    End Sub

    Private Sub mnuAudit_MaterialBalance_Click(sender As Object, e As EventArgs)

        Dim ReportDateList As New NS_Audit_MaterialBalance.Audit_MaterialBalance.ReportDate.Collection
        ' Of the three audit screens, only this material balance one receives AppPath.
        Dim audit As New MaterialBalanceAuditForm(ReportDateList, telmeNos, AppPath)
        With audit
            .Show(Me)
        End With 'audit
    End Sub

    Private Sub mnuAudit_Transactions_Click(sender As Object, e As EventArgs)
        ' start Transactions Audit
        Dim TransferSeriesList As New NS_Audit_Transaction.Transaction.TransferSeries.Collection
        Dim audit As New TransactionAuditForm(TransferSeriesList, telmeNos)
        With audit
            ' Grid names are set before Show, as on the transaction edit screen, but with an
            ' Audit_ prefix.
            .grdTransferSeries.FormName = "Audit_TransferSeries"
            .grdTransferSeries.GridName = "Audit_TransferSeries"
            .Show(Me)
        End With 'audit
    End Sub

    Private Sub mnuBatchReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The batch report screen receives no data collection, only the error collection and
        ' AppPath.
        batchRptForm = New BatchReportForm(telmeNos, AppPath)
        batchRptForm.Show(Me)
    End Sub

    Private Sub mnuBatchReportLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        rptLogForm = New ReportLogForm(New RalraLor.ReportLog.Collection, telmeNos, AppPath)

        With rptLogForm.Grid
            .FormName = "ReportLog"
            .GridName = "ReportLog"
            .InitGrid(APPLICATIONNAME)

            ' All four user drop-downs are passed True and list UserID with last, first and middle
            ' names.
            .MakeDropDown("ADCByUserID", True, "UserID,LastName,FirstName,MiddleInitial")
            .MakeDropDown("QCByUserID", True, "UserID,LastName,FirstName,MiddleInitial")
            .MakeDropDown("PulledByUserID", True, "UserID,LastName,FirstName,MiddleInitial")
            .MakeDropDown("LoggedByUserID", True, "UserID,LastName,FirstName,MiddleInitial")
        End With

        rptLogForm.Show(Me)
    End Sub
    Private Sub mnuGlobalParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.GlobalParameters.Collection, telmeNos)

        With nsform.Grid
            .FormName = "GlobalParameters"
            .GridName = "GlobalParameters"
            .InitGrid(APPLICATIONNAME)
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuPersonnel_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.Personnel.Collection, telmeNos)

        With nsform.Grid
            .FormName = "Personnel"
            .GridName = "Personnel"
            .InitGrid(APPLICATIONNAME)
        End With

        nsform.Show(Me)
    End Sub
    Private Sub mnuProjectConversion_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        prjConvForm = New ProjectConversionForm
        prjConvForm.Show(Me)
    End Sub
    Private Sub mnuTransSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Unlike the other screens, this one and the similar ones below are shown without an owner
        ' window.
        TransSearch.Show()
    End Sub
    Private Sub P112NMIA_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This handler, like InvSearch, IAEA207, IAEA288, INTRANSIT and MBSearch below, creates no
        ' form. It calls Show on whatever instance the name refers to, with no owner.
        frmP112NMIA.Show()

    End Sub

    Private Sub InvSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        InvSearch.Show()

    End Sub
    Private Sub IAEA207_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        IAEA207.Show()

    End Sub
    Private Sub IAEA288_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        IAEA288.Show()

    End Sub
    Private Sub INTRANSIT_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        InTransit.Show()

    End Sub
    Private Sub MBSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        MaterialBalanceSearch.Show()

    End Sub
    Private Sub mnuTransImport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The transaction process screen takes no collection or error list.
        Dim frm As New TransactionProcessForm
        frm.Show(Me)
    End Sub
    Private Sub mnuTransWork_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim TransferSeriesList As New NS_Transaction.Transaction.TransferSeries.Collection
        Dim tr As New TransactionForm(TransferSeriesList, telmeNos)
        With tr
            ' The transfer series grid names are set before Show, so the screen opens with them.
            .grdTransferSeries.FormName = "TransferSeries"
            .grdTransferSeries.GridName = "TransferSeries"
            .Show(Me)
        End With 'tr
    End Sub
    Private Sub mnuTransactionsClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The close screen starts from its own fresh TransferSeries collection.
        Dim tr As New TransactionCloseForm(New NS_Transaction.Transaction.TransferSeries.Collection, telmeNos)
        With tr
            .Show(Me)
        End With 'tr
    End Sub

    Private Sub mnuDeleteOpenTransDups_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The duplicate deletion screen takes no arguments; this handler runs no stored procedure
        ' itself.
        Dim DelDups As New TransactionDeleteDuplicates
        DelDups.Show(Me)
    End Sub

    Private Sub mnuGovernmentNotifications_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim GovNotif As New GovernmentNotifications
        GovNotif.Show(Me)
    End Sub

    Private Sub mnuDataGeneration_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TransDataGen As New TransactionDataGeneration
        ' The same form also serves mnuObligationSummary_Click, which leaves this label as
        ' designed. Setting it to "DataGen" is the only difference between the two entries.
        TransDataGen.lblFormType.Text = "DataGen"
        TransDataGen.Show(Me)
    End Sub
    Private Sub mnuObligationSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ObligationSum As New TransactionDataGeneration
        ObligationSum.Show(Me)
    End Sub
    Private Sub mnuReport741Simulated_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TransferSeriesList As New NS_Transaction.Transaction.TransferSeries.Collection

        ' The simulated 741 screen gets a transfer series list, the error collection and AppPath.
        SAMS741Form = New SAMS741Form(TransferSeriesList, telmeNos, AppPath)
        SAMS741Form.Show(Me)

    End Sub
    Private Sub mnuInventoryEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        'Add inventory form
        Dim InventoryReportDateList As New TalviTra.Inventory.ReportDate.Collection
        Dim l_InvForm As New InventoryForm

        l_InvForm = New InventoryForm(InventoryReportDateList, telmeNos)

        With l_InvForm
            .Show(Me)
        End With 'l_InvForm

    End Sub
    Private Sub mnuInventoryProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The inventory process screen is built with no arguments.
        Dim InvProcess As New InventoryProcessForm
        InvProcess.Show(Me)
    End Sub

    Private Sub mnuInventoryClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The close and delete screens start from separate InventoryClose and InventoryDelete
        ' collections.
        Dim Inv As New InventoryCloseForm(New TalviTra.Inventory.InventoryClose.Collection, telmeNos)
        With Inv
            .Show(Me)
        End With 'Inv
    End Sub

    Private Sub mnuInventoryDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Inv As New InventoryBatchDeleteForm(New TalviTra.Inventory.InventoryDelete.Collection, telmeNos)
        With Inv
            .Show(Me)
        End With 'Inv
    End Sub
    Private Sub mnuDeleteDupOpenInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim NSCommand As New SqlClient.SqlCommand("exec Com_InventoryDeleteDups")
        Dim sMsg As String

        ' Runs only after OK. Cancel, or closing the box, leaves the data untouched. A return of
        ' -1 is reported as failure and any other return as success.
        If MsgBox("You Are About To Delete Duplicate Inventory Records." & vbCrLf & "Are you Sure?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ' This uses the same -1 check as the backup handler. The message text reports a
            ' rollback on failure.
            If Presentation.RunStoredProcedure(NSCommand) = -1 Then
                sMsg = "Error Deleting Open Duplicate Inventory Records. Duplicates Rolled Back"
            Else
                sMsg = "Open Duplicate Inventory Records Deleted Successfully"
            End If
            MsgBox(sMsg)
        End If

    End Sub
    Private Sub mnuReport742CSimulated_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim InventoryReportDateList As New TalviTra.Inventory.ReportDate.Collection

        ' The simulated 742C screen takes an inventory report date list and AppPath.
        SAMS742CForm = New SAMS742CForm(InventoryReportDateList, telmeNos, AppPath)
        SAMS742CForm.Show(Me)

    End Sub

    Private Sub mnuMaterialBalanceEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim MaterialBalanceReportDateList As New BraroMex.MaterialBalance.ReportDate.Collection
        ' Unlike the close and delete screens below, this edit screen also receives AppPath.
        Dim l_MBForm As New MaterialBalanceForm(MaterialBalanceReportDateList, telmeNos, AppPath)
        With l_MBForm
            .Text = "Material Balance Edits"
            ' The grid names are set before Show, so they are in place when the screen first
            ' appears.
            .MaterialBalanceReportDate.FormName = "MaterialBalanceReportDate"
            .MaterialBalanceReportDate.GridName = "MaterialBalanceReportDate"
            .Show(Me)
        End With ' l_MBForm

    End Sub
    Private Sub mnuMaterialBalanceProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim MBProcess As New MaterialBalanceProcessForm
        MBProcess.Show(Me)

    End Sub
    Private Sub mnuMaterialBalanceClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The caption is set before Show. The delete screen below does the same.
        Dim l_MBForm As New MaterialBalanceCloseForm(New BraroMex.MaterialBalance.MaterialBalanceClose.Collection, telmeNos)
        With l_MBForm
            .Text = "Material Balance Close"
            .Show(Me)
        End With ' l_MBForm

    End Sub
    Private Sub mnuMaterialBalanceDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim l_MBForm As New MaterialBalanceBatchDeleteForm(New BraroMex.MaterialBalance.MaterialBalanceDelete.Collection, telmeNos)
        With l_MBForm
            .Text = "Material Balance Delete"
            .Show(Me)
        End With ' l_MBForm
    End Sub

    Private Sub mnuDeleteDupOpenMB_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim NSCommand As New SqlClient.SqlCommand("exec Com_MaterialBalanceDeleteDups")
        Dim sMsg As String

        ' Runs only after OK. A return of -1 is reported as failure and any other return as
        ' success.
        If MsgBox("You Are About To Delete Duplicate Material Balance Records." & vbCrLf & "Are You Sure", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ' The same -1 check as for inventory duplicates, with matching messages.
            If Presentation.RunStoredProcedure(NSCommand) = -1 Then
                sMsg = "Error Deleting Duplicate Material Balance Records. Duplicates Rolled Back"
            Else
                sMsg = "Duplicate Material Balance Records Deleted Successfully"
            End If
            MsgBox(sMsg)
        End If
    End Sub
    Private Sub mnuReport742Simulated_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim MaterialBalanceReportDateList As New BraroMex.MaterialBalance.ReportDate.Collection

        ' The simulated 742 screen takes a material balance report date list and AppPath.
        SAMS742Form = New SAMS742Form(MaterialBalanceReportDateList, telmeNos, AppPath)
        SAMS742Form.Show(Me)

    End Sub
    Private Sub mnuReportMBR288ICRData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuImportMELBERIA_Click(sender As Object, e As EventArgs)
        Dim Answer As DialogResult = MessageBox.Show("Do you wish to import MELBERIA data?", "Import MELBERIA Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The import procedure runs only after Yes. The completion message shows once GetReport
        ' returns.
        If Answer = Windows.Forms.DialogResult.Yes Then
            Dim ImportRequest As New LSInterface.ReportRequest("utlImportAllData")
            ImportRequest.ProcedureName = "utlImportAllData"
            Presentation.GetReport(ImportRequest)
            MessageBox.Show("Import Completed", "Utility", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub mnuInvExport_Click(sender As Object, e As EventArgs)
        ' The export and historical inventory screens each start from a fresh InventoryErrorFree
        ' collection and get no AppPath.
        Dim InvDataReportGrpList As New TalviTra.Inventory.InventoryErrorFree.Collection
        SAMSInvExportForm = New SAMSInventoryExportXMLForm(InvDataReportGrpList, telmeNos)
        SAMSInvExportForm.Show(Me)
    End Sub

    Private Sub mnuInvHistorical_Click(sender As Object, e As EventArgs)
        Dim InvDataReportGrpList As New TalviTra.Inventory.InventoryErrorFree.Collection
        SAMSInvHistoricalForm = New SAMSInventoryHistoricalForm(InvDataReportGrpList, telmeNos)
        SAMSInvHistoricalForm.Show(Me)
    End Sub


    Private Sub mnuMBExport_Click(sender As Object, e As EventArgs)
        Dim MBDataReportGrpList As New BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection
        ' The material balance export and historical screens also take no AppPath.
        SAMSMBExportForm = New SAMSMaterialBalanceExportXMLForm(MBDataReportGrpList, telmeNos)
        SAMSMBExportForm.Show(Me)
    End Sub

    Private Sub mnuMBHistorical_Click(sender As Object, e As EventArgs)
        Dim MBDataReportGrpList As New BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection
        SAMSMBHistoricalForm = New SAMSMaterialBalanceHistoricalForm(MBDataReportGrpList, telmeNos)
        SAMSMBHistoricalForm.Show(Me)
    End Sub


    Private Sub mnuSAMSRISAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' A local variable is used here, so this screen is not kept in any field.
        Dim form As New SAMSRISAddressForm(New RalraLor.SAMSRISAddress.Collection, telmeNos)

        With form.Grid
            .FormName = "SAMSRISAddress"
            .GridName = "SAMSRISAddress"
            .InitGrid(APPLICATIONNAME)
        End With

        form.Show(Me)

    End Sub

    Private Sub mnuTransExport_Click(sender As Object, e As EventArgs)
        Dim TransDataReportGrpList As New NS_Transaction.Transaction.TransactionErrorFree.Collection
        ' The transaction export and historical screens take AppPath, placed before the error
        ' collection, which is the reverse of the order the other screens use.
        SAMSTransExportForm = New SAMSTransactionExportXMLForm(TransDataReportGrpList, AppPath, telmeNos)
        SAMSTransExportForm.Show(Me)
    End Sub

    Private Sub mnuTransHistorical_Click(sender As Object, e As EventArgs)
        Dim TransDataReportGrpList As New NS_Transaction.Transaction.TransactionErrorFree.Collection
        SAMSTransHistoricalForm = New SAMSTransactionHistoricalForm(TransDataReportGrpList, AppPath, telmeNos)
        SAMSTransHistoricalForm.Show(Me)
    End Sub

    Private Sub mnuIAEA207GenerateData_Click(sender As Object, e As EventArgs)
        ' "207Data" here and "288Data" in mnuIAEA288DataGenerate_Click are the values the IAEA
        ' generate keys send.
        CallIAEAProcessForm("207Data")
    End Sub

    Private Sub mnuIAEA288Data_Click(sender As Object, e As EventArgs)
        CallIAEAProcessForm("288")
    End Sub

    Private Sub mnuIAEA288DataGenerate_Click(sender As Object, e As EventArgs)
        CallIAEAProcessForm("288Data")
    End Sub

    Private Sub mnuIAEA2015View207Data_Click(sender As Object, e As EventArgs)
        ' FormName has a Historical prefix while GridName does not. The 207 delete-entries screen
        ' uses the same pair, so both screens share those names.
        nsIAEA207Dataform = New IAEA207DataForm(New NS_IAEA.IAEA.IAEA207Data.Collection, telmeNos)
        With nsIAEA207Dataform.grdMaterial
            .FormName = "HistoricalIAEA207Data"
            .GridName = "IAEA207Data"
            ' InitGrid runs after both names, as on the single-grid screens.
            .InitGrid(APPLICATIONNAME)
        End With
        nsIAEA207Dataform.Show(Me)
    End Sub

    Private Sub mnuIAEA2015View288Data_Click(sender As Object, e As EventArgs)
        nsIAEA288Dataform = New IAEA288DataForm(New NS_IAEA.IAEA.IAEA288Data.Collection, telmeNos)
        With nsIAEA288Dataform.grdMaterial
            .FormName = "HistoricalIAEA288Data"
            .GridName = "IAEA288Data"
            .InitGrid(APPLICATIONNAME)
        End With
        nsIAEA288Dataform.Show(Me)
    End Sub

    Private Sub mnuIAEA207DeleteEntriesFormData_Click(sender As Object, e As EventArgs)
        nsIAEA207DeleteEntriesForm = New IAEA207DeleteEntriesForm(New NS_IAEA.IAEA.IAEA207Data.Collection, telmeNos)
        With nsIAEA207DeleteEntriesForm.grdMaterial
            .FormName = "HistoricalIAEA207Data"
            .GridName = "IAEA207Data"
            .InitGrid(APPLICATIONNAME)
        End With
        nsIAEA207DeleteEntriesForm.Show(Me)
    End Sub

    Private Sub mnuIAEA288DeleteEntriesFormData_Click(sender As Object, e As EventArgs)
        nsIAEA288DeleteEntriesForm = New IAEA288DeleteEntriesForm(New NS_IAEA.IAEA.IAEA288Data.Collection, telmeNos)
        With nsIAEA288DeleteEntriesForm.grdMaterial
            .FormName = "HistoricalIAEA288Data"
            .GridName = "IAEA288Data"
            .InitGrid(APPLICATIONNAME)
        End With
        nsIAEA288DeleteEntriesForm.Show(Me)
    End Sub

    Private Sub mnuIAEAXMLExport_Click(sender As Object, e As EventArgs)
        nsIAEAExportXMLForm = New IAEAXMLExportForm(New NS_IAEA.IAEA.ReportNumber2015.Collection, telmeNos)
        ' Unlike the view and delete-entries screens, this grid gets its names but no InitGrid
        ' call here.
        With nsIAEAExportXMLForm.grdIAEAXMLExport
            .FormName = "IAEAReportNumber"
            .GridName = "IAEAReportNumber"
        End With
        nsIAEAExportXMLForm.Show(Me)
    End Sub

    Private Sub mnuDeleteIAEA2015Data_Click(sender As Object, e As EventArgs)
        ' Like the export screen, this one gets its names with no InitGrid call. Both use the
        ' IAEAReportNumber names.
        nsIAEA2015DeleteForm = New DeleteIAEA2015DataForm(New NS_IAEA.IAEA.ReportNumber2015.Collection, telmeNos)
        With nsIAEA2015DeleteForm.grdIAEAReportNumber
            .FormName = "IAEAReportNumber"
            .GridName = "IAEAReportNumber"
        End With
        nsIAEA2015DeleteForm.Show(Me)
    End Sub

    Private Sub mnuExcludeIAEA2015Record_Click(sender As Object, e As EventArgs)
        ' Here FormName and GridName differ: IAEA2015ExclusionForm and IAEA2015Exclusion.
        nsIAEA2015ExclusionForm = New IAEA2015ExclusionForm(New NS_IAEA.IAEA.Exclusion2015.Collection, telmeNos)
        With nsIAEA2015ExclusionForm.grdIAEAExclusion
            .FormName = "IAEA2015ExclusionForm"
            .GridName = "IAEA2015Exclusion"
        End With
        nsIAEA2015ExclusionForm.Show(Me)
    End Sub

    Private Sub mnuAnnex_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.Annex.Collection, telmeNos)

        With nsform.Grid
            .FormName = "Annex"
            .GridName = "Annex"
            .InitGrid(APPLICATIONNAME)
            ' The two RIS columns are passed False and the three country columns True.
            .MakeDropDown("ShipperRIS", False, "RIS,Name")
            .MakeDropDown("ReceiverRIS", False, "RIS,Name")
            .MakeDropDown("Country", True, "IDCode,Description")
            .MakeDropDown("ShippingCountry", True, "IDCode,Description")
            .MakeDropDown("ReceivingCountry", True, "IDCode,Description")

        End With

        nsform.Show(Me)


    End Sub

    Private Sub mnuGovernmentNotification_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        nsform = New BaseForm(New RalraLor.GovernmentNotification.Collection, telmeNos)

        With nsform.Grid
            .FormName = "GovernmentNotification"
            .GridName = "GovernmentNotification"
            .InitGrid(APPLICATIONNAME)
            ' This is a read-only view. The grid is locked, and every command that adds, changes,
            ' saves or validates rows is disabled and tagged "DISABLED".
            .EntireGridLocked = True
        End With

        With nsform
            .cmdAdd.Enabled = False
            .cmdCopy.Enabled = False
            .cmdDelete.Enabled = False
            .cmdSave.Enabled = False
            .cmdSaveValid.Enabled = False
            .cmdUnDelete.Enabled = False
            .cmdValidate.Enabled = False
            .cmdAdd.Tag = "DISABLED"
            .cmdCopy.Tag = "DISABLED"
            .cmdDelete.Tag = "DISABLED"
            .cmdSave.Tag = "DISABLED"
            .cmdSaveValid.Tag = "DISABLED"
            .cmdUnDelete.Tag = "DISABLED"
            .cmdValidate.Tag = "DISABLED"

            .Show(Me)
        End With
    End Sub

    Private Sub mnuReportA107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reached through the ALLOTMENTBUILDER key despite the handler's A107 name.
        Dim A107Makeup As New AllotmentBuilder
        A107Makeup.Show(Me)
    End Sub

    Private Sub mnuSpecialRequest_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim SpecialRequestReports As New RalraLor.ReportID.Collection
        ' Lists only report IDs that start with "SR".
        SpecialRequestReports.PreFilter = "ReportId LIKE " & "'SR%'"
        ' The parameters collection is not filtered, only the report list.
        NSSpecialRequest = New SpecialRequest(SpecialRequestReports, New RalraLor.ReportIDParameters.Collection, telmeNos)
        With NSSpecialRequest
            ' Grid.Name is set here, rather than FormName and GridName as on the other screens.
            .Grid.Name = "SpecialRequest"
            .Show(Me)
        End With
    End Sub

    Private Sub mnuCommunicationsWork_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim MyDataCollection As New NS_Communications.Communications.ComHeader.Collection
        Dim tr As New CommunicationsForm(MyDataCollection, telmeNos)
        With tr
            ' The communications header grid is named before Show, with a FormName that differs
            ' from its GridName.
            .grdComHeader.FormName = "Communications"
            .grdComHeader.GridName = "ComHeader"
            .Show(Me)
        End With 'tr
    End Sub


    Private Sub mnuPriorNotification_Click(sender As Object, e As EventArgs)
        ' These six notification and confirmation screens take no arguments, and each is shown
        ' with this window as owner.
        Dim MyForm As New PriorNotificationOfShipment
        MyForm.Show(Me)

    End Sub

    Private Sub mnuConfirmationOfShipment_Click(sender As Object, e As EventArgs)
        Dim MyForm As New ConfirmationOfShipment
        MyForm.Show(Me)

    End Sub

    Private Sub mnuConfirmationOfDirectReceipt_Click(sender As Object, e As EventArgs)
        Dim MyForm As New ConfirmationOfDirectReceipt
        MyForm.Show(Me)

    End Sub

    Private Sub mnuConfirmationOfInDirectReceipt_Click(sender As Object, e As EventArgs)
        Dim MyForm As New ConfirmationOfIndirectReceipt
        MyForm.Show(Me)

    End Sub

    Private Sub mnuNotificationToThirdPartyOnRetransfer_Click(sender As Object, e As EventArgs)
        Dim MyForm As New NotificationOfThirdPartyOnRetransfer
        MyForm.Show(Me)

    End Sub

    Private Sub mnuConfirmationToThirdPartyOnRetransfer_Click(sender As Object, e As EventArgs)
        Dim MyForm As New ConfirmationOfThirdPartyOnRetransfer
        MyForm.Show(Me)

    End Sub

End Class
