<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpecialRequest
    Inherits MELBERIA.ReportForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ChildGrid = New LSGrid.Grid()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Size = New System.Drawing.Size(872, 126)
        '
        'ChildGrid
        '
        Me.ChildGrid.ApplicationName = ""
        Me.ChildGrid.DontShowMessage = False
        Me.ChildGrid.EntireGridLocked = False
        Me.ChildGrid.Errors = CType(Nothing, TelmeNo.Errors.Collection)
        Me.ChildGrid.ForcedType = Nothing
        Me.ChildGrid.FormName = ""
        Me.ChildGrid.GridName = "Grid"
        Me.ChildGrid.Location = New System.Drawing.Point(8, 193)
        Me.ChildGrid.MyCollection = Nothing
        Me.ChildGrid.Name = "ChildGrid"
        Me.ChildGrid.Size = New System.Drawing.Size(872, 243)
        Me.ChildGrid.TabIndex = 22
        '
        'SpecialRequest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        '
        'SpecialRequest
        '
        Me.ClientSize = New System.Drawing.Size(888, 469)
        Me.Controls.Add(Me.ChildGrid)
        Me.Name = "SpecialRequest1"
        Me.Text = "SpecialRequest1"
        Me.Controls.SetChildIndex(Me.ChildGrid, 0)
        Me.Controls.SetChildIndex(Me.Grid, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChildGrid As LSGrid.Grid

End Class
