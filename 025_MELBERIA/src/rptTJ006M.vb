' Builds a typed dataset from an XML file, shows it through a Crystal report in the form's viewer,
' and applies ten named parameters read in order from a parameters table. Two tables in the file
' are optional and are merged only when present; three are required. Parameter values go both into
' a collection for the viewer and, by name, into the designer report. Then the report is either
' refreshed for display ("V") or exported as PDF under a path prefix, after which the form closes.
' The report bound to the viewer is kept in a field so the Disposed handler can release it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

Public Class rptTJ006M
    ''' <summary>
    ''' Holds the viewer's report so it can be closed when the form is disposed. It stays Nothing if
    ''' an error occurs before assignment, and the handler checks for that.
    ''' </summary>
    Private _Report As ReportDocument
    Sub New(ByVal mFileName As String, ByVal mDisplayType As String)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim ds1 As DataSet
        Dim ds2 As DataSet
        Dim i As Integer

        ' m_rptTJ_006 supplies the table layout the report reads: MAINREPORT, Table1, Table2,
        ' REPORTDATA and Parameters.
        ds1 = New m_rptTJ_006
        ds2 = New DataSet

        Try
            ' The loop records whether Table1 and Table2 exist in the file, so an absent one is
            ' skipped instead of being merged as Nothing.
            Dim bIs_Table1_present As Boolean = False
            Dim bIs_Table2_present As Boolean = False
            ds2.ReadXml(mFileName)

            Dim iTblCount As Integer
            For iTblCount = 0 To ds2.Tables.Count - 1
                If ds2.Tables(iTblCount).TableName = "Table1" Then
                    bIs_Table1_present = True
                End If

                If ds2.Tables(iTblCount).TableName = "Table2" Then
                    bIs_Table2_present = True
                End If
            Next
            ' Table, Table3 and Table4 are merged unconditionally. A file without any of them
            ' throws here and ends in the message box.
            ds1.Tables("MAINREPORT").Merge(ds2.Tables("Table"))
            If bIs_Table1_present = True Then
                ds1.Tables("Table1").Merge(ds2.Tables("Table1"))
            End If

            If bIs_Table2_present = True Then
                ds1.Tables("Table2").Merge(ds2.Tables("Table2"))
            End If

            ds1.Tables("REPORTDATA").Merge(ds2.Tables("Table3"))
            ds1.Tables("Parameters").Merge(ds2.Tables("Table4"))

            ' rptDocument is what the viewer shows. rptTJ_0061 is the instance that gets parameter
            ' values by name and is exported.
            Dim rptDocument As New rptTJ_006
            _Report = rptDocument

            'Set the data source of the report to a the dataset we 
            'have constructed.
            rptTJ_0061.SetDataSource(ds1)

            rptTJ_0061.Refresh()
            rptDocument.SetDataSource(ds1)

            'Bind the report to the CrystalReportViewer.

            TJ_006M.ReportSource = rptDocument

            Dim paramFields As New ParameterFields
            Dim paramField1 As New ParameterField
            Dim paramField2 As New ParameterField
            Dim paramField3 As New ParameterField
            Dim paramField4 As New ParameterField
            Dim paramField5 As New ParameterField
            Dim paramField6 As New ParameterField
            Dim paramField7 As New ParameterField
            Dim paramField8 As New ParameterField
            Dim paramField9 As New ParameterField
            Dim paramField10 As New ParameterField

            Dim pdvRed1 As New ParameterDiscreteValue
            Dim pdvRed2 As New ParameterDiscreteValue
            Dim pdvRed3 As New ParameterDiscreteValue
            Dim pdvRed4 As New ParameterDiscreteValue
            Dim pdvRed5 As New ParameterDiscreteValue
            Dim pdvRed6 As New ParameterDiscreteValue
            Dim pdvRed7 As New ParameterDiscreteValue
            Dim pdvRed8 As New ParameterDiscreteValue
            Dim pdvRed9 As New ParameterDiscreteValue
            Dim pdvRed10 As New ParameterDiscreteValue

            Dim RPT As New ReportDocument

            Dim FN As String = ""
            Dim pName As String
            Dim pValue As String = "0"


            ' Ten rows are read by position, so the Parameters table must hold at least ten rows
            ' in the report's order. A shorter table throws on the first missing row.
            For i = 0 To 9

                pName = Trim(ds1.Tables("Parameters").Rows(i).Item("ParameterName"))

                ' A null value becomes an empty string. Any other value is trimmed before use.
                If Not IsDBNull(ds1.Tables("Parameters").Rows(i).Item("ParameterValue")) Then
                    pValue = Trim(ds1.Tables("Parameters").Rows(i).Item("ParameterValue"))
                Else
                    pValue = ""
                End If

                ' Each branch only fills the viewer's collection. The value for rptTJ_0061 is set
                ' once after the Select, for every row.
                Select Case i
                    Case 0
                        paramField1.ParameterFieldName = pName
                        pdvRed1.Value = pValue

                        paramField1.CurrentValues.Add(pdvRed1)
                        paramFields.Add(paramField1)

                    Case 1
                        paramField2.ParameterFieldName = pName
                        pdvRed2.Value = pValue

                        paramField2.CurrentValues.Add(pdvRed2)
                        paramFields.Add(paramField2)

                    Case 2
                        paramField3.ParameterFieldName = pName
                        pdvRed3.Value = pValue

                        paramField3.CurrentValues.Add(pdvRed3)
                        paramFields.Add(paramField3)

                    Case 3
                        paramField4.ParameterFieldName = pName
                        pdvRed4.Value = pValue

                        paramField4.CurrentValues.Add(pdvRed4)
                        paramFields.Add(paramField4)

                    Case 4
                        paramField5.ParameterFieldName = pName
                        pdvRed5.Value = pValue

                        paramField5.CurrentValues.Add(pdvRed5)
                        paramFields.Add(paramField5)

                        ' This drops the last four characters of row 4's value, so "ABC.xml"
                        ' becomes "ABC.pdf". In export mode a value under four characters throws.
                        If mDisplayType <> "V" Then FN = Microsoft.VisualBasic.Left(pValue, Len(pValue) - 4) & ".pdf"

                    Case 5
                        paramField6.ParameterFieldName = pName
                        pdvRed6.Value = pValue

                        paramField6.CurrentValues.Add(pdvRed6)
                        paramFields.Add(paramField6)

                    Case 6
                        paramField7.ParameterFieldName = pName
                        pdvRed7.Value = pValue

                        paramField7.CurrentValues.Add(pdvRed7)
                        paramFields.Add(paramField7)

                    Case 7
                        paramField8.ParameterFieldName = pName
                        pdvRed8.Value = pValue

                        paramField8.CurrentValues.Add(pdvRed8)
                        paramFields.Add(paramField8)


                    Case 8
                        paramField9.ParameterFieldName = pName
                        pdvRed9.Value = pValue

                        paramField9.CurrentValues.Add(pdvRed9)
                        paramFields.Add(paramField9)

                    Case 9
                        paramField10.ParameterFieldName = pName
                        pdvRed10.Value = pValue

                        paramField10.CurrentValues.Add(pdvRed10)
                        paramFields.Add(paramField10)

                End Select
                ' The value is applied under the name read from the same row, so the Parameters
                ' rows must carry the report's parameter names.
                rptTJ_0061.SetParameterValue(pName, pValue)
            Next i
            ' Gives the viewer's report the ten name/value pairs collected above.
            Me.TJ_006M.ParameterFieldInfo = paramFields
            ' "V" displays the report. Any other value is the prefix of the export path: with
            ' "Out\" and row 4 value "ABC.xml", the PDF is "Out\ABC.pdf".
            Select Case mDisplayType
                Case "V"
                    rptTJ_0061.Refresh()
                    TJ_006M.Refresh()


                Case Else
                    rptTJ_0061.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & FN)
                    ' After exporting, the form closes itself.
                    Me.Close()

            End Select

        Catch ex As Exception
            ' Any failure in reading, merging, parameter lookup or export is shown only as its
            ' message text.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub rptTJ006M_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The report is released only if construction got far enough to assign it. Setting the
        ' field to Nothing keeps a second Disposed call from closing it again.
        If _Report IsNot Nothing Then
            _Report.Close()
            _Report.Dispose()
            _Report = Nothing
        End If
    End Sub


End Class
