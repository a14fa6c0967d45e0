' Builds the communications form's grid hierarchy, resets saved grid layouts, copies transaction
' data and moves transit-match obligations into link headers. InitGrid binds the header grid to
' the form's shared Collection and gives each child grid its own collection, grid name and
' dropdowns. The Clone methods copy one header row and every row that hangs off it into the same
' DataSet in a fixed cascade: material, then element, then isotope; obligation material, then
' obligation element, then obligation isotope; and concise notes. Every new key comes from MaxID,
' which lowers the shared counter mvarMaxID on each read. The two click handlers read items from
' grids that InitGrid sets up, change child collections of Collection, and rebind the header grid.
Imports CALVALIO.TR
Imports NS_Interface.Interface
Imports NS_Communications.Communications
Imports LSCalendar
Imports NS_IAEA.IAEA
Imports LSBase
Imports TelmeNo
Imports LSGrid
Imports DrataNix
Imports NS_Utility.Utility

Partial Public Class CommunicationsForm
    Inherits NS_TemplateForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Refreshes the shared Collection, then configures every grid the same way: collection,
    ''' Errors, GridName and FormName are set before InitGrid(APPLICATIONNAME), and then child grids
    ''' and dropdown columns are added. The GridName and FormName pair is the key that
    ''' resetGridDefaults passes to UserPreferences.DeleteGridPreferences, so a grid that is renamed
    ''' here must also be renamed there.
    ''' </summary>
    Protected Overridable Sub InitGrid()

        With Collection
            .Errors = Errors
            ' Errors is assigned before Refresh, so the refresh already has the form's error
            ' object.
            .Refresh()

            ' Builds the window title from the collection's type name. For an ObjectName such as
            ' "Communications.ComHeader.Collection", Replace gives "Communications.ComHeader". The
            ' first dot is at index 14, so Substring(15) gives "ComHeader", and the title becomes
            ' "ComHeaders".
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1) + "s"
        End With

        'For supertype ComHeader
        With grdComHeader
            ' The header grid reuses the form's own Collection rather than a new one. Edits in
            ' this grid therefore change the same data that the Clone methods and the click
            ' handlers read.
            .MyCollection = Collection
            .GridName = "ComHeader"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)

            ' Child grids are registered under keys that match collection property names. For
            ' example, "ComTransitMatchObls" matches Collection(...).ComTransitMatchObls used in
            ' btnTransitMatchObl_Click, so the key spellings must stay exactly as written.
            .ChildGrids.Add("ComMaterials", grdComMaterial)
            .ChildGrids.Add("ComLinkComs", grdComLinkCom)
            .ChildGrids.Add("ComLink741Headers", grdComLink741Header)
            .ChildGrids.Add("ComBatchs", grdComBatch)
            .ChildGrids.Add("ComTransitMatchMasss", grdComTransitMatchMass)
            .ChildGrids.Add("ComTransitMatchBatchs", grdComTransitMatchBatch)
            .ChildGrids.Add("ComTransitMatchObls", grdComTransitMatchObl)

            ' Every header dropdown uses the IDCode,Description field pair and passes False for
            ' both flags.
            .MakeDropDown("DocumentType", False, "IDCode,Description", False)
            .MakeDropDown("CountryDocumentIssuedFrom", False, "IDCode,Description", False)
            .MakeDropDown("CountryDocumentIssuedTo", False, "IDCode,Description", False)
            .MakeDropDown("ActivityFromCountry", False, "IDCode,Description", False)
            .MakeDropDown("ActivityToCountry", False, "IDCode,Description", False)
            .MakeDropDown("SourceDocumentType", False, "IDCode,Description", False)
            .MakeDropDown("StatusOfEntry", False, "IDCode,Description", False)
        End With

        'For subtype ComMaterial
        With grdComMaterial
            ' Each child grid gets a new, separate collection instance, not one taken from
            ' Collection.
            .MyCollection = New ComMaterial.Collection
            .Errors = Errors
            .GridName = "ComMaterial"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)

            ' MaterialType and Obligation pass True as the second argument. MaterialType shows the
            ' MaterialType,Name fields instead of IDCode,Description.
            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
            .MakeDropDown("MaterialAllocation", False, "IDCode,Description", False)
            .MakeDropDown("Obligation", True, "IDCode,Description", False)
            .MakeDropDown("ReportedUnitOfMeasure", False, "IDCode,Description", False)
            .MakeDropDown("ReportedMaterialType", False, "IDCode,Description", False)
        End With

        ' Subtype ComLinkCom
        With grdComLinkCom
            .MyCollection = New ComLinkCom.Collection
            .Errors = Errors
            .GridName = "ComLinkCom"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)
        End With

        ' Subtype ComLink741Header
        With grdComLink741Header
            .MyCollection = New ComLink741Header.Collection
            .Errors = Errors
            .GridName = "ComLink741Header"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)

            ' This grid is both a child of the header grid and the parent of the material and
            ' obligation grids, which makes a third level. btnMoveTransitMatchObl_Click adds rows
            ' at exactly these two levels.
            .ChildGrids.Add("ComLink741Materials", grdComLink741Material)
            'Added support 2/07/11 for obligations
            ' change made in test DBase Agreement 6.5.0.1 allowed creation of a new grid linked to the ComLink741Obligation subtablein the database Thus we receive ComLink741Obligations as a child
            .ChildGrids.Add("ComLink741Obligations", grdComLink741Obligation)

            ' The shipper and receiver dropdowns display the RIS,Name field pair.
            .MakeDropDown("ShipperRIS", True, "RIS,Name", False)
            .MakeDropDown("ReceiverRIS", True, "RIS,Name", False)
            .MakeDropDown("ActionCode", False, "IDCode,Description", False)
        End With

        ' Subtype ComLink741Material
        With grdComLink741Material
            .MyCollection = New ComLink741Material.Collection
            .Errors = Errors
            .GridName = "ComLink741Material"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
        End With

        ' Subtype ComLink741Obligation
        With grdComLink741Obligation
            .MyCollection = New ComLink741Obligation.Collection
            .Errors = Errors
            .GridName = "ComLink741Obligation"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
        End With

        'For subtype ComBatch
        With grdComBatch
            .MyCollection = New ComBatch.Collection
            .Errors = Errors
            .GridName = "ComBatch"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)
            .MakeDropdown("MaterialType", True, "MaterialType,Name", False)
        End With

        'For subtype ComTransitMatchMass
        With grdComTransitMatchMass
            .MyCollection = New ComTransitMatchMass.Collection
            .Errors = Errors
            .GridName = "ComTransitMatchMass"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)
        End With

        'For subtype ComTransitMatchBatch
        With grdComTransitMatchBatch
            .MyCollection = New ComTransitMatchBatch.Collection
            .Errors = Errors
            .GridName = "grdComTransitMatchBatch"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)
        End With

        With grdComTransitMatchObl
            .MyCollection = New ComTransitMatchObl.Collection
            .Errors = Errors
            .GridName = "ComTransitMatchObl"
            .FormName = "Communications"
            .InitGrid(APPLICATIONNAME)
        End With

        ' Puts the cursor back to the default once all grids are configured.
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Deletes stored preferences for seven grids: the header, ComMaterial, ComBatch, ComLinkCom,
    ''' and the ComLink741 header, material and obligation grids. Each uses the same form and grid
    ''' names that InitGrid assigns. It then saves the form's current size and location.
    ''' </summary>
    Public Sub resetGridDefaults()
        With grdComHeader
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "Communications", "ComHeader")
        End With

        'For subtype ComMaterial
        With grdComMaterial
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "Communications", "ComMaterial")
        End With

        'For subtype ComBatch
        With grdComBatch
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "Communications", "ComBatch")
        End With

        ' Subtype ComLinkCom
        With grdComLinkCom
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "Communications", "ComLinkCom")
        End With

        ' Subtype ComLink741Header
        With grdComLink741Header
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "Communications", "ComLink741Header")
        End With

        ' Subtype ComLink741Material
        With grdComLink741Material
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "Communications", "ComLink741Material")
        End With

        ' Subtype ComLink741Obligation
        With grdComLink741Obligation
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "Communications", "ComLink741Obligation")
        End With

        ' The window state is saved as Normal whatever state the form is in now.
        UserPreferences.SaveFormPreferences(APPLICATIONNAME, "Communications", Me.Size, Me.Location, FormWindowState.Normal)
    End Sub
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Reading this property changes state: each Get lowers mvarMaxID by one and returns the new
    ''' value. If mvarMaxID is 0, the first read returns -1 and the next returns -2. Every read
    ''' produces a distinct key, so a value that is needed twice must be stored rather than read
    ''' again.
    ''' </summary>
    Private ReadOnly Property MaxID() As Integer
        Get
            ' Negative numbers to prevent conflict with existing data
            mvarMaxID -= 1
            Return mvarMaxID
        End Get
    End Property

    ''' <summary>
    ''' Appends a copy of oldHeaderRow to TRANSACTIONHEADER and replaces its identity, pairing and
    ''' period columns. It then cascades into the child tables and returns the new row. Negate and
    ''' BlankIAEAFields reach the material branch, the obligation branch receives only Negate, and
    ''' the notes receive neither.
    ''' </summary>
    Private Function CloneHeader(ByVal oldHeaderRow As DataRow, ByVal NewActionCode As String, ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean) As DataRow

        Dim IndexID As Integer
        Dim HeaderDT As DataTable
        Dim NewRow As DataRow

        HeaderDT = Collection.Data.Tables("TRANSACTIONHEADER")
        ' Rows.Add with no values appends a default row at the end, so its position is Count - 1.
        ' If the table held 5 rows, the new row is at index 5, and that index is also written to
        ' TableIndex.
        HeaderDT.Rows.Add()
        IndexID = HeaderDT.Rows.Count - 1

        With HeaderDT.Rows(IndexID)
            ' Copying ItemArray overwrites every column of the new row, so each column that must
            ' differ from the source is set after this line.
            .ItemArray = oldHeaderRow.ItemArray
            .Item("TableIndex") = IndexID
            ' The new header gets a negative VersionID, and all cloned child rows are linked to
            ' it.
            .Item("VersionID") = MaxID
            .Item("ActionCode") = NewActionCode
            .Item("GeneratedData") = ""
            .Item("GeneratedDetailLines") = ""
            .Item("ProcessPeriodClosed") = 0
            .Item("PairCode") = ""
            .Item("PairKey") = ""
            ' The copy is stamped as captured now, in the current process period, with its
            ' generated text, pairing columns and ProcessPeriodClosed cleared.
            .Item("CaptureDate") = Now
            .Item("ProcessPeriod") = CurrentProcessPeriod
            ' The stored VersionID is passed on instead of reading MaxID again, since a second
            ' read would return a different number. oldHeaderRow still holds the source VersionID
            ' that the child methods search by.
            CloneMaterial(oldHeaderRow, .Item("VersionID"), BlankIAEAFields, Negate)
            CloneObligationMaterial(oldHeaderRow, .Item("VersionID"), Negate)
            CloneConciseNotes(oldHeaderRow, .Item("VersionID"))
        End With
        Return HeaderDT.Rows(IndexID)

    End Function

    ''' <summary>
    ''' Copies every TRANSACTIONMATERIAL row of the source version, in LineNumber order. Each copy
    ''' gets a new MaterialID from MaxID and is relinked to NewVersionID. If no rows match, nothing
    ''' is added.
    ''' </summary>
    Private Sub CloneMaterial(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer, ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean)

        Dim oldMaterialDT As DataTable
        Dim IndexID As Integer
        Dim NewID As Integer
        Dim MaterialDT As DataTable
        Dim newRow As DataRow
        Dim sourceRowArray() As DataRow

        ' Find all old rows
        oldMaterialDT = Collection.Data.Tables("TRANSACTIONMATERIAL")
        ' Select returns a fixed array before the loop starts, so the copies appended to this same
        ' table are not visited again. Negative IDs still make a valid filter, for example
        ' "VersionID = -3".
        sourceRowArray = oldMaterialDT.Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")

        For Each oldMaterial As DataRow In sourceRowArray
            MaterialDT = Collection.Data.Tables("TRANSACTIONMATERIAL")
            MaterialDT.Rows.Add()
            IndexID = MaterialDT.Rows.Count - 1

            newRow = MaterialDT.Rows(IndexID)
            ' NewID becomes this copy's MaterialID and is also the parent key that CloneElement
            ' gives the copied element rows.
            NewID = MaxID()
            newRow.ItemArray = oldMaterial.ItemArray
            newRow.Item("TableIndex") = IndexID
            newRow.Item("VersionID") = NewVersionID
            newRow.Item("MaterialID") = NewID


            ' If the row is negated, adjust the fields
            If Negate Then
                ' NumberOfItems is negated through CInt, so 4 becomes -4. A null or non-numeric
                ' value makes the conversion throw.
                newRow.Item("NumberOfItems") = CInt(newRow.Item("NumberOfItems")) * -1
            End If

            ' If announcement, do not report these fields
            If BlankIAEAFields Then
                ' When BlankIAEAFields is set, the measurement and IAEA code text fields are
                ' emptied on the copy only.
                newRow.Item("KeyMeasurementPoint") = ""
                newRow.Item("MeasurementBasis") = ""
                newRow.Item("OtherKeyMeasurementPoint") = ""
                newRow.Item("MeasurementMethod") = ""
                newRow.Item("IAEACompCode") = ""
            End If

            ' The source row is passed so that CloneElement can find elements by the old
            ' MaterialID.
            CloneElement(oldMaterial, NewID, BlankIAEAFields, Negate)
        Next oldMaterial

    End Sub

    ''' <summary>
    ''' Copies the elements of one source material under newMaterialID. Each copy gets a new
    ''' ElementID from MaxID and then cascades into CloneIsotope.
    ''' </summary>
    Private Sub CloneElement(ByVal oldMaterialRow As DataRow, ByVal newMaterialID As Integer, ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean)

        Dim oldElementDT As DataTable
        Dim IndexID As Integer
        Dim NewID As Integer
        Dim ElementDT As DataTable
        Dim newRow As DataRow
        Dim sourceRowArray() As DataRow

        oldElementDT = Collection.Data.Tables("TRANSACTIONELEMENT")
        sourceRowArray = oldElementDT.Select("MaterialID = " & oldMaterialRow.Item("MaterialID").ToString, "MaterialID, ElementID")

        For Each oldElement As DataRow In sourceRowArray
            ElementDT = Collection.Data.Tables("TRANSACTIONELEMENT")
            ElementDT.Rows.Add()
            IndexID = ElementDT.Rows.Count - 1

            newRow = ElementDT.Rows(IndexID)
            NewID = MaxID()
            newRow.ItemArray = oldElement.ItemArray
            newRow.Item("TableIndex") = IndexID
            newRow.Item("MaterialID") = newMaterialID
            newRow.Item("ElementID") = NewID

            ' If the row is negated, adjust the fields
            If Negate Then
                ' The weight is negated as a Decimal, so 12.5 becomes -12.5.
                newRow.Item("ElementWeight") = CDec(newRow.Item("ElementWeight")) * -1
            End If

            ' If announcement, do not report these fields
            If BlankIAEAFields Then
                ' LOE is blanked with 0 rather than an empty string, unlike the text fields at
                ' material level.
                newRow.Item("ElementLOE") = 0
            End If

            ' The copy's new ElementID becomes the parent key for its isotopes.
            CloneIsotope(oldElement, NewID, BlankIAEAFields, Negate)
        Next oldElement

    End Sub

    ''' <summary>
    ''' Copies the isotopes of one source element under NewElementID. This is the last level of the
    ''' material branch, so nothing further is cloned from here.
    ''' </summary>
    Private Sub CloneIsotope(ByVal oldElementRow As DataRow, ByVal NewElementID As Integer, ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean)

        Dim oldIsotopeDT As DataTable
        Dim IndexID As Integer
        Dim NewID As Integer
        Dim IsotopeDT As DataTable
        Dim newRow As DataRow
        Dim sourceRowArray() As DataRow

        oldIsotopeDT = Collection.Data.Tables("TRANSACTIONISOTOPE")
        sourceRowArray = oldIsotopeDT.Select("ElementID = " & oldElementRow.Item("ElementID").ToString, "ElementID, IsotopeID")

        For Each oldIsotope As DataRow In sourceRowArray
            IsotopeDT = Collection.Data.Tables("TRANSACTIONISOTOPE")
            IsotopeDT.Rows.Add()
            IndexID = IsotopeDT.Rows.Count - 1

            newRow = IsotopeDT.Rows(IndexID)
            NewID = MaxID()
            newRow.ItemArray = oldIsotope.ItemArray
            newRow.Item("TableIndex") = IndexID
            newRow.Item("ElementID") = NewElementID
            newRow.Item("IsotopeID") = NewID

            ' If the row is negated, adjust the fields
            If Negate Then
                newRow.Item("IsotopeWeight") = CDec(newRow.Item("IsotopeWeight")) * -1
            End If

            ' If announcement, do not report these fields
            If BlankIAEAFields Then
                newRow.Item("IsotopeLOE") = 0
            End If
        Next oldIsotope

    End Sub

    ''' <summary>
    ''' Does the same work as CloneMaterial on the obligation tables, but the new key is
    ''' ObligationID. No field at this level is negated or blanked; Negate is only passed down to
    ''' the elements.
    ''' </summary>
    Private Sub CloneObligationMaterial(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer, ByVal Negate As Boolean)

        Dim oldMaterialDT As DataTable
        Dim IndexID As Integer
        Dim NewID As Integer
        Dim MaterialDT As DataTable
        Dim newRow As DataRow
        Dim sourceRowArray() As DataRow

        ' Find all old rows
        oldMaterialDT = Collection.Data.Tables("TRANSACTIONOBLIGATIONMATERIAL")
        sourceRowArray = oldMaterialDT.Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")

        For Each oldMaterial As DataRow In sourceRowArray
            MaterialDT = Collection.Data.Tables("TRANSACTIONOBLIGATIONMATERIAL")
            MaterialDT.Rows.Add()
            IndexID = MaterialDT.Rows.Count - 1

            newRow = MaterialDT.Rows(IndexID)
            NewID = MaxID()
            newRow.ItemArray = oldMaterial.ItemArray
            newRow.Item("TableIndex") = IndexID
            newRow.Item("VersionID") = NewVersionID
            newRow.Item("ObligationID") = NewID

            ' The source row passed here still holds the old ObligationID that
            ' CloneObligationElement searches by.
            CloneObligationElement(oldMaterial, NewID, Negate)
        Next oldMaterial

    End Sub

    ''' <summary>
    ''' Copies obligation elements under NewObligationID, each with a new ElementID from MaxID,
    ''' negating ElementWeight when asked. There is no LOE blanking in this branch.
    ''' </summary>
    Private Sub CloneObligationElement(ByVal oldMaterialRow As DataRow, ByVal NewObligationID As Integer, ByVal Negate As Boolean)

        Dim oldElementDT As DataTable
        Dim IndexID As Integer
        Dim NewID As Integer
        Dim ElementDT As DataTable
        Dim newRow As DataRow
        Dim sourceRowArray() As DataRow

        oldElementDT = Collection.Data.Tables("TRANSACTIONOBLIGATIONELEMENT")
        sourceRowArray = oldElementDT.Select("ObligationID = " & oldMaterialRow.Item("ObligationID").ToString, "ObligationID, ElementID")

        For Each oldElement As DataRow In sourceRowArray
            ElementDT = Collection.Data.Tables("TRANSACTIONOBLIGATIONELEMENT")
            ElementDT.Rows.Add()
            IndexID = ElementDT.Rows.Count - 1

            newRow = ElementDT.Rows(IndexID)
            NewID = MaxID()
            newRow.ItemArray = oldElement.ItemArray
            newRow.Item("TableIndex") = IndexID
            newRow.Item("ObligationID") = NewObligationID
            newRow.Item("ElementID") = NewID

            ' If the row is negated, adjust the fields
            If Negate Then
                newRow.Item("ElementWeight") = CDec(newRow.Item("ElementWeight")) * -1
            End If

            CloneObligationIsotope(oldElement, NewID, Negate)
        Next oldElement

    End Sub

    ''' <summary>
    ''' Copies obligation isotopes under NewElementID, negating IsotopeWeight when Negate is set. It
    ''' is the last level of the obligation branch.
    ''' </summary>
    Private Sub CloneObligationIsotope(ByVal oldElementRow As DataRow, ByVal NewElementID As Integer, ByVal Negate As Boolean)

        Dim oldIsotopeDT As DataTable
        Dim IndexID As Integer
        Dim NewID As Integer
        Dim IsotopeDT As DataTable
        Dim newRow As DataRow
        Dim sourceRowArray() As DataRow

        oldIsotopeDT = Collection.Data.Tables("TRANSACTIONOBLIGATIONISOTOPE")
        sourceRowArray = oldIsotopeDT.Select("ElementID = " & oldElementRow.Item("ElementID").ToString, "ElementID, IsotopeID")

        For Each oldIsotope As DataRow In sourceRowArray
            IsotopeDT = Collection.Data.Tables("TRANSACTIONOBLIGATIONISOTOPE")
            IsotopeDT.Rows.Add()
            IndexID = IsotopeDT.Rows.Count - 1

            newRow = IsotopeDT.Rows(IndexID)
            NewID = MaxID()
            newRow.ItemArray = oldIsotope.ItemArray
            newRow.Item("TableIndex") = IndexID
            newRow.Item("ElementID") = NewElementID
            newRow.Item("IsotopeID") = NewID

            ' If the row is negated, adjust the fields
            If Negate Then
                newRow.Item("IsotopeWeight") = CDec(newRow.Item("IsotopeWeight")) * -1
            End If
        Next oldIsotope

    End Sub

    ''' <summary>
    ''' Copies note rows to the new version, changing only TableIndex and VersionID. No MaxID value
    ''' is taken here, so every other column keeps the source's values.
    ''' </summary>
    Private Sub CloneConciseNotes(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer)

        Dim oldMaterialDT As DataTable
        Dim IndexID As Integer
        Dim MaterialDT As DataTable
        Dim newRow As DataRow
        Dim sourceRowArray() As DataRow

        ' Find all old rows
        oldMaterialDT = Collection.Data.Tables("TRANSACTIONCONCISENOTES")
        sourceRowArray = oldMaterialDT.Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")

        For Each oldMaterial As DataRow In sourceRowArray
            MaterialDT = Collection.Data.Tables("TRANSACTIONCONCISENOTES")
            MaterialDT.Rows.Add()
            IndexID = MaterialDT.Rows.Count - 1

            newRow = MaterialDT.Rows(IndexID)
            newRow.ItemArray = oldMaterial.ItemArray
            newRow.Item("TableIndex") = IndexID
            newRow.Item("VersionID") = NewVersionID
        Next oldMaterial

    End Sub

