' A user control that shows one address as text, as street and city/state/zip labels, and as
' envelope fields, with a combo box that lists addresses to pick from. Assigning Address redraws
' everything through InitLabels, and the Classified flag decides which envelope fields are shown
' and how tall the control is. Picking a combo row fills the text from that row's columns and
' stores the row's key. It then looks the address up in a separately loaded collection, assigns
' it, and raises UpdateAddressKey. InitializeAddressCombo must run before the combo has any rows
' to pick.
Imports BriraRel
Imports CyviLio
Imports NS_Utility
Imports LSInterface
Imports LSBase

Public Class AddressControl
    Public Event UpdateAddressKey(pAddressKey As Integer)
    ''' <summary>
    ''' The address currently shown; assign it through the Address property so the labels are
    ''' redrawn.
    ''' </summary>
    Private mvarAddress As Address.Obj
    ''' <summary>
    ''' Loaded once, on first read of AddressCollection, and used only to look up the picked key.
    ''' </summary>
    Private mvarAddressCollection As Address.Collection
    Private mvarAddressKey As Integer
    ''' <summary>
    ''' A separate collection with its own Refresh that feeds the combo's rows, so lookups and the
    ''' list come from two loads.
    ''' </summary>
    Private mvarComboAddresses As Address.Collection
    Private mvarClassification As Boolean
    Private mvarIsComboInitialized As Boolean

    Public Property Address As Address.Obj
        Get
            Return mvarAddress
        End Get
        Set(value As Address.Obj)
            ' Storing first matters, because InitLabels reads the new value back through the
            ' property.
            mvarAddress = value
            InitLabels()
        End Set
    End Property

    Private ReadOnly Property AddressCollection() As Address.Collection
        Get
            If mvarAddressCollection Is Nothing Then
                mvarAddressCollection = New Address.Collection
                With mvarAddressCollection
                    .Refresh()
                End With
            End If
            Return mvarAddressCollection
        End Get
    End Property

    Public Property AddressKey As Integer
        Get
            Return mvarAddressKey
        End Get
        Set(value As Integer)
            mvarAddressKey = value
        End Set
    End Property

    Private ReadOnly Property ComboAddresses() As Address.Collection
        Get
            If mvarComboAddresses Is Nothing Then
                mvarComboAddresses = New Address.Collection
                mvarComboAddresses.Refresh()
            End If

            Return mvarComboAddresses
        End Get
    End Property

    ''' <summary>
    ''' Builds the second address line and puts a comma after the city only when the city is not
    ''' blank, for example "Springfield", "IL", "62701" gives "Springfield, IL 62701", while a blank
    ''' city gives " IL 62701".
    ''' </summary>
    Private ReadOnly Property CityStateZipString() As String
        Get
            If Not Address Is Nothing Then
                With Address
                    If .City.Trim <> "" Then
                        Return .City.Trim & ", " & .StateCode.Trim & " " & .Zip.Trim
                    Else
                        Return .City.Trim & " " & .StateCode.Trim & " " & .Zip.Trim
                    End If
                End With
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Changing this alone does not change the layout, since only InitLabels reads it, so set it
    ''' before assigning Address or call InitLabels afterwards.
    ''' </summary>
    Public Property Classified As Boolean
        Get
            Return mvarClassification
        End Get
        Set(value As Boolean)
            mvarClassification = value
        End Set
    End Property

    Private Property IsComboInitialized As Boolean
        Get
            Return mvarIsComboInitialized
        End Get
        Set(value As Boolean)
            mvarIsComboInitialized = value
        End Set
    End Property

    ''' <summary>
    ''' Clears the text fields when there is no address (the combo text is left as it was),
    ''' otherwise fills them from the address. It then shows either the inner and outer envelope
    ''' fields or the unclassified one, and sizes the control to match.
    ''' </summary>
    Public Sub InitLabels()
        If Address Is Nothing Then
            txtAddress.Text = ""
            lblStreetAddress.Text = ""
            lblCityStateZip.Text = ""
            txtOuterEnvelope.Text = ""
            txtInnerEnvelope.Text = ""
            txtUnclassifiedEnvelope.Text = ""
        Else
            With Address
                cboAddress.Text = .AddressKey.ToString
                txtAddress.Text = .StreetAddress & ", " & CityStateZipString
                lblStreetAddress.Text = .StreetAddress
                lblCityStateZip.Text = CityStateZipString
                txtOuterEnvelope.Text = .OuterEnvelope.Trim
                txtInnerEnvelope.Text = .InnerEnvelope.Trim
                txtUnclassifiedEnvelope.Text = .UnclassifiedEnvelope.Trim
            End With
        End If
        If Classified Then
            lblInner.Visible = True
            txtInnerEnvelope.Visible = True
            lblOuter.Visible = True
            txtOuterEnvelope.Visible = True
            lblUnclassified.Visible = False
            txtUnclassifiedEnvelope.Visible = False
            ' The classified layout is 35 pixels taller (156 against 121) to fit a second envelope
            ' row.
            Me.Size = New System.Drawing.Size(472, 156)
        Else
            lblUnclassified.Visible = True
            txtUnclassifiedEnvelope.Visible = True
            lblInner.Visible = False
            txtInnerEnvelope.Visible = False
            lblOuter.Visible = False
            txtOuterEnvelope.Visible = False
            Me.Size = New System.Drawing.Size(472, 121)
        End If
    End Sub

    Public Sub InitializeAddressCombo()
        If Not IsComboInitialized Then
            With cboAddress
                ' The key column is listed first, so the sort on column 0 below orders rows by
                ' AddressKey.
                .InitializeCombo(Utility.APPLICATIONNAME, ComboAddresses, "AddressKey,StreetAddress,City,StateCode,Zip", "AddressKey")
                .Sort(0, C1.Win.C1List.SortDirEnum.Ascending)
            End With
            ' Set only after a successful setup, so later calls skip binding and sorting the combo
            ' again.
            IsComboInitialized = True
        End If
    End Sub

    Private Sub cboAddress_CloseUp() Handles cboAddress.CloseUp
        Dim mintCurrentRow As Integer

        ' SelectedIndex is -1 when the list closes with no row picked, and then nothing changes.
        mintCurrentRow = cboAddress.SelectedIndex
        If mintCurrentRow >= 0 Then
            ' Uses the same comma-after-city rule as CityStateZipString, built here from the
            ' combo's cell text.
            txtAddress.Text = cboAddress.Columns("StreetAddress").CellText(mintCurrentRow) & ", " & cboAddress.Columns("City").CellText(mintCurrentRow) & _
                                IIf(cboAddress.Columns("City").CellText(mintCurrentRow).Trim <> "", ", ", " ").ToString & cboAddress.Columns("StateCode").CellText(mintCurrentRow) & " " & _
                                cboAddress.Columns("Zip").CellText(mintCurrentRow)
            Try
                ' Order matters: the key is stored first, the lookup uses it, the Address setter
                ' redraws every label, and only then do listeners get the new key. CInt fails on
                ' blank or non-numeric cell text, which the general handler below catches.
                AddressKey = CInt(cboAddress.Columns("AddressKey").CellText(mintCurrentRow))
                Address = AddressCollection.FindObjectInCollection("AddressKey", AddressKey)
                RaiseEvent UpdateAddressKey(AddressKey)
            Catch mobjException As CyviLio.Obj
                ' Appends this assembly, class and method to the error's routing before it is
                ' thrown again.
                mobjException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
                                    System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
                                    System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' Keeps a form name that is already recorded and fills in this control's text only
                ' when it is blank.
                If mobjException.FormProducingError Is Nothing Or mobjException.FormProducingError = "" Then
                    mobjException.FormProducingError = Me.Text
                End If
                Throw (mobjException)
            Catch ex As Exception
                ' Any other failure is wrapped in a new error that carries the same routing
                ' details, the message and this control's text.
                Dim objException = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
                                                    System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
                                                    System.Reflection.MethodBase.GetCurrentMethod().Name,
                                                    "Unable to retrieve the address's identifier. Contact MELBERIA DBA",
                                                    Err.Description, Me.Text)
                Throw (objException)
            End Try
        End If
    End Sub

    Private Sub AddressControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
