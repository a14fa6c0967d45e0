Imports ObvoTix.Base
Imports TelmeNo.Errors
Imports LSInterface
Imports System.IO

''' <summary>
''' Form that shows runs in a grid and opens the XML import file recorded for the one row the user
''' selects.
''' </summary>
Public Class DataLogReceiptForm
    Inherits MELBERIA.BaseForm

    ''' <summary>
    ''' Stores the collection and error list passed in, then sets up the grid once both fields are
    ''' assigned.
    ''' </summary>
    Public Sub New(ByVal Collection As BaseCollection, ByVal Errors As TelmeNo.Errors.Collection)
        MyBase.New()
        InitializeComponent()
        Me.Collection = Collection
        Me.Errors = Errors
        InitGrid()
    End Sub

    Protected Overrides Sub LoadForm()
        MyBase.LoadForm()
        ' Keeps the window from being resized below 749 by 422 pixels.
        Me.MinimumSize = New Size(749, 422)

    End Sub

    Private Sub btnViewXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewXML.Click
        ' Exactly one selected row is required; zero or several rows only show a message, and
        ' nothing is opened.
        If Me.Grid.SelectedItems.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("One row MUST be selected", "View")
        ElseIf Me.Grid.SelectedItems.Count > 1 Then
            System.Windows.Forms.MessageBox.Show("Only one row MAY be selected", "View")
        Else
            Dim lsFullPath As String
            Dim lsPath As String
            Dim lsKey As String = "XMLImportPath"
            Dim lsValue As String
            Dim lrRequest As New LSInterface.ReportRequest("Get_GlobalParameter")

            Cursor = Cursors.WaitCursor

            lsValue = ""
            With lrRequest
                .ProcedureName = "Get_GlobalParameter"
                .Parameters.Add("KeyField", lsKey)
                ' Output parameter sized to 100 characters; its value is read back after the
                ' request runs.
                .Parameters.Add("Value", lsValue, ParameterDirection.Output, 100)
            End With
            mdiMain.Presentation.GetReport(lrRequest)
            ' Convert.ToString turns a null result into an empty string, so the path is then just
            ' the file name.
            lsValue = Convert.ToString(lrRequest.Parameters("Value").Value)

            lsPath = CType(Grid.SelectedItems.GridItem(0), RalraLor.ProcessRun.Obj).XMLImportFile

            ' Joined with no separator, so the stored folder must end in one: "C:\Imports\" plus
            ' "run1.xml" gives "C:\Imports\run1.xml".
            lsFullPath = lsValue + lsPath
            If System.IO.File.Exists(lsFullPath) = True Then
                ' Opens the existing file in Internet Explorer, passing the full path as its
                ' argument.
                System.Diagnostics.Process.Start("IExplore.exe", lsFullPath)
            Else
                MessageBox.Show(lsFullPath + " does not exist")
            End If

            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub DataLogReceiptForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' F1 help opens the keyword index at this form's entry.
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Data Receipt Log")
    End Sub
End Class
