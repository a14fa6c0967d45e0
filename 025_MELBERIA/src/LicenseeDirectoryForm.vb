' A Windows form that shows the licensee directory record selected in a grid and lets the user
' edit its linked contacts, addresses and attention lines. When the grid row changes, the keys
' stored on the current record are looked up in address, contact and ReportRIS collections. Each
' collection is loaded with Refresh the first time it is read and then reused. The matching
' objects are pushed into the contact and address controls, and the ReportRIS names are shown in
' two labels. Edits flow back the other way: a control raises a key-update event or a text box
' loses focus, the handler writes the new key or upper-cased text onto the current record, and the
' grid is rebound.
Imports RalraLor

Public Class LicenseeDirectoryForm
    ''' <summary>
    ''' Each of these three collections is created on first read by its matching property and then
    ''' kept for the life of the form, so later row changes reuse it instead of reloading it.
    ''' </summary>
    Private mvarAddressCollection As Address.Collection
    Private mvarContactCollection As Contact.Collection
    Private mvarReportRISCollection As ReportRIS.Collection
    ''' <summary>
    ''' Holds the ReportRIS lookup for the most recent row change; it is only read inside
    ''' Grid_RowChanged.
    ''' </summary>
    Private ReportRISObj As ReportRIS.Obj

    ''' <summary>
    ''' Collection and Errors are stored before InitGrid runs. The lazy collection properties copy
    ''' Errors when they are first read, so it must already be set by the time any row change
    ''' reaches them.
    ''' </summary>
    Public Sub New(ByVal Collection As ObvoTix.Base.BaseCollection, ByVal Errors As TelmeNo.Errors.Collection)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Collection = Collection
        Me.Errors = Errors

        'Initialize the Grid
        InitGrid()

    End Sub

    Private ReadOnly Property AddressCollection() As Address.Collection
        Get
            ' Built and refreshed only on the first read. Later reads return the same instance
            ' without calling Refresh again.
            If IsNothing(mvarAddressCollection) Then
                mvarAddressCollection = New Address.Collection
                With mvarAddressCollection
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarAddressCollection
        End Get
    End Property

    Private ReadOnly Property ContactCollection() As Contact.Collection
        Get
            If IsNothing(mvarContactCollection) Then
                mvarContactCollection = New Contact.Collection
                With mvarContactCollection
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarContactCollection
        End Get
    End Property

    ''' <summary>
    ''' The grid's current row, cast to a licensee directory object. Every handler below checks it
    ''' for Nothing before touching the record, so an empty grid leaves the controls as they are.
    ''' </summary>
    Private ReadOnly Property CurrentItem() As LicenseeDirectory.Obj
        Get
            Return Grid.CurrentItem
        End Get
    End Property

    Private ReadOnly Property ReportRISCollection() As ReportRIS.Collection
        Get
            If IsNothing(mvarReportRISCollection) Then
                mvarReportRISCollection = New ReportRIS.Collection
                With mvarReportRISCollection
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarReportRISCollection
        End Get
    End Property

    ''' <summary>
    ''' Switches every contact frame and address group together with one flag, so a row is either
    ''' fully editable or fully locked.
    ''' </summary>
    Private Sub EnableARControls(ByVal pEnable As Boolean)

        'Contact controls
        fraBusinessContact.Enabled = pEnable
        fraPrimaryTech.Enabled = pEnable
        fraAlternateTech.Enabled = pEnable

        'Address controls
        grpContact1.Enabled = pEnable
        grpAddress1.Enabled = pEnable
        grpContact2.Enabled = pEnable
        grpAddress2.Enabled = pEnable
        grpContact3.Enabled = pEnable
        grpAddress3.Enabled = pEnable
        grpShippingContact.Enabled = pEnable
        grpShippingAddr.Enabled = pEnable

    End Sub

    ''' <summary>
    ''' Runs the base grid setup first, then prepares the combo lists of all seven contact controls
    ''' and four address controls before any row can be shown in them.
    ''' </summary>
    Protected Overrides Sub InitGrid()
        MyBase.InitGrid()

        'Initialize All Controls
        'Contact Controls
        conCtlBusinessCon.InitializeContactCombo()
        conCtlPrimaryTech.InitializeContactCombo()
        conCtlAlternateTech.InitializeContactCombo()

        'Address Controls
        conCtlCon1.InitializeContactCombo()
        conCtlCon2.InitializeContactCombo()
        conCtlCon3.InitializeContactCombo()
        conCtlShippingCon.InitializeContactCombo()

        addrCtlAddr1.InitializeAddressCombo()
        addrCtlAddr2.InitializeAddressCombo()
        addrCtlAddr3.InitializeAddressCombo()
        addrCtlShippingAddr.InitializeAddressCombo()
    End Sub

    ''' <summary>
    ''' Stops the form from being resized below 805 by 624. It sets Classified to False on all four
    ''' address controls and opens help at the "Licensee Directory" keyword index entry.
    ''' </summary>
    Private Sub LicenseeDirectoryForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim pSize As Size

        pSize.Width = 805
        pSize.Height = 624

        MinimumSize = pSize

        addrCtlAddr1.Classified = False
        addrCtlAddr2.Classified = False
        addrCtlAddr3.Classified = False
        addrCtlShippingAddr.Classified = False

        'Set Help File Information
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Licensee Directory")
    End Sub

    Private Sub Grid_RowChanged() Handles Grid.RowChanged
        ' Runs only when a row is selected; with no current item the controls keep showing
        ' whatever they last held.
        If Not CurrentItem Is Nothing Then

            'Contact Controls 
            conCtlBusinessCon.Contact = CType(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.BusinessContact), Contact.Obj)
            conCtlPrimaryTech.Contact = CType(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.PrimaryTechnician), Contact.Obj)
            conCtlAlternateTech.Contact = CType(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.AlternateTechnician), Contact.Obj)

            'Address Controls
            'Address Contact/Address 1
            conCtlCon1.Contact = CType(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.Contact1), Contact.Obj)
            addrCtlAddr1.Address = CType(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.Address1), Address.Obj)

            'Address Contact/Address 2
            conCtlCon2.Contact = CType(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.Contact2), Contact.Obj)
            addrCtlAddr2.Address = CType(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.Address2), Address.Obj)

            'Address Contact/Address 3
            conCtlCon3.Contact = CType(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.Contact3), Contact.Obj)
            addrCtlAddr3.Address = CType(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.Address3), Address.Obj)

            'Address Contact/Address Ship 
            conCtlShippingCon.Contact = CType(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.ContactShippingContact), Contact.Obj)
            addrCtlShippingAddr.Address = CType(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.ContactShippingAddress), Address.Obj)

            ' When no ReportRIS entry matches the record's RIS value, both labels are blanked so
            ' names from the previously selected row do not linger.
            ReportRISObj = CType(ReportRISCollection.FindObjectInCollection("RIS", CurrentItem.RIS), ReportRIS.Obj)

            If ReportRISObj Is Nothing Then
                lblReportRISName.Text = ""
                lblReportRISName2.Text = ""
            Else
                lblReportRISName.Text = ReportRISObj.Name
                lblReportRISName2.Text = ReportRISObj.Name2
            End If

            'Attention Addresses 
            txtAttentionAddr1.Text = CurrentItem.AttentionAddress1
            txtAttentionAddr2.Text = CurrentItem.AttentionAddress2
            txtAttentionAddr3.Text = CurrentItem.AttentionAddress3
            'Attention Shipping Address
            txtAttentionShip.Text = CurrentItem.AttentionShippingAddress

            ' Deleted records are shown but locked, because every edit group is disabled for them.
            EnableARControls(Not CurrentItem.IsDeleted)
        End If
    End Sub

    Private Sub AttentionAddr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAttentionAddr1.Leave, txtAttentionAddr2.Leave, txtAttentionAddr3.Leave, txtAttentionShip.Leave
        If Not CurrentItem Is Nothing Then
            ' The sender's control name is upper-cased before matching, so one handler serves all
            ' four attention boxes regardless of the case used in the designer.
            Select Case CType(sender, TextBox).Name.ToUpper
                Case "TXTATTENTIONADDR1"
                    'Attention Addresses 
                    If CurrentItem.AttentionAddress1 <> txtAttentionAddr1.Text Then
                        CurrentItem.AttentionAddress1 = txtAttentionAddr1.Text.ToUpper
                        txtAttentionAddr1.Text = txtAttentionAddr1.Text.ToUpper
                        txtAttentionAddr1.Refresh()
                    End If
                Case "TXTATTENTIONADDR2"
                    'Attention Addresses 
                    If CurrentItem.AttentionAddress2 <> txtAttentionAddr2.Text Then
                        CurrentItem.AttentionAddress2 = txtAttentionAddr2.Text.ToUpper
                        txtAttentionAddr2.Text = txtAttentionAddr2.Text.ToUpper
                        txtAttentionAddr2.Refresh()
                    End If
                Case "TXTATTENTIONADDR3"
                    'Attention Addresses 
                    If CurrentItem.AttentionAddress3 <> txtAttentionAddr3.Text Then
                        CurrentItem.AttentionAddress3 = txtAttentionAddr3.Text.ToUpper
                        txtAttentionAddr3.Text = txtAttentionAddr3.Text.ToUpper
                        txtAttentionAddr3.Refresh()
                    End If
                Case "TXTATTENTIONSHIP"
                    If CurrentItem.AttentionShippingAddress <> txtAttentionShip.Text Then
                        CurrentItem.AttentionShippingAddress = txtAttentionShip.Text.ToUpper
                        'Attention Shipping Address
                        txtAttentionShip.Text = txtAttentionShip.Text.ToUpper
                        txtAttentionShip.Refresh()
                    End If
            End Select
            ' The grid is rebound on every leave event that has a current item, even when no value
            ' changed.
            Grid.Rebind()
        End If
    End Sub

    ''' <summary>
    ''' The pAddressKey argument is ignored. The new key is read from whichever address control
    ''' currently has focus. If the raising control is not the active one, no branch matches and the
    ''' grid is only rebound.
    ''' </summary>
    Private Sub UpdateAddressKey(ByVal pAddressKey As Integer) Handles addrCtlAddr1.UpdateAddressKey, addrCtlAddr2.UpdateAddressKey, addrCtlAddr3.UpdateAddressKey, addrCtlShippingAddr.UpdateAddressKey
        'Change based on active control.
        If Not CurrentItem Is Nothing Then
            Select Case Me.ActiveControl.Name.ToUpper
                Case "ADDRCTLADDR1"
                    CurrentItem.Address1 = addrCtlAddr1.AddressKey
                Case "ADDRCTLADDR2"
                    CurrentItem.Address2 = addrCtlAddr2.AddressKey
                Case "ADDRCTLADDR3"
                    CurrentItem.Address3 = addrCtlAddr3.AddressKey
                Case "ADDRCTLSHIPPINGADDR"
                    CurrentItem.ContactShippingAddress = addrCtlShippingAddr.AddressKey
            End Select
            Grid.Rebind()
        End If
    End Sub

    ''' <summary>
    ''' This handler follows the same pattern for all seven contact controls. The passed pContactKey
    ''' is not used, and the focused control's ContactKey is copied onto the matching field of the
    ''' record.
    ''' </summary>
    Private Sub UpdateContactKey(ByVal pContactKey As Integer) Handles conCtlBusinessCon.UpdateContactKey, conCtlPrimaryTech.UpdateContactKey, conCtlAlternateTech.UpdateContactKey, conCtlCon1.UpdateContactKey, conCtlCon2.UpdateContactKey, conCtlCon3.UpdateContactKey, conCtlShippingCon.UpdateContactKey

        'Change based on active control.
        If Not CurrentItem Is Nothing Then
            Select Case Me.ActiveControl.Name.ToUpper
                Case "CONCTLBUSINESSCON"
                    CurrentItem.BusinessContact = conCtlBusinessCon.ContactKey
                Case "CONCTLPRIMARYTECH"
                    CurrentItem.PrimaryTechnician = conCtlPrimaryTech.ContactKey
                Case "CONCTLALTERNATETECH"
                    CurrentItem.AlternateTechnician = conCtlAlternateTech.ContactKey
                Case "CONCTLCON1"
                    CurrentItem.Contact1 = conCtlCon1.ContactKey
                Case "CONCTLCON2"
                    CurrentItem.Contact2 = conCtlCon2.ContactKey
                Case "CONCTLCON3"
                    CurrentItem.Contact3 = conCtlCon3.ContactKey
                Case "CONCTLSHIPPINGCON"
                    CurrentItem.ContactShippingContact = conCtlShippingCon.ContactKey
            End Select
            ' Rebinding refreshes the grid row so the changed contact key is visible straight
            ' away.
            Grid.Rebind()
        End If
    End Sub

End Class
