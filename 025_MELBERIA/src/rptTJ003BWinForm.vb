' Loads an XML file of report rows and parameters into the typed report dataset, then either shows
' the report in the viewer or exports it to PDF and closes the form. The constructor merges three
' XML tables into the dataset and binds two report instances to the same data. It then passes six
' parameter rows to both the viewer and the exporting instance, and shows any failure in a message
' box. NewRepParam wraps each parameter for the viewer.
Imports CrystalDecisions.CrystalReports.Engine

Public Class rptTJ003BWinForm
    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim ds As DataSet = New rptTJ003Bds
        Dim hdr As New DataSet
        Try
            hdr.ReadXml(mFileName)
            ' The XML tables TABLE, TABLE1 and TABLE2 feed the typed tables through this fixed
            ' mapping, and any read or merge error ends in the Catch below.
            ds.Tables("MAINREPORT").Merge(hdr.Tables("TABLE"))
            ds.Tables("REPORTDATA").Merge(hdr.Tables("TABLE1"))
            ds.Tables("Parameters").Merge(hdr.Tables("TABLE2"))
            Dim rpt As rptTJ_003B = New rptTJ_003B
            ' rpt stays shown in the viewer for the life of the form, so it is closed and disposed
            ' only when the form itself is disposed.
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        rpt.Close()
                                        rpt.Dispose()
                                    End Sub
            rptTJ_003B1.SetDataSource(ds)
            rptTJ_003B1.Refresh()
            rpt.SetDataSource(ds)
            CrystalReportViewer1.ReportSource = rpt

            Dim paramFields As New CrystalDecisions.Shared.ParameterFields
            Dim FileName As String = ""
            Dim i As Integer
            Dim name, value As String
            ' Reads exactly rows 0 to 5 of Parameters, so fewer than six rows raises an exception
            ' that the Catch reports. A DBNull value becomes an empty string.
            For i = 0 To 5
                name = Trim(ds.Tables("Parameters").Rows(i).Item("ParameterName"))
                If Not IsDBNull(ds.Tables("Parameters").Rows(i).Item("ParameterValue")) Then
                    value = Trim(ds.Tables("Parameters").Rows(i).Item("ParameterValue"))
                Else
                    value = ""
                End If
                paramFields.Add(NewRepParam(name, value))
                rptTJ_003B1.SetParameterValue(name, value)
                ' Row 4 holds a file name whose last four characters are replaced by .pdf, so
                ' report.xml gives report.pdf. A value shorter than four characters makes Left
                ' throw.
                If i = 4 Then
                    'Need to create the file name for the Pdf file
                    If mDisplayType <> "V" Then FileName = Strings.Left(value, Len(value) - 4) & ".pdf"
                End If
            Next i

            CrystalReportViewer1.ParameterFieldInfo = paramFields
            Select Case mDisplayType
                Case "V"
                    rptTJ_003B1.Refresh()
                    CrystalReportViewer1.Refresh()
                    CrystalReportViewer1.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                Case Else
                    ' Any display type other than V is used as a prefix of the export path, so
                    ' C:\out\ with report.pdf writes C:\out\report.pdf.
                    rptTJ_003B1.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, mDisplayType & FileName)
                    Me.Close()
            End Select

        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
#Region " Report Parameters "
    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) _
       As CrystalDecisions.[Shared].ParameterField
        ' Builds a parameter that holds one discrete string value, for the viewer's
        ' ParameterFieldInfo.
        Dim paramField As New CrystalDecisions.[Shared].ParameterField
        Dim paramDiscreteValue As New CrystalDecisions.[Shared].ParameterDiscreteValue

        paramField.ParameterFieldName = pname
        paramDiscreteValue.Value = pvalue
        paramField.CurrentValues.Add(paramDiscreteValue)
        Return paramField
    End Function
    Private Sub FixXmlData(ByVal ds As System.Data.DataSet)
        Try
            ' Fills blank ElementWeight cells with the last non-blank value above them, so 5,
            ' blank, blank becomes 5, 5, 5. A leading blank stays empty because LastValue starts
            ' empty. DBNull converts to an empty string, so nulls count as blank, and any error is
            ' dropped.
            Dim LastValue As String = ""
            For Each dr As System.Data.DataRow In ds.Tables("MAINREPORT").Rows
                Dim fld As String = dr("ElementWeight").ToString
                If String.IsNullOrEmpty(fld) Then
                    dr("ElementWeight") = LastValue
                Else
                    LastValue = fld  'Save last non-blank value to replace null value in next loop
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
