' Loads report data from an XML file into a typed dataset and binds it to Crystal Reports
' documents. The same data and parameters then either show in a viewer or go out as a PDF. Control
' runs in one pass through the constructor: read the XML, merge its positional tables into named
' tables, bind the data, then apply sixteen name/value pairs taken from the Parameters table. Each
' pair is set both on the viewer's parameter collection and directly on the designer-held report.
' The display type then decides between refreshing the viewer or exporting to disk and closing.
' The Disposed handler releases the report instance that the constructor creates at run time.
Imports Microsoft.VisualBasic
Imports System.data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
''' <summary>
''' Form hosting the report viewer TJ_045 and the designer-held report component rptTJ_0451, which
''' are used together by the constructor.
''' </summary>
Public Class rptTJ045
    ''' <summary>
    ''' Holds the report created in the constructor so the Disposed handler can close it; it stays
    ''' Nothing if the constructor fails before the report is created.
    ''' </summary>
    Private _Report As ReportDocument
    ''' <summary>
    ''' mFileName is the XML data file, and mDisplayType is either "V" to view or an export folder
    ''' prefix; any failure inside is shown as a message box, and the form is still constructed.
    ''' </summary>
    Sub New(ByVal mFileName As String, ByVal mDisplayType As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim i As Integer
        ' ds is the typed dataset whose table names the report is designed against, while dx
        ' receives the file's raw tables.
        Dim ds As New rptTJ__045
        Dim dx As New DataSet
        Try
            ' ReadXml names unnamed tables positionally as Table, Table1, Table2 and so on, which
            ' is why the merges below map by those names.
            dx.ReadXml(mFileName)
            ' The mapping is by order in the file: the first table feeds MAINREPORT, the second
            ' Summary, the third PrelimData, the fourth REPORTDATA and the fifth Parameters, so
            ' reordering the XML's tables changes which section gets which data.
            ds.Tables("MAINREPORT").Merge(dx.Tables("Table"))
            ds.Tables("Summary").Merge(dx.Tables("Table1"))
            ds.Tables("PrelimData").Merge(dx.Tables("Table2"))
            ds.Tables("REPORTDATA").Merge(dx.Tables("Table3"))
            ds.Tables("Parameters").Merge(dx.Tables("Table4"))

            ' Report_Print is assigned to _Report at once so the Disposed handler can release it
            ' even if a later step throws.
            Dim Report_Print As New rptTJ_045
            _Report = Report_Print
            ' The designer-held report gets the data too, because it is the one that receives
            ' SetParameterValue calls and does the PDF export.
            Me.rptTJ_0451.SetDataSource(ds)
            Me.rptTJ_0451.Refresh()

            Report_Print.SetDataSource(ds)
            ' The viewer shows Report_Print, whose parameters come through ParameterFieldInfo
            ' assigned after the loop rather than through SetParameterValue.
            Me.TJ_045.ReportSource = Report_Print

            ' Sixteen fields each hold exactly one discrete value, one field per parameter row.
            Dim crParameterFields As New ParameterFields
            Dim crParameterField1 As New ParameterField
            Dim crParameterField2 As New ParameterField
            Dim crParameterField3 As New ParameterField
            Dim crParameterField4 As New ParameterField
            Dim crParameterField5 As New ParameterField
            Dim crParameterField6 As New ParameterField
            Dim crParameterField7 As New ParameterField
            Dim crParameterField8 As New ParameterField
            Dim crParameterField9 As New ParameterField
            Dim crParameterField10 As New ParameterField
            Dim crParameterField11 As New ParameterField
            Dim crParameterField12 As New ParameterField
            Dim crParameterField13 As New ParameterField
            Dim crParameterField14 As New ParameterField
            Dim crParameterField15 As New ParameterField
            Dim crParameterField16 As New ParameterField
            Dim crParameterDiscreteValue1 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue2 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue3 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue4 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue5 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue6 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue7 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue8 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue9 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue10 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue11 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue12 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue13 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue14 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue15 As New ParameterDiscreteValue()
            Dim crParameterDiscreteValue16 As New ParameterDiscreteValue()
            Dim report1 As New ReportDocument()
            Dim FileName As String = ""
            Dim pParameterName As String
            Dim pParameterValue As String = "0"

            ' Rows are read by index, so the Parameters table needs at least sixteen rows; with
            ' fewer, Rows(i) throws and the message box is shown. Rows beyond the sixteenth are
            ' ignored.
            For i = 0 To 15
                ' The parameter name comes from the row itself, so the position only chooses which
                ' field object is used, apart from index 4, which also supplies the export file
                ' name.
                pParameterName = Trim(ds.Tables("Parameters").Rows(i).Item("ParameterName"))
                ' A null ParameterValue becomes an empty string instead of failing in Trim.
                If Not IsDBNull(ds.Tables("Parameters").Rows(i).Item("ParameterValue")) Then
                    pParameterValue = Trim(ds.Tables("Parameters").Rows(i).Item("ParameterValue"))
                Else
                    pParameterValue = ""
                End If

                ' Every case follows the same four steps. It names the field, sets its single
                ' value, adds the field to the collection, and pushes the same pair to rptTJ_0451.
                Select Case i
                    Case 0
                        crParameterField1.ParameterFieldName = pParameterName
                        crParameterDiscreteValue1.Value = pParameterValue
                        crParameterField1.CurrentValues.Add(crParameterDiscreteValue1)
                        crParameterFields.Add(crParameterField1)
                        ' The direct SetParameterValue matters for export mode, because
                        ' ExportToDisk runs on rptTJ_0451 and not through the viewer's
                        ' ParameterFieldInfo.
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 1
                        crParameterField2.ParameterFieldName = pParameterName
                        crParameterDiscreteValue2.Value = pParameterValue
                        crParameterField2.CurrentValues.Add(crParameterDiscreteValue2)
                        crParameterFields.Add(crParameterField2)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 2
                        crParameterField3.ParameterFieldName = pParameterName
                        crParameterDiscreteValue3.Value = pParameterValue
                        crParameterField3.CurrentValues.Add(crParameterDiscreteValue3)
                        crParameterFields.Add(crParameterField3)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 3
                        crParameterField4.ParameterFieldName = pParameterName
                        crParameterDiscreteValue4.Value = pParameterValue
                        crParameterField4.CurrentValues.Add(crParameterDiscreteValue4)
                        crParameterFields.Add(crParameterField4)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 4
                        crParameterField5.ParameterFieldName = pParameterName
                        crParameterDiscreteValue5.Value = pParameterValue
                        crParameterField5.CurrentValues.Add(crParameterDiscreteValue5)
                        crParameterFields.Add(crParameterField5)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                        ' Everything but the last four characters is kept and ".pdf" is appended,
                        ' so "TJ045_001.xml" becomes "TJ045_001.pdf". In export mode a value shorter than four
                        ' characters gives Left a negative length, which throws and ends up in the
                        ' message box.
                        If mDisplayType <> "V" Then FileName = Microsoft.VisualBasic.Left(pParameterValue, Len(pParameterValue) - 4) + ".pdf"
                    Case 5
                        crParameterField6.ParameterFieldName = pParameterName
                        crParameterDiscreteValue6.Value = pParameterValue
                        crParameterField6.CurrentValues.Add(crParameterDiscreteValue6)
                        crParameterFields.Add(crParameterField6)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 6
                        crParameterField7.ParameterFieldName = pParameterName
                        crParameterDiscreteValue7.Value = pParameterValue
                        crParameterField7.CurrentValues.Add(crParameterDiscreteValue7)
                        crParameterFields.Add(crParameterField7)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 7
                        crParameterField8.ParameterFieldName = pParameterName
                        crParameterDiscreteValue8.Value = pParameterValue
                        crParameterField8.CurrentValues.Add(crParameterDiscreteValue8)
                        crParameterFields.Add(crParameterField8)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 8
                        crParameterField9.ParameterFieldName = pParameterName
                        crParameterDiscreteValue9.Value = pParameterValue
                        crParameterField9.CurrentValues.Add(crParameterDiscreteValue9)
                        crParameterFields.Add(crParameterField9)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 9
                        crParameterField10.ParameterFieldName = pParameterName
                        crParameterDiscreteValue10.Value = pParameterValue
                        crParameterField10.CurrentValues.Add(crParameterDiscreteValue10)
                        crParameterFields.Add(crParameterField10)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 10
                        crParameterField11.ParameterFieldName = pParameterName
                        crParameterDiscreteValue11.Value = pParameterValue
                        crParameterField11.CurrentValues.Add(crParameterDiscreteValue11)
                        crParameterFields.Add(crParameterField11)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 11
                        crParameterField12.ParameterFieldName = pParameterName
                        crParameterDiscreteValue12.Value = pParameterValue
                        crParameterField12.CurrentValues.Add(crParameterDiscreteValue12)
                        crParameterFields.Add(crParameterField12)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 12
                        crParameterField13.ParameterFieldName = pParameterName
                        crParameterDiscreteValue13.Value = pParameterValue
                        crParameterField13.CurrentValues.Add(crParameterDiscreteValue13)
                        crParameterFields.Add(crParameterField13)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 13
                        crParameterField14.ParameterFieldName = pParameterName
                        crParameterDiscreteValue14.Value = pParameterValue
                        crParameterField14.CurrentValues.Add(crParameterDiscreteValue14)
                        crParameterFields.Add(crParameterField14)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 14
                        crParameterField15.ParameterFieldName = pParameterName
                        crParameterDiscreteValue15.Value = pParameterValue
                        crParameterField15.CurrentValues.Add(crParameterDiscreteValue15)
                        crParameterFields.Add(crParameterField15)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                    Case 15
                        crParameterField16.ParameterFieldName = pParameterName
                        crParameterDiscreteValue16.Value = pParameterValue
                        crParameterField16.CurrentValues.Add(crParameterDiscreteValue16)
                        crParameterFields.Add(crParameterField16)
                        rptTJ_0451.SetParameterValue(pParameterName, pParameterValue)
                End Select
            Next
            ' The viewer receives all sixteen fields at once, after the loop has filled them.
            Me.TJ_045.ParameterFieldInfo = crParameterFields
            ' Only the exact, case-sensitive string "V" means view; every other value, even an
            ' empty one, is treated as an export prefix.
            Select Case mDisplayType
                Case "V"
                    ' Both the embedded report and the viewer are refreshed so the viewer renders
                    ' with the data and parameters just set.
                    Me.rptTJ_0451.Refresh()
                    Me.TJ_045.Refresh()
                Case Else
                    ' The prefix and the file name are joined with no separator added. For
                    ' example, "Exports\" plus "TJ045_001.pdf" gives "Exports\TJ045_001.pdf", but
                    ' "Exports" gives "ExportsTJ045_001.pdf", so callers must include the trailing
                    ' backslash.
                    Me.rptTJ_0451.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & FileName)
                    ' After exporting, the form closes itself from inside its constructor, so
                    ' nothing is left on screen in export mode.
                    Me.Close()
            End Select
        Catch ex As Exception
            ' Only the message text is shown; the form stays open with whatever binding finished
            ' before the failure.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the form is disposed, including after the Close in export mode, and frees the
    ''' runtime-created report that the viewer was showing.
    ''' </summary>
    Private Sub rptTJ045_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The guard covers a constructor that failed before the report was created, and setting
        ' the field to Nothing keeps a second Disposed event from closing it twice.
        If _Report IsNot Nothing Then
            _Report.Close()
            _Report.Dispose()
            _Report = Nothing
        End If
    End Sub
End Class
