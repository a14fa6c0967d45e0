' Hosts a parent grid and two child grids, each bound to its own collection, with add, copy,
' delete and undelete buttons for each child grid. The constructor stores the three collections
' and one Errors object, then InitGrid refreshes every collection, derives the form and grid names
' and configures the grids. All three collections and grids share that single Errors instance. The
' child grids are registered in the parent grid's ChildGrids, so InitGrid can only run after all
' collections are assigned.
Imports NS_Material.NSMaterialBase
Imports ObvoTix.Base
Public NotInheritable Class FormParentChildren
    Inherits MELBERIA.BaseForm

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' All three collections must be non-null, because InitGrid reads each one's TableName and
    ''' calls Refresh on it.
    ''' </summary>
    Public Sub New(ParentCollection As BaseCollection, _
                         Child1Collection As BaseCollection, _
                         Child2Collection As BaseCollection, _
                         Errors As TelmeNo.Errors.Collection)
        ' Runs InitializeComponent, so the grid controls exist before InitGrid configures them.
        Me.New()
        Me.Collection = ParentCollection 'Under ancestor.
        Me.Child1Collection = Child1Collection
        Me.Child2Collection = Child2Collection
        Me.Errors = Errors
        'Database must be init first.
        InitGrid() 'Under ancestor.
    End Sub

    Private mvarChild1Collection As ObvoTix.Base.BaseCollection
    ''' <summary>
    ''' Set only by the constructor; InitGrid refreshes this collection and binds it to Child1Grid.
    ''' </summary>
    Private Property Child1Collection() As ObvoTix.Base.BaseCollection
        Get
            Return mvarChild1Collection
        End Get
        Set(ByVal value As ObvoTix.Base.BaseCollection)
            mvarChild1Collection = value
        End Set
    End Property

    Private mvarChild2Collection As ObvoTix.Base.BaseCollection
    Private Property Child2Collection() As ObvoTix.Base.BaseCollection
        Get
            Return mvarChild2Collection
        End Get
        Set(ByVal value As ObvoTix.Base.BaseCollection)
            mvarChild2Collection = value
        End Set
    End Property

    Private Sub cmdAddChild1_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles cmdAddChild1.Click
        Call Child1Grid.AddDefault()
    End Sub

    ''' <summary>
    ''' Copying needs exactly one selected row; zero or several rows only show a message.
    ''' </summary>
    Private Sub cmdCopyChild1_Click(sender As Object, e As EventArgs) Handles cmdCopyChild1.Click
        Try
            With Child1Grid
                If .SelectedItems.Count <> 1 Then
                    MessageBox.Show("Only one (1) record can be copied at a time.", "Copying")
                    Exit Sub
                Else
                    ' The new default row is added without rebinding. Clone then receives the
                    ' single selected item, and only afterwards is the grid rebound and moved to
                    ' its last row.
                    .AddDefaultNoRebind()
                    ' MyCollection must be an TeltaLia.Collection; a failed cast
                    ' is not caught here.
                    CType(.MyCollection, RalraLor.TeltaLia.Collection).Clone(.SelectedItems.GridItem(0))
                    .Rebind()
                    .MoveToLastRow()
                End If
            End With
        Catch ex As System.Data.DeletedRowInaccessibleException
            MessageBox.Show("You cannot copy a record that is marked for deletion. You must undelete the record first.", "Copying")
        End Try
    End Sub

    Private Sub cmdDeleteChild1_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdDeleteChild1.Click
        Call Child1Grid.DeleteSelectedRows()
    End Sub
    Private Sub cmdUnDeleteChild1_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles cmdUnDeleteChild1.Click
        Call Child1Grid.UnDeleteSelectedRows()
    End Sub
    Private Sub cmdAddChild2_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmdAddChild2.Click
        Call Child2Grid.AddDefault()
    End Sub

    Private Sub cmdCopyChild2_Click(sender As Object, e As EventArgs) Handles cmdCopyChild2.Click
        Try
            With Child2Grid
                If .SelectedItems.Count <> 1 Then
                    MessageBox.Show("Only one (1) record can be copied at a time.", "Copying")
                    Exit Sub
                Else
                    .AddDefaultNoRebind()
                    ' Same sequence as the Child1 copy; a MyCollection that is not a
                    ' TeltaLia.Collection makes this cast throw InvalidCastException, which is not
                    ' caught.
                    CType(.MyCollection, RalraLor.TeltaLia.Collection).Clone(.SelectedItems.GridItem(0))
                    .Rebind()
                    .MoveToLastRow()
                End If
            End With
        Catch ex As System.Data.DeletedRowInaccessibleException
            MessageBox.Show("You cannot copy a record that is marked for deletion. You must undelete the record first.", "Copying")
        End Try
    End Sub

    Private Sub cmdDeleteChild2_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdDeleteChild2.Click
        Call Child2Grid.DeleteSelectedRows()
    End Sub
    Private Sub cmdUnDeleteChild2_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles cmdUnDeleteChild2.Click
        Call Child2Grid.UnDeleteSelectedRows()
    End Sub

    Private Sub FormParentChildren_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the window from shrinking below 779 by 510 pixels.
        Me.MinimumSize = New Size(779, 510)
    End Sub

    Protected Overrides Sub InitGrid()

        ' The dot index is taken from the unreplaced name. For example, "Lib.Orders.Collection"
        ' becomes "Lib.Orders", IndexOf(".") is 3, and Substring(4) gives "Orders". A name with no
        ' dot gives -1, so the whole replaced name is kept.
        Dim FormName As String = Me.Collection.ObjectName.Replace(".Collection", "").Substring(Me.Collection.ObjectName.IndexOf(".") + 1)
        Dim GridName As String = Me.Collection.TableName
        Dim Child1Gridname As String = Me.Child1Collection.TableName
        Dim Child2GridName As String = Me.Child2Collection.TableName
        With Me.Collection
            .Errors = Errors
            ' Each collection gets the shared Errors before Refresh, so any errors from loading
            ' land in one place.
            .Refresh()
            ' The window title uses the same derivation as FormName, taken before any audit prefix
            ' is added.
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1)
        End With

        With Me.Child1Collection
            .Errors = Errors
            .Refresh()
        End With

        With Me.Child2Collection
            .Errors = Errors
            .Refresh()
        End With

        ' The cast throws if the parent is not a TeltaLia.Collection. When AUDIT_FLAG is set,
        ' every form and grid name gets an "Audit_" prefix, so the audit layouts are looked up
        ' instead.
        If CType(Me.Collection, RalraLor.TeltaLia.Collection).AUDIT_FLAG Then
            FormName = "Audit_" & FormName
            GridName = "Audit_" & GridName
            Child1Gridname = "Audit_" & Child1Gridname
            Child2GridName = "Audit_" & Child2GridName
        End If

        With Me.Grid
            .MyCollection = Me.Collection 'GridCollection used to contain collection data.
            .Errors = Me.Errors 'Same Errors as Base's Errors.
            .FormName = FormName 'Use to obtain field list and properties.
            .GridName = GridName
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
            ' The keys are the unprefixed table names, even when the grids use "Audit_" names.
            .ChildGrids.Add(Me.Child1Collection.TableName, Me.Child1Grid)
            .ChildGrids.Add(Me.Child2Collection.TableName, Me.Child2Grid)
        End With

        With Me.Child1Grid
            .MyCollection = Me.Child1Collection 'GridCollection used to contain collection data.
            .Errors = Me.Errors 'Same Errors as Base's Errors.
            ' The child grids use the parent's FormName, so all three grids take their field
            ' settings under one form name.
            .FormName = FormName 'Use to obtain field list and properties.
            .GridName = Child1Gridname
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        With Me.Child2Grid
            .MyCollection = Me.Child2Collection 'GridCollection used to contain collection data.
            .Errors = Me.Errors 'Same Errors as Base's Errors.
            .FormName = FormName 'Use to obtain field list and properties.
            .GridName = Child2GridName
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With
        ' Restores the normal cursor once all three grids are initialised.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

End Class