#End Region

#Region "Communications Reports Forms"
    ''' <summary>
    ''' Sends a Get_TransitMatchObls report request for the first item in the header grid's current
    ''' collection. It then replaces that header's ComTransitMatchObls with one object per returned
    ''' row and rebinds the grid.
    ''' </summary>
    Private Sub btnTransitMatchObl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransitMatchObl.Click
        ' An empty text box is sent as a single space. The transfer number, correction number and
        ' action code are always sent as a single space.
        Dim Ship As String = IIf(txtOblShipper.Text = "", " ", txtOblShipper.Text)
        Dim Receive As String = IIf(txtOblReceiver.Text = "", " ", txtOblReceiver.Text)
        Dim TransNumber As String = " "
        Dim CorrectionNumber As String = " "
        Dim ActionCode As String = " "
        Dim Headerid As Integer
        Dim sdate As Date = cboTransitMatchOblStartDate.DateSelected
        Dim edate As Date = cboTransitMatchOblEndDate.DateSelected
        Dim Objs As ComHeader.Collection
        Objs = Me.grdComHeader.CurrentItemCollection
        Dim dsCalcs As New DataSet

        ' Only the first item of the current collection is used. With no items there is no header
        ' to search for, so nothing is done.
        If Objs.MyCount = 0 Then Exit Sub
        ' The loop reads index 0 and exits immediately, so only the first item's HeaderId is used.
        For i As Integer = 0 To Objs.MyCount - 1
            Headerid = Objs(i).Headerid
            Exit For
        Next

        Dim rptReq As New LSInterface.ReportRequest("Get_TransitMatchObls")
        With rptReq
            .Parameters.Add("HeaderId", Headerid)
            .Parameters.Add("Shipper", Ship)
            .Parameters.Add("Receiver", Receive)
            .Parameters.Add("TransferNumber", TransNumber)
            .Parameters.Add("CorrectionNumber", CorrectionNumber)
            .Parameters.Add("ActionCode", ActionCode)
            .Parameters.Add("StartDate", sdate)
            .Parameters.Add("EndDate", edate)
        End With

        ' If the result is Nothing or has no tables, the block below is skipped and only the
        ' rebind runs.
        dsCalcs = MyMain.Presentation.GetReport(rptReq)

        'If we got data back then build the obj's and add to the collection
        If Not dsCalcs Is Nothing _
            AndAlso dsCalcs.Tables.Count > 0 Then
            ' Looks up the ComHeader data row with this HeaderId and uses its TableIndex as the
            ' position in Collection. If no row matches, indexing the empty Select result with (0)
            ' throws.
            Dim TableIndex As Integer = System.Convert.ToInt32(Collection.Data.Tables("ComHeader").Select("HeaderId = " & Headerid.ToString)(0)("TableIndex"))
            Dim oldFilter As String = Collection.Data.Tables("ComHeader").DefaultView.RowFilter
            Dim newObj As ComTransitMatchObl.Obj
            Dim addedIdx As Integer
            Dim BreakTheTieAgain As Integer

            Collection.Filter("")
            ' The existing matches are cleared first, so each click replaces the header's list
            ' instead of adding to it.
            Collection(TableIndex).ClearComTransitMatchObls()

            ' Rows are added in order of shipper, receiver, transfer number, correction number,
            ' action code and material type.
            For Each drData As DataRow In dsCalcs.Tables(0).Select(" ", "ShipperRIS, ReceiverRIS,TransferNumber,CorrectionNumber,ActionCode,MaterialType")
                Dim Objcoll As ComTransitMatchObl.Collection
                Objcoll = Collection(TableIndex).ComTransitMatchObls
                ' AddDefault appends a blank object, which is then filled through its index. Right
                ' after the clear, the first object lands at index 0.
                Objcoll.AddDefault()
                addedIdx = Objcoll.Count - 1

                ''then use the added object to store the new data 
                With Objcoll(addedIdx)
                    .ShipperRIS = drData("ShipperRIS").ToString
                    .ReceiverRIS = drData("ReceiverRIS").ToString
                    .TransferNumber = drData("TransferNumber").ToString
                    .CorrectionNumber = drData("CorrectionNumber").ToString
                    .ActionCode = drData("ActionCode").ToString
                    .MaterialType = drData("MaterialType").ToString
                    .CountryOfObligation = drData("CountryOfObligation").ToString
                    .ElementWeight = drData("ElementWeight")
                    .IsotopeWeight = drData("IsotopeWeight")
                    .ActivityDate = drData("ActivityDate")
                    .ProcessPeriod = drData("ProcessPeriod")
                    .SeriesId = drData("SeriesId")
                    .VersionId = drData("VersionID")
                    .HeaderId = drData("HeaderId")
                    .ObligationID = drData("ObligationID")
                End With
            Next

        End If
        ' The grid is rebound whether or not the report returned data.
        grdComHeader.Rebind()
    End Sub

    ''' <summary>
    ''' For each selected transit-match obligation, makes sure its ComHeader has a ComLink741Header
    ''' for that HeaderId and VersionID, creating one if needed. It then appends a
    ''' ComLink741Obligation with the item's values under that link header.
    ''' </summary>
    Private Sub btnMoveTransitMatchObl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveTransitMatchObl.Click

        Dim filterRow As Integer
        Dim Ship As String
        Dim Receive As String
        Dim TrDate As String
        Dim TransNumber As String = " "
        Dim CorrectionNumber As String = " "
        Dim Actioncode As String = " "
        Dim HdID As Integer
        Dim Sid As Integer
        Dim VersionId As Integer
        Dim ActivityDate As Date
        Dim ProcessPeriod As Integer
        Dim SeriesId As Integer
        Dim AddIt As Boolean = True
        Dim Numitems As Integer
        Dim ObligationID As Integer
        Dim batchNumber As String
        Dim MaterialType As String
        Dim GenericMaterialType As String
        Dim CoO As String
        Dim ElementWeight As Double
        Dim IsotopeWeight As Double

        'Move the selected transit mass balance materials to the ComLink741 Form
        'This will be a manual process
            Dim LinkObjs As ComTransitMatchObl.Collection = grdComTransitMatchObl.SelectedItems

            ' With nothing selected, the loop does not run and only the rebind happens.
            For i As Integer = 0 To LinkObjs.MyCount - 1
                Ship = LinkObjs(i).ShipperRIS
                Receive = LinkObjs(i).ReceiverRIS
                TransNumber = LinkObjs(i).TransferNumber
                CorrectionNumber = LinkObjs(i).CorrectionNumber
                Actioncode = LinkObjs(i).ActionCode
                HdID = LinkObjs(i).HeaderId
                Sid = LinkObjs(i).SeriesId
                VersionId = LinkObjs(i).VersionId
                ActivityDate = LinkObjs(i).ActivityDate
                ProcessPeriod = LinkObjs(i).ProcessPeriod
                AddIt = True
                ObligationID = LinkObjs(i).ObligationID
                batchNumber = LinkObjs(i).BatchNumber
                MaterialType = LinkObjs(i).MaterialType
                ' GenericMaterialType is filled from the same MaterialType value.
                GenericMaterialType = LinkObjs(i).MaterialType
                CoO = LinkObjs(i).CountryOfObligation
                ElementWeight = LinkObjs(i).ElementWeight
                IsotopeWeight = LinkObjs(i).isotopeWeight

                Dim TableIndex As Integer
                ' Finds the position of the item's ComHeader the same way as the report handler.
                ' It throws if the ComHeader table has no row with this HeaderId.
                TableIndex = System.Convert.ToInt32(Collection.Data.Tables("ComHeader").Select("HeaderId = " & HdID.ToString)(0)("TableIndex"))
                Dim oldFilter As String = Collection.Data.Tables("ComHeader").DefaultView.RowFilter
                Collection.Filter("")
                'Add to the collection
                With Collection(TableIndex).ComLink741Headers
                    AddIt = True
                    Dim table As DataTable = Collection.Data.Tables("ComLink741Header")

                    ' Any row in the ComLink741Header table with the same HeaderId and VersionID
                    ' counts as existing, so at most one link header is added per pair.
                    For Each row As DataRow In table.Select("HeaderId = " _
                                & HdID.ToString & " and VersionID = " _
                                        & VersionId.ToString)
                        AddIt = False
                        Exit For
                    Next row
                    If AddIt Then
                        ' The new link header copies the route, transfer and period fields of the
                        ' selected item.
                        .AddDefault()
                        filterRow = .Count - 1
                        With .Item(filterRow)
                            .ShipperRIS = Ship
                            .ReceiverRIS = Receive
                            .TransferNumber = TransNumber
                            .CorrectionNumber = CorrectionNumber
                            .ActionCode = Actioncode
                            .SeriesID = Sid
                            .VersionID = VersionId
                            .HeaderId = HdID
                            .ActivityDate = ActivityDate
                            .ProcessPeriod = ProcessPeriod
                        End With
                    End If
                    ' Searches this header's link headers for the first one with a matching
                    ' VersionID; a match replaces the index set by AddDefault.
                    For w As Integer = 0 To Me.Collection.Item(TableIndex).ComLink741Headers.Count - 1
                        Dim linkHeader = Collection.Item(TableIndex).ComLink741Headers(w)
                        If VersionId = linkHeader.VersionID Then
                            'We have a Number for the correct Header
                            filterRow = w
                            Exit For
                        End If
                    Next
                    With Collection.Item(TableIndex).ComLink741Headers.Item(filterRow).ComLink741Obligations
                        ' A new obligation is appended for every selected item with no duplicate
                        ' check, so moving the same item twice adds it twice.
                        .AddDefault()
                        Dim MtrIdx = .Count - 1
                        With .Item(MtrIdx)
                            .HeaderId = HdID
                            .VersionID = VersionId
                            .ObligationID = ObligationID
                            .CountryOfObligation = CoO
                            .MaterialType = MaterialType
                            .GenericMaterialType = GenericMaterialType
                            .ElementWeight = ElementWeight
                            .IsotopeWeight = IsotopeWeight
                        End With
                    End With
                End With

            Next
        ' The header grid is rebound once, after all selected items have been processed.
        Me.grdComHeader.Rebind()
    End Sub
#End Region

End Class
