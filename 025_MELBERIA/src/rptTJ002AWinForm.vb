' Builds a report window from an XML data file passed to the constructor. The file's three tables
' are merged into the report's typed dataset, which is then bound to two report instances. Seven
' parameter rows from the file are applied by name to the designer's instance and, as a parameter
' collection, to the viewer. A display type of "V" shows the report on screen; any other value is
' used as a path prefix, the designer's instance is exported to PDF, and the form closes.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class rptTJ002AWinForm

    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)
        InitializeComponent()
        Dim i As Integer
        ' The file's tables arrive under the generic names TABLE, TABLE1 and TABLE2, and each is
        ' merged into the matching typed table so the report's field names resolve.
        Dim mdsMain As New rptTJ002Ads
        Dim mdsTemp As New DataSet
        Try
            ' Purpose : Reading data from the parameter text file created into dataset
            mdsTemp.ReadXml(mFileName)
            mdsMain.Tables("MAINREPORT").Merge(mdsTemp.Tables("TABLE"))
            mdsMain.Tables("REPORTDATA").Merge(mdsTemp.Tables("TABLE1"))
            mdsMain.Tables("Parameters").Merge(mdsTemp.Tables("TABLE2"))
            ' Purpose : Create instaces For Crystal Report and Assign dataset into it.
            Dim rptTJ_002A As New rptTJ_002A
            ' This instance is created here rather than by the designer, so it is closed and
            ' disposed when the form is disposed to release the report document.
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        rptTJ_002A.Close()
                                        rptTJ_002A.Dispose()
                                    End Sub
            ' The designer's instance receives the SetParameterValue calls below and is the one
            ' exported; the local instance is the one shown in the viewer. Both read the same
            ' dataset.
            Me.rptTJ_002A1.SetDataSource(mdsMain)
            Me.rptTJ_002A1.Refresh()
            rptTJ_002A.SetDataSource(mdsMain)
            Me.CrystalReportViewer1.ReportSource = rptTJ_002A
            ' Purpose : Passing Parameters to Crystal Report Objects
            Dim pscrParameters As New CrystalDecisions.Shared.ParameterFields()
            Dim pscrParameter0 As New ParameterField
            Dim pscrParameter1 As New ParameterField
            Dim pscrParameter2 As New ParameterField
            Dim pscrParameter3 As New ParameterField
            Dim pscrParameter4 As New ParameterField
            Dim pscrParameter5 As New ParameterField
            Dim pscrParameter6 As New ParameterField
            Dim pscrParameterValue0 As New ParameterDiscreteValue
            Dim pscrParameterValue1 As New ParameterDiscreteValue
            Dim pscrParameterValue2 As New ParameterDiscreteValue
            Dim pscrParameterValue3 As New ParameterDiscreteValue
            Dim pscrParameterValue4 As New ParameterDiscreteValue
            Dim pscrParameterValue5 As New ParameterDiscreteValue
            Dim pscrParameterValue6 As New ParameterDiscreteValue
            Dim ps_OutputPath As String = ""
            Dim ps_ParameterName As String
            Dim szValue As String = "0"
            ' Exactly rows 0 to 6 of Parameters are read, in order, and later rows are ignored.
            ' Fewer than seven rows makes Rows(i) throw, and so does a null ParameterName in CStr;
            ' both end in the Catch.
            For i = 0 To 6
                ps_ParameterName = Trim(CStr(mdsMain.Tables("Parameters").Rows(i).Item("ParameterName")))
                ' A null value becomes an empty string instead of failing the CStr conversion.
                If Not IsDBNull(mdsMain.Tables("Parameters").Rows(i).Item("ParameterValue")) Then
                    szValue = Trim(CStr(mdsMain.Tables("Parameters").Rows(i).Item("ParameterValue")))
                Else
                    szValue = ""
                End If
                ' Each branch fills its own field and value object. Every parameter is added once
                ' to the viewer collection and set once, by name, on the designer's instance.
                If i = 0 Then
                    pscrParameter0.ParameterFieldName = ps_ParameterName
                    pscrParameterValue0.Value = szValue
                    pscrParameter0.CurrentValues.Add(pscrParameterValue0)
                    pscrParameters.Add(pscrParameter0)
                    Me.rptTJ_002A1.SetParameterValue(ps_ParameterName, szValue)
                End If
                If i = 1 Then
                    pscrParameter1.ParameterFieldName = ps_ParameterName
                    pscrParameterValue1.Value = szValue
                    pscrParameter1.CurrentValues.Add(pscrParameterValue1)
                    pscrParameters.Add(pscrParameter1)
                    Me.rptTJ_002A1.SetParameterValue(ps_ParameterName, szValue)
                End If
                If i = 2 Then
                    pscrParameter2.ParameterFieldName = ps_ParameterName
                    pscrParameterValue2.Value = szValue
                    pscrParameter2.CurrentValues.Add(pscrParameterValue2)
                    pscrParameters.Add(pscrParameter2)
                    Me.rptTJ_002A1.SetParameterValue(ps_ParameterName, szValue)
                End If
                If i = 3 Then
                    pscrParameter3.ParameterFieldName = ps_ParameterName
                    pscrParameterValue3.Value = szValue
                    pscrParameter3.CurrentValues.Add(pscrParameterValue3)
                    pscrParameters.Add(pscrParameter3)
                    Me.rptTJ_002A1.SetParameterValue(ps_ParameterName, szValue)
                End If
                If i = 4 Then
                    pscrParameter4.ParameterFieldName = ps_ParameterName
                    pscrParameterValue4.Value = szValue
                    pscrParameter4.CurrentValues.Add(pscrParameterValue4)
                    pscrParameters.Add(pscrParameter4)
                    Me.rptTJ_002A1.SetParameterValue(ps_ParameterName, szValue)
                    ' Drops the last four characters of parameter 4's value and appends ".pdf", so
                    ' "report.xml" becomes "report.pdf". The path is built only when exporting; there
                    ' a value shorter than four characters, including the empty string used for a
                    ' null, makes Strings.Left throw, which the Catch below reports.
                    If mDisplayType <> "V" Then
                        ps_OutputPath = Strings.Left(szValue, Len(szValue) - 4) + ".pdf"
                    End If
                End If
                If i = 5 Then
                    pscrParameter5.ParameterFieldName = ps_ParameterName
                    pscrParameterValue5.Value = szValue
                    pscrParameter5.CurrentValues.Add(pscrParameterValue5)
                    pscrParameters.Add(pscrParameter5)
                    Me.rptTJ_002A1.SetParameterValue(ps_ParameterName, szValue)
                End If
                If i = 6 Then
                    pscrParameter6.ParameterFieldName = ps_ParameterName
                    pscrParameterValue6.Value = szValue
                    pscrParameter6.CurrentValues.Add(pscrParameterValue6)
                    pscrParameters.Add(pscrParameter6)
                    Me.rptTJ_002A1.SetParameterValue(ps_ParameterName, szValue)
                End If
            Next
            ' Hands the collected parameters to the viewer, which displays the local instance that
            ' received no SetParameterValue calls.
            Me.CrystalReportViewer1.ParameterFieldInfo = pscrParameters
            ' "V" means show on screen; every other value selects PDF export.
            Select Case mDisplayType
                Case "V"
                    Me.rptTJ_002A1.Refresh()
                    Me.CrystalReportViewer1.Refresh()
                Case Else
                    ' mDisplayType is placed in front of the derived file name, so it acts as the
                    ' folder part. A display type of "C:\Out\" with parameter 4 "report.xml"
                    ' writes "C:\Out\report.pdf".
                    Me.rptTJ_002A1.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, mDisplayType + ps_OutputPath)
                    ' Closes the form once the export has been written; a failed export skips this
                    ' and goes to the Catch.
                    Me.Close()
            End Select
        Catch ex As Exception
            ' Errors are shown rather than rethrown, so the constructor returns and the caller
            ' gets a form even when loading or exporting failed.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
