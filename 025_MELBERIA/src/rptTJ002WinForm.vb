' Reads an XML data file into a typed dataset, binds it to a Crystal report shown in the form's
' viewer, and applies eight named parameter values taken in order from the rows of a parameters
' table. The constructor does all the work: read, merge, bind, then set parameters, then either
' display or export. The `mDisplayType` argument chooses the ending. "V" refreshes the viewer. Any
' other value becomes the prefix of a PDF path, and the form closes after the export. Any
' exception along the way ends in a message box.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

Public Class rptTJ002WinForm

    Sub New(ByVal mFileName As String, ByVal mDisplayType As String)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' ds1 is the typed dataset whose table names the report expects. ds2 gets whatever tables
        ' ReadXml infers from the file.
        Dim ds1 As DataSet
        Dim ds2 As DataSet
        Dim i As Integer
        ds1 = New rptTJ002ds
        ds2 = New DataSet
        Try
            ' ReadXml names tables after the file's repeating elements, so the merges below need
            ' tables TABLE, TABLE1 and TABLE2. If one is missing, the name lookup returns Nothing
            ' and the merge throws into the Catch.
            ds2.ReadXml(mFileName)
            ds1.Tables("MAINREPORT").Merge(ds2.Tables("TABLE"))
            ds1.Tables("REPORTDATA").Merge(ds2.Tables("TABLE1"))
            ds1.Tables("Parameters").Merge(ds2.Tables("TABLE2"))

            ' This second report instance is what the viewer shows. The Disposed handler captures
            ' it so it is closed and released together with the form.
            Dim rpt As New rptTJ_002
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        rpt.Close()
                                        rpt.Dispose()
                                    End Sub

            'Set the data source of the report to a the dataset we 
            'have constructed.
            rptTJ_0021.SetDataSource(ds1)

            ' rptTJ_0021 receives SetParameterValue and is the one exported. The viewer's rpt gets
            ' the same data but gets its parameter values only through ParameterFieldInfo below.
            rptTJ_0021.Refresh()
            rpt.SetDataSource(ds1)
            'Bind the report to the CrystalReportViewer.
            CrystalReportViewer1.ReportSource = rpt

            ' Field N, discrete value N and Parameters row N-1 belong together, matched by the
            ' loop index.
            Dim paramFields As New ParameterFields
            Dim paramField1 As New ParameterField
            Dim paramField2 As New ParameterField
            Dim paramField3 As New ParameterField
            Dim paramField4 As New ParameterField
            Dim paramField5 As New ParameterField
            Dim paramField6 As New ParameterField
            Dim paramField7 As New ParameterField
            Dim paramField8 As New ParameterField

            Dim pdvRed1 As New ParameterDiscreteValue
            Dim pdvRed2 As New ParameterDiscreteValue
            Dim pdvRed3 As New ParameterDiscreteValue
            Dim pdvRed4 As New ParameterDiscreteValue
            Dim pdvRed5 As New ParameterDiscreteValue
            Dim pdvRed6 As New ParameterDiscreteValue
            Dim pdvRed7 As New ParameterDiscreteValue
            Dim pdvred8 As New ParameterDiscreteValue


            Dim FN As String = ""
            Dim pName As String
            Dim pValue As String = "0"

            ' Rows 0 to 7 are read by position, so the Parameters table needs at least eight rows
            ' in the order the report expects. Fewer rows throw and end in the message box.
            For i = 0 To 7

                pName = Trim(ds1.Tables("Parameters").Rows(i).Item("ParameterName"))

                ' A null value becomes an empty string. Any other value is trimmed, so " 12 "
                ' becomes "12".
                If Not IsDBNull(ds1.Tables("Parameters").Rows(i).Item("ParameterValue")) Then
                    pValue = Trim(ds1.Tables("Parameters").Rows(i).Item("ParameterValue"))
                Else
                    pValue = ""
                End If

                If i = 0 Then
                    paramField1.ParameterFieldName = pName
                    pdvRed1.Value = pValue

                    paramField1.CurrentValues.Add(pdvRed1)
                    paramFields.Add(paramField1)
                    rptTJ_0021.SetParameterValue(pName, pValue)

                End If

                If i = 1 Then
                    paramField2.ParameterFieldName = pName
                    pdvRed2.Value = pValue

                    paramField2.CurrentValues.Add(pdvRed2)
                    paramFields.Add(paramField2)
                    rptTJ_0021.SetParameterValue(pName, pValue)

                End If
                If i = 2 Then
                    paramField3.ParameterFieldName = pName
                    pdvRed3.Value = pValue

                    paramField3.CurrentValues.Add(pdvRed3)
                    paramFields.Add(paramField3)
                    rptTJ_0021.SetParameterValue(pName, pValue)

                End If
                If i = 3 Then
                    paramField4.ParameterFieldName = pName
                    pdvRed4.Value = pValue

                    paramField4.CurrentValues.Add(pdvRed4)
                    paramFields.Add(paramField4)
                    rptTJ_0021.SetParameterValue(pName, pValue)

                End If
                If i = 4 Then
                    paramField5.ParameterFieldName = pName
                    pdvRed5.Value = pValue

                    paramField5.CurrentValues.Add(pdvRed5)
                    paramFields.Add(paramField5)
                    rptTJ_0021.SetParameterValue(pName, pValue)

                    ' The PDF name is row 4's value minus its last four characters, so "ABC.xml"
                    ' becomes "ABC.pdf". In export mode a value shorter than four characters throws here.
                    If mDisplayType <> "V" Then FN = Microsoft.VisualBasic.Left(pValue, Len(pValue) - 4) & ".pdf"

                End If
                If i = 5 Then

                    paramField6.ParameterFieldName = pName
                    pdvRed6.Value = pValue

                    paramField6.CurrentValues.Add(pdvRed6)
                    paramFields.Add(paramField6)
                    rptTJ_0021.SetParameterValue(pName, pValue)

                End If

                If i = 6 Then

                    paramField7.ParameterFieldName = pName
                    pdvRed7.Value = pValue

                    paramField7.CurrentValues.Add(pdvRed7)
                    paramFields.Add(paramField7)
                    rptTJ_0021.SetParameterValue(pName, pValue)

                End If
                If i = 7 Then

                    paramField8.ParameterFieldName = pName
                    pdvred8.Value = pValue

                    paramField8.CurrentValues.Add(pdvred8)
                    paramFields.Add(paramField8)
                    rptTJ_0021.SetParameterValue(pName, pValue)

                End If

            Next i

            ' The collection carries the same eight name/value pairs to the report the viewer
            ' displays.
            Me.CrystalReportViewer1.ParameterFieldInfo = paramFields

            ' With "Out\" as the display type and row 4 value "ABC.xml", the export path is
            ' "Out\ABC.pdf". With "V", FN stays empty and nothing is written.
            Select Case mDisplayType
                Case "V"

                    rptTJ_0021.Refresh()
                    CrystalReportViewer1.Refresh()
                Case Else
                    rptTJ_0021.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & FN)
                    ' After exporting, the form is closed from inside its own constructor.
                    Me.Close()
            End Select

        Catch ex As Exception
            ' A missing table, a short parameter list, an unreadable file or a failed export all
            ' reach here. Each shows only its message text.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
