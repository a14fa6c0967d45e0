' Loads report data from an XML file into a typed DataSet, binds it to two instances of one
' Crystal report and sets eleven parameters on both. It then either shows the report in the viewer
' or exports a PDF and closes the form. Any failure in the constructor ends in a message box.
Imports CrystalDecisions.Shared
Public Class rptTJ008BWinForm
    ''' <summary>
    ''' The report shown in the viewer, kept so the Disposed handler can close and dispose it.
    ''' </summary>
    Private mViewRpt As rptTJ_008B
    Sub New(ByVal mFileName As String, ByVal mDisplayType As String)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim ObjDs As DataSet = New rptTJ008Bds
        Dim ObjDs2 As DataSet = New DataSet
        Dim iPos As Integer

        Try
            ' The XML must hold tables named TABLE, TABLE1 and TABLE2, which are merged in that
            ' order into MAINREPORT, REPORTDATA and Parameters.
            ObjDs2.ReadXml(mFileName)
            ObjDs.Tables("MAINREPORT").Merge(ObjDs2.Tables("TABLE"))
            ObjDs.Tables("REPORTDATA").Merge(ObjDs2.Tables("TABLE1"))
            ObjDs.Tables("Parameters").Merge(ObjDs2.Tables("TABLE2"))

            Dim ObjRpt As New rptTJ_008B
            mViewRpt = ObjRpt
            rptTJ_008B1.SetDataSource(ObjDs)
            rptTJ_008B1.Refresh()

            ObjRpt.SetDataSource(ObjDs)
            CrystalReportViewer1.ReportSource = ObjRpt
            Dim p As New ParameterFields
            Dim pSuffix As String = ""
            ' Reads Parameters rows 0 to 10, so that table needs at least eleven rows; with fewer
            ' rows an exception is raised and the catch shows it.
            For iPos = 0 To 10
                Dim pName As String = Trim(ObjDs.Tables("Parameters").Rows(iPos)("ParameterName"))
                Dim pValue As String
                If Not IsDBNull(ObjDs.Tables("Parameters").Rows(iPos)("ParameterValue")) Then
                    pValue = Trim(ObjDs.Tables("Parameters").Rows(iPos)("ParameterValue"))
                Else
                    pValue = ""
                End If
                ' The viewer's report gets each value through ParameterFieldInfo, while the
                ' designer report gets it directly.
                p.Add(NewRepParam(pName, pValue))
                rptTJ_008B1.SetParameterValue(pName, pValue)
                If iPos = 4 Then
                    ' Builds the PDF name from the fifth parameter's value: the last four
                    ' characters are replaced with .pdf, so "TJ008B.xml" becomes "TJ008B.pdf". In export mode a
                    ' value shorter than four characters makes Left throw, and the catch shows the
                    ' message.
                    If mDisplayType <> "V" Then pSuffix = Microsoft.VisualBasic.Left(pValue, (Len(pValue) - 4)) & ".pdf"
                End If
            Next
            CrystalReportViewer1.ParameterFieldInfo = p
            ' Only "V" shows the report, and the GoTo skips the export and close; any other value
            ' exports.
            Select Case mDisplayType
                Case "V"
                    rptTJ_008B1.Refresh()
                    Me.CrystalReportViewer1.Refresh()
                    GoTo SkipExport
            End Select
            ' The display type is used as a path prefix: "Out_" with "TJ008B.xml" writes
            ' "Out_TJ008B.pdf".
            rptTJ_008B1.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & pSuffix)
            Me.Close()

SkipExport:
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) As ParameterField
        Dim pField As ParameterField = New ParameterField
        Dim dValue As ParameterDiscreteValue = New ParameterDiscreteValue
        pField.ParameterFieldName = pname
        dValue.Value = pvalue
        pField.CurrentValues.Add(dValue)
        Return pField

    End Function
    Private Sub rptTJ008BWinForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If mViewRpt IsNot Nothing Then
            mViewRpt.Close()
            mViewRpt.Dispose()
            mViewRpt = Nothing
        End If
    End Sub
End Class
