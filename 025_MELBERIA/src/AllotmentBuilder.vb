''' <summary>
''' The Allotment Builder (ALLOTMENTBUILDER): the report screen of ReportForm fixed on report
''' A-107, whose procedure builds the allotment totals and reports them. Its title is the one
''' NS_TemplateForm.LogAction files under the AllotmentBuilder process, and ReportForm tells the
''' user "Allotment Builder Complete" when A-107 has run.
''' </summary>
Public Class AllotmentBuilder
    Inherits ReportForm

    Public Sub New()
        MyBase.New("A-107", My.Forms.mdiMain.Presentation.Errors, My.Forms.mdiMain.AppPath)
    End Sub

    Protected Overrides Sub InitGrid()
        MyBase.InitGrid()
        Me.Text = "Allotment Builder A-107"
        ' The same grid layout as a report run from the Run Report menu.
        Grid.GridName = "ReportIDParametersDisplay"
        Grid.FormName = "ReportIDDisplay"
        Grid.Rebind()
    End Sub

End Class
