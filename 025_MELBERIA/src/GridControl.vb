''' <summary>
''' Wraps a label and an LSGrid.Grid behind two properties, and turns the Add, Delete and Undelete
''' button clicks into calls to overridable methods that act on the grid.
''' </summary>
Public Class GridControl

    Public Property GCText() As String
        Get
            Return GCLabel.Text
        End Get
        Set(ByVal value As String)
            GCLabel.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The setter only replaces the Grid1 reference, and the three row actions below read the grid
    ''' through this property.
    ''' </summary>
    Public Property GCGrid() As LSGrid.Grid
        Get
            Return Grid1
        End Get
        Set(ByVal value As LSGrid.Grid)
            Grid1 = value
        End Set
    End Property

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        AddClick()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        DeleteClick()
    End Sub

    Private Sub cmdUndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndelete.Click
        UnDeleteClick()
    End Sub

    ''' <summary>
    ''' Overriding these methods changes what the buttons do without rewiring the click handlers.
    ''' </summary>
    Protected Overridable Sub AddClick()
        GCGrid.AddDefault()
    End Sub

    Protected Overridable Sub DeleteClick()
        GCGrid.DeleteSelectedRows()
    End Sub

    Protected Overridable Sub UnDeleteClick()
        GCGrid.UnDeleteSelectedRows()
    End Sub

End Class
