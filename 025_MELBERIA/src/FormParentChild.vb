' Shows a parent grid above a linked child grid for two collections that share one error
' collection, and lets the user add, copy, delete and undelete child rows. The three-argument
' constructor stores the collections and errors, then calls InitGrid. InitGrid refreshes both
' collections, derives the window title and the grid names, and registers the child grid with the
' parent grid. The buttons act only on the child grid. Each title change also resets the help
' keyword.
Partial Public NotInheritable Class FormParentChild
    Inherits BaseForm
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ByVal ParentCollection As ObvoTix.Base.BaseCollection, ByVal ChildCollection As ObvoTix.Base.BaseCollection, ByVal Errors As TelmeNo.Errors.Collection)
        ' MyClass.New runs the parameterless constructor, so InitializeComponent creates the grids
        ' before InitGrid uses them. The three properties must be set first, because InitGrid
        ' reads them.
        MyClass.New()
        Me.Collection = ParentCollection
        Me.ChildCollection = ChildCollection
        Me.Errors = Errors
        InitGrid()
    End Sub

    Private mvarChildCollection As ObvoTix.Base.BaseCollection
    Private Property ChildCollection() As ObvoTix.Base.BaseCollection
        Get
            Return mvarChildCollection
        End Get
        Set(ByVal Value As ObvoTix.Base.BaseCollection)
            mvarChildCollection = Value
        End Set
    End Property

    Private Sub cmdAddChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddChild.Click
        ChildGrid.AddDefault()
    End Sub

    Private Sub cmdCopyChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyChild.Click
        Try
            With ChildGrid
                ' Copying needs exactly one source row, so zero or several selected rows show a
                ' message and change nothing.
                If .SelectedItems.Count <> 1 Then
                    MessageBox.Show("Only one (1) record can be copied at a time.", "Copying")
                    Exit Sub
                End If

                ' A default row is added without rebinding, and the collection's Clone is then
                ' passed the selected item. A single Rebind afterwards shows the result, and the
                ' view moves to the last row.
                .AddDefaultNoRebind()
                DirectCast(.MyCollection, RalraLor.TeltaLia.Collection).Clone(DirectCast(.SelectedItems.GridItem(0), RalraLor.TeltaLia.Obj))
                .Rebind()
                .MoveToLastRow()
            End With
        Catch ex As DeletedRowInaccessibleException
            MessageBox.Show("You cannot copy a record that is marked for deletion. You must undelete the record first.", "Copying")
        End Try

    End Sub

    Private Sub cmdDeleteChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteChild.Click
        ChildGrid.DeleteSelectedRows()
    End Sub

    Private Sub cmdUnDeleteChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnDeleteChild.Click
        ChildGrid.UnDeleteSelectedRows()
    End Sub

    Private Sub FormParentChild_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MinimumSize = New System.Drawing.Size(779, 424)
    End Sub

    Protected Overrides Sub InitGrid()
        Dim FormName As String
        Dim ParentName As String = Collection.ObjectName
        ParentName = ParentName.Replace(".Collection", "")
        ' The index comes from the trimmed name. With "NS_X.Foo.Collection", the trim
        ' gives "NS_X.Foo", IndexOf is 4, and "Foo" remains. With no dot, IndexOf is -1 and the
        ' whole name is kept.
        ParentName = ParentName.Substring(ParentName.IndexOf(".") + 1)

        FormName = ParentName
        Dim GridName As String = Collection.TableName
        Dim ChildGridName As String = ChildCollection.TableName

        With Collection
            .Errors = Errors
            .Refresh()
            Me.Text = .ObjectName
            Me.Text = Me.Text.Replace(".Collection", "")
            ' The title goes through the same trimming as ParentName, so before any audit prefix
            ' it equals FormName.
            Me.Text = Me.Text.Substring(Me.Text.IndexOf(".") + 1)
        End With

        With ChildCollection
            .Errors = Errors
            .Refresh()
        End With

        ' When the parent's audit flag is set, all three names get the prefix. For example, "Foo"
        ' becomes "Audit_Foo".
        If CType(Collection, RalraLor.TeltaLia.Collection).AUDIT_FLAG = True Then
            FormName = "Audit_" & FormName
            GridName = "Audit_" & GridName
            ChildGridName = "Audit_" & ChildGridName
        End If

        With Grid
            .MyCollection = Collection
            .Errors = Errors
            .FormName = FormName
            .GridName = GridName
            Call .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
            ' The child grid is keyed by the unprefixed child table name, even in audit mode.
            .ChildGrids.Add(ChildCollection.TableName, ChildGrid)
        End With

        With ChildGrid
            .MyCollection = ChildCollection
            .Errors = Errors
            ' Both grids get the same FormName; only GridName differs between them.
            .FormName = FormName
            .GridName = ChildGridName
            Call .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub FormParentChild_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        ' This runs on every title change, including the one made in InitGrid, so the
        ' keyword-index help always follows the current title.
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, Me.Text)
    End Sub
End Class
