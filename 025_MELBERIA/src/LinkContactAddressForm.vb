' Links contacts to addresses. Each grid row holds a contact key and an address key, and selecting
' a row loads the matching contact and address into two picker controls. When the user changes
' either picker, its event writes the new key back into the current row and rebinds the grid. The
' full contact and address lists are each loaded once, on first use, and searched by key on every
' row change.
Imports LSBase
Imports TelmeNo
Imports RalraLor

Public Class LinkContactAddressForm
    Public Sub New(Collection As Base.BaseCollection, Errors As Errors.Collection)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Collection = Collection
        Me.Errors = Errors
        InitGrid()

    End Sub

    Private mvarAddressCollection As Address.Collection
    ''' <summary>
    ''' Created and refreshed on first read, then reused for every later row change; it shares the
    ''' form's Errors object.
    ''' </summary>
    Private ReadOnly Property AddressCollection As Address.Collection
        Get
            If mvarAddressCollection Is Nothing Then
                mvarAddressCollection = New Address.Collection
                With mvarAddressCollection
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarAddressCollection
        End Get
    End Property

    Private mvarContactCollection As Contact.Collection
    ''' <summary>
    ''' Loaded lazily like AddressCollection, with the same Errors object.
    ''' </summary>
    Private ReadOnly Property ContactCollection As Contact.Collection
        Get
            If mvarContactCollection Is Nothing Then
                mvarContactCollection = New Contact.Collection
                With mvarContactCollection
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarContactCollection
        End Get
    End Property

    Private ReadOnly Property CurrentItem As LinkContactAddress.Obj
        Get
            ' The handlers below guard against this returning Nothing when the grid has no current
            ' item.
            Return CType(Grid.CurrentItem, LinkContactAddress.Obj)
        End Get
    End Property

    Private Sub EnableARControls(ByVal pEnable As Boolean)

        ctlContact.Enabled = pEnable
        ctlAddress.Enabled = pEnable

    End Sub


    Protected Overrides Sub InitGrid()

        MyBase.InitGrid()
        ctlContact.InitializeContactCombo()
        ctlAddress.InitializeAddressCombo()

    End Sub

    Private Sub LinkContactAddressForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.MinimumSize = New Size(749, 572)

        ctlAddress.Classified = False

        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Link Contact Address")

    End Sub

    Private Sub Grid_RowChanged() Handles Grid.RowChanged

        If CurrentItem IsNot Nothing Then
            ctlContact.Contact = CType(ContactCollection.FindObjectInCollection("ContactKey", CurrentItem.ContactKey), Contact.Obj)
            ctlAddress.Address = CType(AddressCollection.FindObjectInCollection("AddressKey", CurrentItem.AddressKey), Address.Obj)
            ' Rows marked deleted still show their contact and address, but both pickers are
            ' disabled so the keys cannot be changed.
            EnableARControls(Not CurrentItem.IsDeleted)
        End If

    End Sub

    Private Sub UpdateAddressKey(pAddressKey As Integer) Handles ctlAddress.UpdateAddressKey

        If CurrentItem IsNot Nothing Then
            ' The key is read from the control, not from the event argument.
            CurrentItem.AddressKey = ctlAddress.AddressKey
            Grid.Rebind()
        End If

    End Sub

    Private Sub UpdateContactKey(pContactKey As Integer) Handles ctlContact.UpdateContactKey

        If CurrentItem IsNot Nothing Then
            CurrentItem.ContactKey = ctlContact.ContactKey
            Grid.Rebind()
        End If

    End Sub

End Class
