' Shows or exports the TJ-003A Crystal report from data saved as an XML file. The constructor
' reads the file and copies its three tables into the typed report dataset. It then feeds that
' dataset to two report instances and pushes seven parameter rows both into the viewer's parameter
' list and into rptTJ_003A1. With display type "V" the form keeps the report in its viewer; any
' other value is used as an output path prefix, rptTJ_003A1 is exported to PDF there and the form
' closes. A failure anywhere in this sequence is shown in a message box instead of propagating.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms

Public Class rptTJ_003AWinForm
    Public Sub New(mFileName As String, mDisplayType As String)
        MyBase.New()
        Dim myCounter As Integer
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Closes and disposes rptTJ_003A1 when the form is disposed, so the report engine is
        ' released together with the form.
        AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                    rptTJ_003A1.Close()
                                    rptTJ_003A1.Dispose()
                                End Sub

        ' Add any initialization after the InitializeComponent() call.
        Dim mdsReport As New rptTJ003Ads
        Dim dsTemp As New DataSet
        Try
            ' The XML must supply tables named TABLE, TABLE1 and TABLE2. Their rows are merged
            ' into MAINREPORT, REPORTDATA and Parameters of the typed dataset.
            dsTemp.ReadXml(mFileName)
            mdsReport.Tables("MAINREPORT").Merge(dsTemp.Tables("TABLE"))
            mdsReport.Tables("REPORTDATA").Merge(dsTemp.Tables("TABLE1"))
            mdsReport.Tables("Parameters").Merge(dsTemp.Tables("TABLE2"))

            ' A second report instance is created for the viewer, and its handler mirrors the one
            ' above so that it is also closed and disposed with the form.
            Dim oReport As New rptTJ_003A
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        oReport.Close()
                                        oReport.Dispose()
                                    End Sub

            rptTJ_003A1.SetDataSource(mdsReport)
            rptTJ_003A1.Refresh()
            ' Both instances share the same dataset, but only rptTJ_003A1 receives parameter
            ' values through SetParameterValue. oReport's viewer gets them through
            ' ParameterFieldInfo.
            oReport.SetDataSource(mdsReport)
            CrystalReportViewer1.ReportSource = oReport

            ' One field/value pair is declared per Parameters row, so each of the seven can carry
            ' its own name and value.
            Dim myParameterFields As New ParameterFields
            Dim myParameterField0 As New ParameterField
            Dim myParameterField1 As New ParameterField
            Dim myParameterField2 As New ParameterField
            Dim myParameterField3 As New ParameterField
            Dim myParameterField4 As New ParameterField
            Dim myParameterField5 As New ParameterField
            Dim myParameterField6 As New ParameterField

            Dim myParameterDiscreteValue0 As New ParameterDiscreteValue
            Dim myParameterDiscreteValue1 As New ParameterDiscreteValue
            Dim myParameterDiscreteValue2 As New ParameterDiscreteValue
            Dim myParameterDiscreteValue3 As New ParameterDiscreteValue
            Dim myParameterDiscreteValue4 As New ParameterDiscreteValue
            Dim myParameterDiscreteValue5 As New ParameterDiscreteValue
            Dim myParameterDiscreteValue6 As New ParameterDiscreteValue
            Dim mFileNameOnly As String = ""
            Dim mParameterName As String
            Dim strValue As String = "0"

            ' Reads exactly rows 0 to 6. A Parameters table with fewer than seven rows raises an
            ' exception that ends in the message box, so no report is shown or exported.
            For myCounter = 0 To 6
                mParameterName = Trim(CStr(mdsReport.Tables("Parameters").Rows(myCounter).Item("ParameterName")))

                ' A DBNull value becomes an empty string, so the parameter still receives a value.
                If IsDBNull(mdsReport.Tables("Parameters").Rows(myCounter).Item("ParameterValue")) = False Then
                    strValue = Trim(CStr(mdsReport.Tables("Parameters").Rows(myCounter).Item("ParameterValue")))
                Else
                    strValue = ""
                End If
                ' Each branch repeats the same steps for its row: name the field, store the value,
                ' add it to the viewer collection, and set the same value on rptTJ_003A1 by name.
                If myCounter = 0 Then
                    myParameterField0.ParameterFieldName = mParameterName
                    myParameterDiscreteValue0.Value = strValue
                    myParameterField0.CurrentValues.Add(myParameterDiscreteValue0)
                    myParameterFields.Add(myParameterField0)
                    rptTJ_003A1.SetParameterValue(mParameterName, (strValue))
                End If
                If myCounter = 1 Then
                    myParameterField1.ParameterFieldName = mParameterName
                    myParameterDiscreteValue1.Value = strValue
                    myParameterField1.CurrentValues.Add(myParameterDiscreteValue1)
                    myParameterFields.Add(myParameterField1)
                    rptTJ_003A1.SetParameterValue(mParameterName, (strValue))
                End If

                If myCounter = 2 Then
                    myParameterField2.ParameterFieldName = mParameterName
                    myParameterDiscreteValue2.Value = strValue
                    myParameterField2.CurrentValues.Add(myParameterDiscreteValue2)
                    myParameterFields.Add(myParameterField2)
                    rptTJ_003A1.SetParameterValue(mParameterName, (strValue))
                End If

                If myCounter = 3 Then
                    myParameterField3.ParameterFieldName = mParameterName
                    myParameterDiscreteValue3.Value = strValue
                    myParameterField3.CurrentValues.Add(myParameterDiscreteValue3)
                    myParameterFields.Add(myParameterField3)
                    rptTJ_003A1.SetParameterValue(mParameterName, (strValue))
                End If

                ' The value in row 4 also serves as the source file name from which the export
                ' name is built when not viewing.
                If myCounter = 4 Then
                    myParameterField4.ParameterFieldName = mParameterName
                    myParameterDiscreteValue4.Value = strValue
                    myParameterField4.CurrentValues.Add(myParameterDiscreteValue4)
                    myParameterFields.Add(myParameterField4)
                    rptTJ_003A1.SetParameterValue(mParameterName, (strValue))
                    ' Drops the last four characters and appends .pdf, so "TJ003B.xml" gives
                    ' "TJ003B.pdf". In export mode a value shorter than four characters, including an empty one,
                    ' makes Left throw.
                    If mDisplayType <> "V" Then mFileNameOnly = Strings.Left(strValue, Len(strValue) - 4) + ".pdf"
                End If
                If myCounter = 5 Then
                    myParameterField5.ParameterFieldName = mParameterName
                    myParameterDiscreteValue5.Value = strValue
                    myParameterField5.CurrentValues.Add(myParameterDiscreteValue5)
                    myParameterFields.Add(myParameterField5)
                    rptTJ_003A1.SetParameterValue(mParameterName, (strValue))
                End If
                If myCounter = 6 Then
                    myParameterField6.ParameterFieldName = mParameterName
                    myParameterDiscreteValue6.Value = strValue
                    myParameterField6.CurrentValues.Add(myParameterDiscreteValue6)
                    myParameterFields.Add(myParameterField6)
                    rptTJ_003A1.SetParameterValue(mParameterName, (strValue))
                End If
            Next

            ' Assigned after the loop, so the viewer receives all seven parameters together.
            Me.CrystalReportViewer1.ParameterFieldInfo = myParameterFields

            ' The comparison with "V" is case-sensitive, so "v" takes the export path.
            Select Case mDisplayType
                Case "V"
                    rptTJ_003A1.Refresh()
                    CrystalReportViewer1.Refresh()

                Case Else
                    ' mDisplayType is joined directly to the derived name, so it must end with a
                    ' path separator. For example, "out\" and "TJ003A.xml" give "out\TJ003A.pdf".
                    rptTJ_003A1.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & mFileNameOnly)
                    ' The form closes and the constructor returns right after exporting, skipping
                    ' the refresh below.
                    Me.Close()
                    Exit Sub
            End Select
            ' Reached only in view mode.
            rptTJ_003A1.Refresh()
            CrystalReportViewer1.Refresh()
        Catch ex As Exception
            ' Errors from reading, merging, parameter setup or export are shown to the user and
            ' then swallowed, so the form is still constructed.
            MessageBox.Show(ex.Message)

        End Try

    End Sub
End Class
