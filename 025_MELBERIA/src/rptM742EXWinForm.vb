''' <summary>
''' Loads report data from an XML file into a typed dataset, binds it to a Crystal report and
''' applies thirteen name and value parameters read from that data. It then either shows the report
''' in the viewer or exports it as a PDF file and closes the form. The constructor does all the
''' work, and NewRepParam builds each parameter entry that the viewer receives.
''' </summary>
Public Class rptM742EXWinForm
    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)

        ' This call is required by the designer.
        InitializeComponent()
        Dim i As Integer
        Dim ds As System.Data.DataSet = New rptM742EXds
        Dim ds1 As System.Data.DataSet = New System.Data.DataSet
        ' Each XML table is merged into its counterpart in the typed dataset, for example TABLE
        ' into MAINREPORT and TABLE2 into REPORTDATA. Any exception from here on is only reported
        ' in a message box.
        Try
            ds1.ReadXml(mFileName)
            ds.Tables("MAINREPORT").Merge(ds1.Tables("TABLE"))
            ds.Tables("REPORTDATA").Merge(ds1.Tables("TABLE2"))
            ds.Tables("Parameters").Merge(ds1.Tables("TABLE3"))
            ds.Tables("Table1").Merge(ds1.Tables("TABLE1"))
            ds.Tables("Table4").Merge(ds1.Tables("TABLE4"))
            ds.Tables("Table5").Merge(ds1.Tables("TABLE5"))

            Dim objrptCurrentReport As rptM_742EX = New rptM_742EX
            ' The report handed to the viewer is closed and disposed when the form is disposed, so
            ' it lasts exactly as long as the form.
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        objrptCurrentReport.Close()
                                        objrptCurrentReport.Dispose()
                                    End Sub
            Me.rptM_742EX.SetDataSource(ds)
            Me.rptM_742EX.Refresh()
            objrptCurrentReport.SetDataSource(ds)
            CrystalReportViewer1.ReportSource = objrptCurrentReport
            Dim paramFields As New CrystalDecisions.Shared.ParameterFields
            Dim pExportReportPath As String = ""

            ' Rows 0 to 12 of Parameters are read by position, so the XML must supply at least 13
            ' rows, and any later rows are ignored. A null value becomes an empty string, and each
            ' pair goes both to the viewer's list and to the designer-held report.
            For i = 0 To 12
                Dim pname As String = Trim(CStr(ds.Tables("Parameters").Rows(i)("ParameterName")))
                Dim Pvalue As String
                If Not IsDBNull(ds.Tables("Parameters").Rows(i)("ParameterValue")) Then
                    Pvalue = Trim(CStr(ds.Tables("Parameters").Rows(i)("ParameterValue")))
                Else
                    Pvalue = ""
                End If
                paramFields.Add(NewRepParam(pname, Pvalue))
                Me.rptM_742EX.SetParameterValue(pname, Pvalue)
                ' Row 4's value has its last four characters replaced. For example, "abc.xml"
                ' becomes "abc.pdf". In export mode a value shorter than four characters raises an error here.
                If i = 4 Then
                    If mDisplayType <> "V" Then pExportReportPath = Strings.Left(Pvalue, Len(Pvalue) - 4) + ".pdf"
                End If
            Next
            CrystalReportViewer1.ParameterFieldInfo = paramFields

            ' Any display type other than "V" serves as a prefix for the export path. With
            ' "C:\out\" and a row 4 value of "abc.xml", the file written is "C:\out\abc.pdf".
            Select Case mDisplayType
                Case "V"
                    Me.rptM_742EX.Refresh()
                    Me.CrystalReportViewer1.Refresh()
                Case Else
                    Me.rptM_742EX.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, mDisplayType + pExportReportPath)
                    Me.Close()
                    Exit Sub
            End Select

        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Wraps one name and a single discrete value in a ParameterField, which is added to the list
    ''' assigned to the viewer's ParameterFieldInfo.
    ''' </summary>
    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) As CrystalDecisions.Shared.ParameterField

        Dim ThisParam As New CrystalDecisions.Shared.ParameterField
        Dim Val As New CrystalDecisions.Shared.ParameterDiscreteValue
        ThisParam.ParameterFieldName = pname
        Val.Value = pvalue
        ThisParam.CurrentValues.Add(Val)
        NewRepParam = ThisParam
    End Function
End Class
