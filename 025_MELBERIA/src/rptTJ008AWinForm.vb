Imports System.Data
Imports MELBERIA.rptTJ008Ads
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class rptTJ008AWinForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Loads the XML file, merges it into the typed data set and fills the report parameters.
    ''' Display type "V" shows the report in this form. Any other value is put in front of the PDF
    ''' name as the output path, and the form closes after export. All errors end in a message box.
    ''' </summary>
    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ' Get Data
        Dim rptDataM As DataSet
        Dim rptData As New rptTJ008Ads
        Dim i As Integer
        Dim mPDF As String
        Dim mParamName As String
        Dim mParamValue As String

        rptDataM = New DataSet

        Try

            ' We have an XML file, need to fill a generic DataSet with it, then merge into the MELBERIA report DataSet
            rptDataM.ReadXml(mFileName)
            rptData.Tables.Item("MAINREPORT").Merge(rptDataM.Tables.Item("TABLE"))
            ' A file with TABLE3 carries one extra table, so the detail and parameter tables each
            ' sit one name later: TABLE2/TABLE3 instead of TABLE1/TABLE2.
            If rptDataM.Tables.Contains("TABLE3") Then
                rptData.Tables.Item("REPORTDATA").Merge(rptDataM.Tables.Item("TABLE2"))
                rptData.Tables.Item("Parameters").Merge(rptDataM.Tables.Item("TABLE3"))
            Else
                rptData.Tables.Item("REPORTDATA").Merge(rptDataM.Tables.Item("TABLE1"))
                rptData.Tables.Item("Parameters").Merge(rptDataM.Tables.Item("TABLE2"))
            End If

            ' Name of the PDF
            mPDF = ""
            ' The viewer shows this separate document. The designer's rptTJ_008A1 takes the
            ' parameter values and does the export.
            Dim rptDocument As New rptTJ_008A
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs) ReleaseReport(rptDocument)

            'Remember to change the Dataset name on line 2 above
            rptTJ_008A1.SetDataSource(rptData)
            rptTJ_008A1.Refresh()

            rptDocument.SetDataSource(rptData)
            CrystalReportViewer1.ReportSource = rptDocument

            ' Map the Data Fields
            Dim MyFields As New ParameterFields
            ' Reads exactly rows 0 to 10, so the Parameters table needs at least 11 rows. With
            ' fewer, the row lookup throws and the Catch reports it.
            For i = 0 To 10
                mParamName = Trim(rptData.Tables("Parameters").Rows(i).Item("ParameterName"))
                If Not IsDBNull(rptData.Tables("Parameters").Rows(i).Item("ParameterValue")) Then
                    mParamValue = Trim(rptData.Tables("Parameters").Rows(i).Item("ParameterValue"))
                Else 'Exclude RIS Pairs was getting DBNull. 
                    mParamValue = ""
                End If

                MyFields.Add(NewRepParam(mParamName, mParamValue))
                'Remember to change the report name on the line below
                rptTJ_008A1.SetParameterValue(mParamName, mParamValue)

                If (i = 4) Then
                    ' Swaps the last four characters for ".pdf", so "abc.xml" becomes "abc.pdf". In export mode a
                    ' value shorter than four characters makes Left throw.
                    If mDisplayType <> "V" Then mPDF = Microsoft.VisualBasic.Left(mParamValue, Len(mParamValue) - 4) + ".pdf"
                End If
            Next

            ' The viewer gets the same name and value pairs for the document it displays.
            CrystalReportViewer1.ParameterFieldInfo = MyFields

            Select Case mDisplayType
                Case "V"
                    rptTJ_008A1.Refresh()
                    CrystalReportViewer1.Refresh()
                Case Else
                    rptTJ_008A1.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType + mPDF)
                    Me.Close()
            End Select


        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Wraps one name with a single discrete value for the viewer's parameter collection.
    ''' </summary>
    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) As ParameterField
        Dim repparam As New ParameterField
        Dim newvalue As New ParameterDiscreteValue
        newvalue.Value = pvalue
        repparam.ParameterFieldName = pname
        repparam.CurrentValues.Add(newvalue)
        NewRepParam = repparam
    End Function

    Private Sub ReleaseReport(ByVal doc As ReportDocument)
        doc.Close()
        doc.Dispose()
    End Sub

End Class
