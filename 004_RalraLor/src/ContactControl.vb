' A user control that shows one contact's name, phones, job title, fax and email, and lets the
' user pick a different contact from a dropdown combo. InitializeContactCombo binds the combo once
' to a lazily loaded contact collection. Closing the combo on a row reads that row's key into
' ContactKey and looks the contact up in a second, separately loaded collection. Assigning Contact
' repaints the labels, and UpdateContactKey is then raised. Assigning Contact or ContactKey from
' outside does not raise the event.
Option Explicit On
Option Strict On

Imports LSBase
Imports CyviLio
Imports CyviLio.CyviLio
Imports System.Reflection.MethodBase
Imports System.Reflection.Assembly
Imports NS_Utility.Utility

Partial Public Class ContactControl

    ''' <summary>
    ''' Raised only from cboContact_CloseUp, after the selected row's key has been parsed and its
    ''' contact looked up.
    ''' </summary>
    Public Event UpdateContactKey(ByVal pContactKey As Integer)

    Private mvarComboContacts As Contact.Collection
#Region " Properties"

    ''' <summary>
    ''' Built and refreshed on first access, then cached; this instance is separate from
    ''' ContactCollection.
    ''' </summary>
    Private ReadOnly Property ComboContacts() As Contact.Collection
        Get
            If mvarComboContacts Is Nothing Then
                mvarComboContacts = New Contact.Collection
                mvarComboContacts.Refresh()
            End If
            Return mvarComboContacts
        End Get
    End Property

    Private mvarContact As Contact.Obj
    Public Property Contact() As Contact.Obj
        Get
            Return mvarContact
        End Get
        Set(ByVal Value As Contact.Obj)
            ' Any assignment repaints the labels through InitLabels, so assigning Nothing blanks
            ' them.
            mvarContact = Value
            InitLabels()
        End Set
    End Property

    Private mvarContactCollection As Contact.Collection
    ''' <summary>
    ''' Used only to resolve a key chosen in the combo back to a Contact.Obj; it loads on first use.
    ''' </summary>
    Private ReadOnly Property ContactCollection() As Contact.Collection
        Get
            If mvarContactCollection Is Nothing Then
                mvarContactCollection = New Contact.Collection
                With mvarContactCollection
                    .Refresh()
                End With
            End If
            Return mvarContactCollection
        End Get
    End Property

    Private mvarContactKey As Integer
    ''' <summary>
    ''' Setting this alone does not change Contact or raise UpdateContactKey.
    ''' </summary>
    Public Property ContactKey() As Integer
        Get
            Return mvarContactKey
        End Get
        Set(ByVal value As Integer)
            mvarContactKey = value
        End Set
    End Property

    Private mvarIsComboInitialized As Boolean
    Private Property IsComboInitialized() As Boolean
        Get
            Return mvarIsComboInitialized
        End Get
        Set(ByVal value As Boolean)
            mvarIsComboInitialized = value
        End Set
    End Property

    ''' <summary>
    ''' Example: "Smith", "Ann", "B" gives "Smith, Ann B". An empty last name drops the comma,
    ''' giving " Ann B". An empty middle initial leaves a trailing space.
    ''' </summary>
    Private ReadOnly Property NameString() As String
        Get
            If Not Contact Is Nothing Then
                With Contact
                    If .LastName.Trim <> "" Then
                        Return .LastName.Trim & ", " & .FirstName.Trim & " " & .MiddleInitial.Trim
                    Else
                        Return .LastName.Trim & " " & .FirstName.Trim & " " & .MiddleInitial.Trim
                    End If
                End With
            Else
                Return ""
            End If
        End Get
    End Property
#End Region
#Region " Protected Methods"

    Public Sub InitLabels()
        ' The combo text is left as it was, while every other field is blanked.
        If Contact Is Nothing Then
            txtContact.Text = ""
            lblCommercialPhone.Text = ""
            lblFTSPhone.Text = ""
            lblJobTitle.Text = ""
            lblFaxNumber.Text = ""
            lblEmail.Text = ""
        Else
            With Contact
                txtContact.Text = NameString
                cboContact.Text = .ContactKey.ToString
                lblCommercialPhone.Text = .CommercialPhone.Trim
                lblFTSPhone.Text = .FTSPhone.Trim
                lblJobTitle.Text = .JobTitle.Trim
                lblFaxNumber.Text = .Fax.Trim
                lblEmail.Text = .Email.Trim
            End With
        End If
    End Sub
#End Region
#Region " Events"

    Public Sub InitializeContactCombo()
        ' The flag makes repeated calls do nothing, so the combo is bound and sorted only once per
        ' control.
        If Not IsComboInitialized Then

            With cboContact
                .InitializeCombo(APPLICATIONNAME, ComboContacts, "ContactKey,LastName,FirstName,MiddleInitial", "ContactKey")
                ' Sorts ascending on column 1, which is LastName when the field list above is
                ' counted from zero.
                .Sort(1, C1.Win.C1List.SortDirEnum.Ascending)

            End With
            IsComboInitialized = True
        End If
    End Sub

    Private Sub cboContact_CloseUp() Handles cboContact.CloseUp

        Dim index As Integer = cboContact.SelectedIndex
        ' SelectedIndex is -1 when the list closes with no row selected, and nothing changes then.
        If index > -1 Then
            ' The middle initial is appended only when non-empty, so "Smith", "Ann", "" gives
            ' "Smith, Ann". This is set before the Try, so it stays even if the lookup fails.
            Me.txtContact.Text = cboContact.Columns("LastName").CellText(index) & ", " & cboContact.Columns("FirstName").CellText(index) & CStr(IIf(cboContact.Columns("MiddleInitial").CellText(index) <> "", " " & cboContact.Columns("MiddleInitial").CellText(index), ""))
            Try
                Me.ContactKey = CInt(cboContact.Columns("ContactKey").CellText(index))
                ' Assigning Contact runs InitLabels, which replaces the text just set with
                ' NameString.
                Contact = DirectCast(ContactCollection.FindObjectInCollection("ContactKey", ContactKey), Contact.Obj)
                RaiseEvent UpdateContactKey(Me.ContactKey)

            Catch ex As CyviLio.Obj
                ' Routing details are added, and the form name is filled in only when missing,
                ' before the error is rethrown unchanged.
                ex.AddRouting(GetExecutingAssembly.GetName.Name, GetCurrentMethod.DeclaringType.Name, GetCurrentMethod.Name)
                If ex.FormProducingError Is Nothing Or ex.FormProducingError = "" Then ex.FormProducingError = Me.Text
                Throw ex
            Catch ex As Exception
                ' Any other failure, such as key text that CInt cannot convert, is wrapped in a
                ' CyviLio.Obj with this control's Text as the form name.
                Throw New CyviLio.Obj(GetExecutingAssembly.GetName.Name, GetCurrentMethod.DeclaringType.Name, GetCurrentMethod.Name, "Unable to retrieve the contact's identifier. Contact MELBERIA DBA", Err.Description, Me.Text)
            End Try

        End If
    End Sub

#End Region
End Class
