' Provides the contractor directory form's detail panel. It loads lookup lists, fills the detail
' controls from the current grid row, and writes edits back to that row. The contact, report RIS
' and RIS lists are each loaded once on first use. They are then searched by key each time the
' grid row changes, so the pickers and labels show the records named by the row's key fields.
' Edits flow the other way on Leave or on an address picker's event: the handler compares the
' control with the row, stores the new value upper-cased, and rebinds the grid so the row shows
' it.
Imports LSBase
Imports BriraRel
Imports LSInterface
Imports DrataNix.Preferences
Imports RalraLor
Imports RalraLor.Address
Imports RalraLor.Contact
Imports RalraLor.ContractorDirectory
Imports RalraLor.ReportRIS
Imports RalraLor.RIS
Imports RalraLor.StaticData
Imports NS_Utility.Utility

Partial Public Class ContractorDirectoryForm
    Inherits BaseForm

    ''' <summary>
    ''' Creates and loads the contact list on first access and keeps it in mvarContactCollection.
    ''' Later calls return that same instance without calling Refresh again, so every row change
    ''' searches the list as it was first loaded.
    ''' </summary>
    Private ReadOnly Property ContactCollection() As Contact.Collection
        Get
            If mvarContactCollection Is Nothing Then
                mvarContactCollection = New Contact.Collection()
                With mvarContactCollection
                    ' Errors is assigned before Refresh, so the collection already has the form's
                    ' error holder when the load runs.
                    .Errors = Me.Errors
                    .Refresh()
                End With
            End If

            Return mvarContactCollection
        End Get
    End Property

    ''' <summary>
    ''' Casts the grid's current row to the directory object. DirectCast passes Nothing through
    ''' unchanged, which is why each handler below tests for Nothing first. A row object of any
    ''' other type would throw InvalidCastException here.
    ''' </summary>
    Private ReadOnly Property CurrentItem() As ContractorDirectory.Obj
        Get
            Return DirectCast(Grid.CurrentItem, ContractorDirectory.Obj)
        End Get
    End Property

    ''' <summary>
    ''' Follows the same load-once pattern as ContactCollection, for the report RIS records that
    ''' Grid_RowChanged matches against the row's RIS value.
    ''' </summary>
    Private ReadOnly Property ReportRISCollection() As ReportRIS.Collection
        Get
            If mvarReportRISCollection Is Nothing Then
                mvarReportRISCollection = New ReportRIS.Collection()
                With mvarReportRISCollection
                    .Errors = Me.Errors
                    .Refresh()
                End With
            End If

            Return mvarReportRISCollection
        End Get
    End Property

    ''' <summary>
    ''' Follows the same load-once pattern for the RIS records. Grid_RowChanged searches this list
    ''' with the same RIS value, and it supplies the financial organisation label.
    ''' </summary>
    Private ReadOnly Property RISCollection() As RIS.Collection
        Get
            If mvarRISCollection Is Nothing Then
                mvarRISCollection = New RIS.Collection()
                With mvarRISCollection
                    .Errors = Me.Errors
                    .Refresh()
                End With
            End If

            Return mvarRISCollection
        End Get
    End Property

    ''' <summary>
    ''' Switches editing of the detail controls on or off as one block. Grid_RowChanged passes Not
    ''' IsDeleted, so a row marked deleted is shown but cannot be edited. The grp containers are
    ''' toggled whole, and WinForms children follow their parent's Enabled state.
    ''' </summary>
    Private Sub EnableARControls(ByVal pEnable As Boolean)
        txtContract.Enabled = pEnable
        txtCost.Enabled = pEnable
        txtCommercialFax1.Enabled = pEnable
        txtFax1Extension.Enabled = pEnable
        txtFTS1.Enabled = pEnable
        cboFax1Classification.Enabled = pEnable
        txtCommercialFax2.Enabled = pEnable
        txtFax2Extension.Enabled = pEnable
        txtFTS2.Enabled = pEnable
        cboFax2Classification.Enabled = pEnable
        txtFaxVerificationNumber.Enabled = pEnable
        txtFaxVerificationExt.Enabled = pEnable
        txtFTSVerification.Enabled = pEnable
        txtFacilityNote.Enabled = pEnable
        conCtlKeyNucMatlRep.Enabled = pEnable
        conCtlKeyAlternate1.Enabled = pEnable
        conCtlKeyAlternate2.Enabled = pEnable
        conCtlKeyAlternate3.Enabled = pEnable
        conCtlKeyAlternate4.Enabled = pEnable
        conCtlKeyFinancial.Enabled = pEnable
        txtContractorNote.Enabled = pEnable
        grpGeneralUnclassContact.Enabled = pEnable
        grpGeneralUnclassAddress.Enabled = pEnable
        grpGeneralClassContact.Enabled = pEnable
        grpGeneralClassAddress.Enabled = pEnable
        grpNMUnclassContact.Enabled = pEnable
        grpNMUnclassAddress.Enabled = pEnable
        grpNMClassContact.Enabled = pEnable
        grpNMClassAddress.Enabled = pEnable
        grpXFerVoucherUnclassContact.Enabled = pEnable
        grpXFerVoucherUnclassAddress.Enabled = pEnable
        grpXFerVoucherClassContact.Enabled = pEnable
        grpXFerVoucherClassAddress.Enabled = pEnable
        txtFinancialInfo.Enabled = pEnable
        txtMailingInformation.Enabled = pEnable
        grpShipUnclassContact.Enabled = pEnable
        grpShipUnclassAddress.Enabled = pEnable
        grpShipClassContact.Enabled = pEnable
        grpShipClassAddress.Enabled = pEnable
        txtShippingInfo.Enabled = pEnable

    End Sub

    ''' <summary>
    ''' Runs the base grid setup first, then fills the two fax classification combos and initializes
    ''' the contact and address pickers.
    ''' </summary>
    Protected Overrides Sub InitGrid()
        MyBase.InitGrid()

        ' Each fax combo gets its own collection, loaded and filtered the same way, so the two
        ' combos never share one list object.
        Dim staticdatacollection As New StaticData.Collection()
        Dim staticdatacollection2 As New StaticData.Collection()
        ' Both collections use one filter string, so the two combos offer the same entries.
        Dim filter As String = "FieldName:FAX CLASS"

        With staticdatacollection
            ' Refresh runs before Filter so the filter acts on rows that have already been loaded.
            .Refresh()
            .Filter(filter)
        End With

        With staticdatacollection2
            .Refresh()
            .Filter(filter)
        End With

        With cboFax1Classification
            ' AddNullEntry is turned off before InitializeCombo runs, so the setting is in place
            ' when the combo is filled.
            .AddNullEntry = False
            ' Passes the column list IDCode,Description with the filtered collection to the combo.
            .InitializeCombo(APPLICATIONNAME, staticdatacollection, "IDCode,Description")
        End With

        With cboFax2Classification
            .AddNullEntry = False
            .InitializeCombo(APPLICATIONNAME, staticdatacollection2, "IDCode,Description")
        End With

        ' Each contact picker is initialized, then each address picker. Grid_RowChanged later sets
        ' the Contact or Address shown in these pickers.
        conCtlClassifiedDoc.InitializeContactCombo()
        conCtlClassifiedShip.InitializeContactCombo()
        conCtlClassifiedVou.InitializeContactCombo()
        conCtlKeyAlternate1.InitializeContactCombo()
        conCtlKeyAlternate2.InitializeContactCombo()
        conCtlKeyAlternate3.InitializeContactCombo()
        conCtlKeyAlternate4.InitializeContactCombo()
        conCtlKeyClassified.InitializeContactCombo()
        conCtlKeyFinancial.InitializeContactCombo()
        conCtlKeyNucMatlRep.InitializeContactCombo()
        conCtlKeyUnClassified.InitializeContactCombo()
        conCtlUnClassifiedDoc.InitializeContactCombo()
        conCtlUnClassifiedShip.InitializeContactCombo()
        conCtlUnClassifiedVou.InitializeContactCombo()
        addrCtlClassifiedDoc.InitializeAddressCombo()
        addrCtlClassifiedShip.InitializeAddressCombo()
        addrCtlClassifiedVou.InitializeAddressCombo()
        addrCtlKeyClassified.InitializeAddressCombo()
        addrCtlKeyUnClassified.InitializeAddressCombo()
        addrCtlUnClassifiedDoc.InitializeAddressCombo()
        addrCtlUnClassifiedShip.InitializeAddressCombo()
        addrCtlUnClassifiedVou.InitializeAddressCombo()
    End Sub

    ''' <summary>
    ''' Sets the minimum window size, marks each address picker as classified or not, and points F1
    ''' help at the Contractor Directory keyword in the index.
    ''' </summary>
    Private Sub ContractorDirectoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MinimumSize = New Size(812, 686)
        ' Each of the Key, Doc, Vou and Ship address pairs gets one picker set True and one set
        ' False, matching the Classified or UnClassified part of its name.
        addrCtlClassifiedDoc.Classified = True
        addrCtlClassifiedShip.Classified = True
        addrCtlClassifiedVou.Classified = True
        addrCtlKeyClassified.Classified = True
        addrCtlKeyUnClassified.Classified = False
        addrCtlUnClassifiedDoc.Classified = False
        addrCtlUnClassifiedShip.Classified = False
        addrCtlUnClassifiedVou.Classified = False
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Contractor Directory")
    End Sub

    ''' <summary>
    ''' Refills the whole detail panel from the newly current row. With no current row it returns at
    ''' once, so the controls keep showing the previous row's values.
    ''' </summary>
    Private Sub Grid_RowChanged() Handles Grid.RowChanged
        If CurrentItem Is Nothing Then
            Return
        End If
        ' Each contact key field on the row is looked up by ContactKey in the cached contact list.
        ' The result is cast back to Contact.Obj and handed to the matching picker.
        conCtlKeyNucMatlRep.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.KeyNuclearMaterialRepresentitive), Contact.Obj)
        conCtlKeyAlternate1.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.KeyAlternate1), Contact.Obj)
        conCtlKeyAlternate2.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.KeyAlternate2), Contact.Obj)
        conCtlKeyAlternate3.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.KeyAlternate3), Contact.Obj)
        conCtlKeyAlternate4.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.KeyAlternate4), Contact.Obj)
        conCtlKeyFinancial.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.KeyFinancial), Contact.Obj)
        conCtlKeyClassified.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.KeyClassifiedContact), Contact.Obj)
        conCtlKeyUnClassified.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.KeyUnclassifiedContact), Contact.Obj)
        ' Address key fields are looked up the same way, by AddressKey in AddressCollection.
        addrCtlKeyClassified.Address = DirectCast(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.KeyClassifiedAddress), Address.Obj)
        addrCtlKeyUnClassified.Address = DirectCast(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.KeyUnclassifiedAddress), Address.Obj)

        ' Document, voucher and shipping pickers follow as classified/unclassified pairs, each
        ' with a contact and an address.
        conCtlClassifiedDoc.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.ClassifiedDocumentContact), Contact.Obj)
        conCtlUnClassifiedDoc.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.UnclassifiedDocumentContact), Contact.Obj)
        addrCtlClassifiedDoc.Address = DirectCast(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.ClassifiedDocumentAddress), Address.Obj)
        addrCtlUnClassifiedDoc.Address = DirectCast(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.UnclassifiedDocumentAddress), Address.Obj)

        conCtlClassifiedVou.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.ClassifiedVoucherContact), Contact.Obj)
        conCtlUnClassifiedVou.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.UnclassifiedVoucherContact), Contact.Obj)
        addrCtlClassifiedVou.Address = DirectCast(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.ClassifiedVoucherAddress), Address.Obj)
        addrCtlUnClassifiedVou.Address = DirectCast(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.UnclassifiedVoucherAddress), Address.Obj)

        conCtlClassifiedShip.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.ClassifiedShippingContact), Contact.Obj)
        conCtlUnClassifiedShip.Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.UnclassifiedShippingContact), Contact.Obj)
        addrCtlClassifiedShip.Address = DirectCast(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.ClassifiedShippingAddress), Address.Obj)
        addrCtlUnClassifiedShip.Address = DirectCast(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.UnclassifiedShippingAddress), Address.Obj)

        ' The result is kept in a form-level field rather than a local, so it stays available
        ' after this handler returns.
        ReportRISObj = DirectCast(ReportRISCollection.FindObjectInCollection("RIS", CurrentItem.RIS), ReportRIS.Obj)
        ' When no report RIS matches, the labels are blanked so text from the previously selected
        ' row does not remain.
        If ReportRISObj Is Nothing Then
            lblReportRISName.Text = ""
            lblReportRISName2.Text = ""
            lblSimexLink.Text = ""
        Else
            lblReportRISName.Text = ReportRISObj.Name
            lblReportRISName2.Text = ReportRISObj.Name2
            lblSimexLink.Text = ReportRISObj.SimexLink
        End If

        ' This uses the same RIS value as the report lookup but searches the separate RIS list.
        ' The label is blanked on no match for the same reason as above.
        RISObj = DirectCast(RISCollection.FindObjectInCollection("RIS", CurrentItem.RIS), RIS.Obj)
        If RISObj Is Nothing Then
            lblXFinancialOrg.Text = ""
        Else
            lblXFinancialOrg.Text = RISObj.XFinancialOrginazation

        End If

        ' Setting Text here raises no Leave event, so showing a row writes nothing back. Values
        ' only return to the row through the Leave handlers below.
        txtContract.Text = CurrentItem.Contract
        txtCommercialFax1.Text = CurrentItem.CommercialFax1
        txtFax1Extension.Text = CurrentItem.Fax1Extension
        cboFax1Classification.Text = CurrentItem.Fax1Classification
        txtFTS1.Text = CurrentItem.FTS1
        txtCommercialFax2.Text = CurrentItem.CommercialFax2
        txtFax2Extension.Text = CurrentItem.Fax2Extension
        cboFax2Classification.Text = CurrentItem.Fax2Classification
        txtFTS2.Text = CurrentItem.FTS2
        txtFaxVerificationNumber.Text = CurrentItem.FaxVerificationNumber
        txtFaxVerificationExt.Text = CurrentItem.FaxVerificationExtension
        txtFTSVerification.Text = CurrentItem.FTSVerificationNumber
        txtFacilityNote.Text = CurrentItem.FacilityNote
        txtContractorNote.Text = CurrentItem.ContractorNote
        txtFinancialInfo.Text = CurrentItem.FinancialNote
        txtMailingInformation.Text = CurrentItem.MailNote
        txtShippingInfo.Text = CurrentItem.ShippingNote
        ' Shows the integer cost as its string form, which is the same form txtControl_Leave
        ' compares against.
        txtCost.Text = CStr(CurrentItem.NCOST_IN_C)

        ' This runs last, after every control has been filled, so a deleted row is still displayed
        ' in full, just disabled.
        EnableARControls(Not CurrentItem.IsDeleted)
    End Sub

    ''' <summary>
    ''' Writes a fax classification combo's text back to the current row when focus leaves it. The
    ''' sender's name, upper-cased on both sides, picks the field, so the match does not depend on
    ''' the letter case of the control name.
    ''' </summary>
    Private Sub cbo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFax2Classification.Leave, cboFax1Classification.Leave

        If (CurrentItem Is Nothing) Then Return

        ' CType to Combo: only the two fax combos are wired to this handler.
        Dim cbo As Combo = CType(sender, Combo)
        Select Case cbo.Name.ToUpper
            Case "cboFax1Classification".ToUpper
                ' The check compares against the unconverted text but stores it upper-cased. For
                ' example, text "ab" against a stored "AB" differs under binary comparison, so
                ' "AB" is written again.
                If CurrentItem.Fax1Classification <> cboFax1Classification.Text Then
                    CurrentItem.Fax1Classification = cboFax1Classification.Text.ToUpper
                End If
            Case "cboFax2Classification".ToUpper
                If CurrentItem.Fax2Classification <> cboFax2Classification.Text Then
                    CurrentItem.Fax2Classification = cboFax2Classification.Text.ToUpper
                End If
        End Select

        ' Rebinds on every leave, whether or not a value changed, so the grid row reflects the row
        ' object.
        Grid.Rebind()

    End Sub

    ''' <summary>
    ''' Shared Leave handler for the detail text boxes. When the box differs from the row's field,
    ''' the matching case stores the text upper-cased, writes the upper-cased text back into the
    ''' box, and repaints the box at once.
    ''' </summary>
    Private Sub txtControl_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContract.Leave, txtCommercialFax1.Leave, txtFTS1.Leave, txtCommercialFax2.Leave, _
                                                txtFax1Extension.Leave, txtFTS2.Leave, txtFax2Extension.Leave, txtFTSVerification.Leave, txtFaxVerificationNumber.Leave, _
                                                txtFaxVerificationExt.Leave, txtFacilityNote.Leave, txtContractorNote.Leave, txtMailingInformation.Leave, txtFinancialInfo.Leave, _
                                                txtShippingInfo.Leave, txtCost.Leave
        If CurrentItem Is Nothing Then
            Exit Sub
        End If

        ' Every control wired to this handler is cast to TextBox, so a control of another type
        ' added to the Handles list would make this cast throw.
        Dim txt As TextBox = CType(sender, TextBox)

        'Control level validation if any
        Select Case txt.Name.ToUpper
            Case "txtCommercialFax1".ToUpper
                ' Example: the row holds "A1" and the box holds "a1". Under binary comparison they
                ' differ, so the row gets "A1" and the box is rewritten as "A1".
                If CurrentItem.CommercialFax1 <> txtCommercialFax1.Text Then
                    CurrentItem.CommercialFax1 = txtCommercialFax1.Text.ToUpper
                    txtCommercialFax1.Text = txtCommercialFax1.Text.ToUpper
                    txtCommercialFax1.Refresh()
                End If
            Case "txtCommercialFax2".ToUpper
                If CurrentItem.CommercialFax2 <> txtCommercialFax2.Text Then
                    CurrentItem.CommercialFax2 = txtCommercialFax2.Text.ToUpper
                    txtCommercialFax2.Text = txtCommercialFax2.Text.ToUpper
                    txtCommercialFax2.Refresh()
                End If
            Case "txtContract".ToUpper
                If CurrentItem.Contract <> txtContract.Text Then
                    CurrentItem.Contract = txtContract.Text.ToUpper
                    txtContract.Text = txtContract.Text.ToUpper
                    txtContract.Refresh()
                End If
            Case "txtContractorNote".ToUpper
                If CurrentItem.ContractorNote <> txtContractorNote.Text Then
                    CurrentItem.ContractorNote = txtContractorNote.Text.ToUpper
                    txtContractorNote.Text = txtContractorNote.Text.ToUpper
                    txtContractorNote.Refresh()
                End If
            Case "txtCost".ToUpper
                ' Only the box side is trimmed. If the item holds 1500 and the box holds "1500 ",
                ' the strings match and nothing is written. The stored cost is an Integer, so the
                ' box must hold text that CInt accepts. Text that CInt rejects is replaced by the
                ' stored cost.
                If CStr(CurrentItem.NCOST_IN_C) <> txtCost.Text.Trim Then
                    ' Only the two conversion failures are caught. When CInt succeeds, the number
                    ' is stored but the box keeps the text as typed.
                    Try
                        CurrentItem.NCOST_IN_C = CInt(txtCost.Text)
                    Catch ex As InvalidCastException
                        txtCost.Text = CStr(CurrentItem.NCOST_IN_C)
                    Catch ex As OverflowException
                        txtCost.Text = CStr(CurrentItem.NCOST_IN_C)
                    End Try
                    ' Upper-casing changes nothing in digit text; this keeps the cost case in the
                    ' same shape as the other cases.
                    txtCost.Text = txtCost.Text.ToUpper
                    txtCost.Refresh()
                End If
            ' The four note fields follow the same compare, store-upper-cased and rewrite-box
            ' steps as the fax and contract fields.
            Case "txtFacilityNote".ToUpper
                If CurrentItem.FacilityNote <> txtFacilityNote.Text Then
                    CurrentItem.FacilityNote = txtFacilityNote.Text.ToUpper
                    txtFacilityNote.Text = txtFacilityNote.Text.ToUpper
                    txtFacilityNote.Refresh()
                End If
            Case "txtFax1Extension".ToUpper
                If CurrentItem.Fax1Extension <> txtFax1Extension.Text Then
                    CurrentItem.Fax1Extension = txtFax1Extension.Text.ToUpper
                    txtFax1Extension.Text = txtFax1Extension.Text.ToUpper
                    txtFax1Extension.Refresh()
                End If
            Case "txtFax2Extension".ToUpper
                If CurrentItem.Fax2Extension <> txtFax2Extension.Text Then
                    CurrentItem.Fax2Extension = txtFax2Extension.Text.ToUpper
                    txtFax2Extension.Text = txtFax2Extension.Text.ToUpper
                    txtFax2Extension.Refresh()
                End If
            Case "txtFaxVerificationExt".ToUpper
                If CurrentItem.FaxVerificationExtension <> txtFaxVerificationExt.Text Then
                    CurrentItem.FaxVerificationExtension = txtFaxVerificationExt.Text.ToUpper
                    txtFaxVerificationExt.Text = txtFaxVerificationExt.Text.ToUpper
                    txtFaxVerificationExt.Refresh()
                End If
            Case "txtFaxVerificationNumber".ToUpper
                If CurrentItem.FaxVerificationNumber <> txtFaxVerificationNumber.Text Then
                    CurrentItem.FaxVerificationNumber = txtFaxVerificationNumber.Text.ToUpper
                    txtFaxVerificationNumber.Text = txtFaxVerificationNumber.Text.ToUpper
                    txtFaxVerificationNumber.Refresh()
                End If
            Case "txtFinancialInfo".ToUpper
                If CurrentItem.FinancialNote <> txtFinancialInfo.Text Then
                    CurrentItem.FinancialNote = txtFinancialInfo.Text.ToUpper
                    txtFinancialInfo.Text = txtFinancialInfo.Text.ToUpper
                    txtFinancialInfo.Refresh()
                End If
            Case "txtFTS1".ToUpper
                If CurrentItem.FTS1 <> txtFTS1.Text Then
                    CurrentItem.FTS1 = txtFTS1.Text.ToUpper
                    txtFTS1.Text = txtFTS1.Text.ToUpper
                    txtFTS1.Refresh()
                End If
            Case "txtFTS2".ToUpper
                If CurrentItem.FTS2 <> txtFTS2.Text Then
                    CurrentItem.FTS2 = txtFTS2.Text.ToUpper
                    txtFTS2.Text = txtFTS2.Text.ToUpper
                    txtFTS2.Refresh()
                End If
            Case "txtFTSVerification".ToUpper
                If CurrentItem.FTSVerificationNumber <> txtFTSVerification.Text Then
                    CurrentItem.FTSVerificationNumber = txtFTSVerification.Text.ToUpper
                    txtFTSVerification.Text = txtFTSVerification.Text.ToUpper
                    txtFTSVerification.Refresh()
                End If
            Case "txtMailingInformation".ToUpper
                If CurrentItem.MailNote <> txtMailingInformation.Text Then
                    CurrentItem.MailNote = txtMailingInformation.Text.ToUpper
                    txtMailingInformation.Text = txtMailingInformation.Text.ToUpper
                    txtMailingInformation.Refresh()
                End If
            Case "txtShippingInfo".ToUpper
                If CurrentItem.ShippingNote <> txtShippingInfo.Text Then
                    CurrentItem.ShippingNote = txtShippingInfo.Text.ToUpper
                    txtShippingInfo.Text = txtShippingInfo.Text.ToUpper
                    txtShippingInfo.Refresh()
                End If
        End Select
        ' Runs after every case, including when nothing changed.
        Grid.Rebind()

    End Sub

    ''' <summary>
    ''' Shared handler for the eight address pickers' UpdateAddressKey event. The field to update is
    ''' chosen from the form's ActiveControl, not from the event, and the key is read from that
    ''' picker's AddressKey property rather than from pAddressKey.
    ''' </summary>
    Private Sub UpdateAddressKey(ByVal pAddressKey As Integer) Handles addrCtlKeyUnClassified.UpdateAddressKey, addrCtlKeyClassified.UpdateAddressKey, _
                                    addrCtlUnClassifiedDoc.UpdateAddressKey, addrCtlClassifiedDoc.UpdateAddressKey, _
                                    addrCtlUnClassifiedVou.UpdateAddressKey, addrCtlClassifiedVou.UpdateAddressKey, _
                                    addrCtlUnClassifiedShip.UpdateAddressKey, addrCtlClassifiedShip.UpdateAddressKey
        If CurrentItem Is Nothing Then Return
        ' If the active control is none of the eight pickers, no case matches and the row is left
        ' unchanged, though the grid is still rebound.
        Select Case Me.ActiveControl.Name.ToUpper
            Case "addrCtlClassifiedDoc".ToUpper
                ' Each case copies the picker's current AddressKey into the row field that
                ' Grid_RowChanged reads back for the same picker.
                CurrentItem.ClassifiedDocumentAddress = Me.addrCtlClassifiedDoc.AddressKey
            Case "addrCtlClassifiedShip".ToUpper
                CurrentItem.ClassifiedShippingAddress = Me.addrCtlClassifiedShip.AddressKey
            Case "addrCtlClassifiedVou".ToUpper
                CurrentItem.ClassifiedVoucherAddress = Me.addrCtlClassifiedVou.AddressKey
            Case "addrCtlKeyClassified".ToUpper
                CurrentItem.KeyClassifiedAddress = Me.addrCtlKeyClassified.AddressKey
            Case "addrCtlKeyUnClassified".ToUpper
                CurrentItem.KeyUnclassifiedAddress = Me.addrCtlKeyUnClassified.AddressKey
            Case "addrCtlUnClassifiedDoc".ToUpper
                CurrentItem.UnclassifiedDocumentAddress = Me.addrCtlUnClassifiedDoc.AddressKey
            Case "addrCtlUnClassifiedShip".ToUpper
                CurrentItem.UnclassifiedShippingAddress = Me.addrCtlUnClassifiedShip.AddressKey
            Case "addrCtlUnClassifiedVou".ToUpper
                CurrentItem.UnclassifiedVoucherAddress = Me.addrCtlUnClassifiedVou.AddressKey
        End Select

        ' Rebinds so the grid shows the row after the address key is stored.
        Grid.Rebind()
    End Sub

End Class
