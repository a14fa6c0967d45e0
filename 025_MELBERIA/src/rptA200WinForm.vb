' Loads report data from an XML file into a typed dataset, then either previews a Crystal report
' in the form's viewer or exports it to PDF and closes the form. The constructor reads the XML and
' merges its three tables into the dataset's MAINREPORT, REPORTDATA and Parameters tables. It
' binds the dataset to two report instances and reads ten parameter rows into both. A display type
' of "V" previews; any other value becomes the PDF path prefix. Any exception is shown in a
' message box.
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient

Public Class rptA200WinForm
    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim indx As Integer
        Dim myDataSet As DataSet = New rptA200ds
        Dim mydata As DataSet = New DataSet

        Try
            mydata.ReadXml(mFileName)
            ' The XML must yield tables named TABLE, TABLE1 and TABLE2; a missing one makes Merge
            ' throw, which the Catch reports.
            myDataSet.Tables("MAINREPORT").Merge(mydata.Tables("TABLE"))
            myDataSet.Tables("REPORTDATA").Merge(mydata.Tables("TABLE1"))
            myDataSet.Tables("Parameters").Merge(mydata.Tables("TABLE2"))

            Dim newReport As New MELBERIA.rptA_200
            ' The report document is released when the form is disposed.
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        newReport.Close()
                                        newReport.Dispose()
                                    End Sub
            ' rptA_200 receives parameters and is exported, while newReport is what the viewer
            ' shows.
            rptA_200.SetDataSource(myDataSet)
            rptA_200.Refresh()
            newReport.SetDataSource(myDataSet)
            Me.CrystalReportViewer1.ReportSource = newReport

            Dim crParameterFields As New ParameterFields
            Dim mpdf As String = ""
            Dim pname, pvalue As String
            ' Parameters needs at least ten rows; fewer makes Rows(indx) throw.
            For indx = 0 To 9
                pname = (Trim(myDataSet.Tables("Parameters").Rows(indx).Item("ParameterName")))
                ' DBNull values become empty strings.
                If Not (IsDBNull(myDataSet.Tables("Parameters").Rows(indx).Item("ParameterValue"))) Then
                    pvalue = (Trim(myDataSet.Tables("Parameters").Rows(indx).Item("ParameterValue")))
                Else : pvalue = ""
                End If
                crParameterFields.Add(NewRepParam(pname, pvalue))
                ' In preview, parameters reach the viewer only through ParameterFieldInfo.
                If mDisplayType <> "V" Then rptA_200.SetParameterValue(pname, pvalue)
                If indx = 4 Then
                    ' Drops the last four characters of the fifth parameter and adds ".pdf", so
                    ' "A200.xml" becomes "A200.pdf". In export mode a value shorter than four characters makes
                    ' Left throw.
                    If mDisplayType <> "V" Then mpdf = Microsoft.VisualBasic.Strings.Left(pvalue, Len(pvalue) - 4) + ".pdf"
                End If

            Next
            Me.CrystalReportViewer1.ParameterFieldInfo = crParameterFields
            Select Case mDisplayType
                Case Is = "V" ' "Preview"
                    rptA_200.Refresh()
                    CrystalReportViewer1.Refresh()

                Case Else
                    ' With mDisplayType "Reports\" and mpdf "A200.pdf", the file is
                    ' "Reports\A200.pdf".
                    rptA_200.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & mpdf)
                    Me.Close()
                    Exit Sub
            End Select
            rptA_200.Refresh()
            CrystalReportViewer1.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Wraps one string as a single discrete current value for the viewer's parameter list.
    ''' </summary>
    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) As ParameterField
        Dim newparam As New ParameterField, discreteval As New ParameterDiscreteValue
        newparam.ParameterFieldName = pname
        discreteval.Value = pvalue
        newparam.CurrentValues.Add(discreteval)
        Return newparam
    End Function
End Class
