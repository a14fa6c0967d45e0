' Loads report data from an XML file into a typed dataset, binds it to two Crystal report objects,
' and applies six named parameters taken from that data. It then either shows the report in the
' viewer or exports it to PDF and closes. All the work happens in the constructor, and order
' matters: the XML must be read and merged first, because both the data binding and the parameter
' loop read the merged tables. A display type of "V" means view; any other value is used as the
' path prefix of the exported file.
Imports CrystalDecisions.CrystalReports.Engine
Public Class rptTJ003JWinForm
    Private _Report As ReportDocument

    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim myRowIndex As Integer
        Dim myDataSet As DataSet
        Dim myXMLDataSet As DataSet

        ' The typed dataset supplies the MAINREPORT, REPORTDATA and Parameters tables; the XML's
        ' TABLE, TABLE1 and TABLE2 are copied into them in that order.
        myDataSet = New rptTJ003Jds
        myXMLDataSet = New DataSet

        Try
            myXMLDataSet.ReadXml(mFileName)

            ' If the XML lacks TABLE, TABLE1 or TABLE2, the lookup yields Nothing and Merge
            ' throws; the catch below then shows the message, and the viewer is left without a
            ' report.
            myDataSet.Tables("MAINREPORT").Merge(myXMLDataSet.Tables("TABLE"))
            myDataSet.Tables("REPORTDATA").Merge(myXMLDataSet.Tables("TABLE1"))
            myDataSet.Tables("Parameters").Merge(myXMLDataSet.Tables("TABLE2"))

            Dim mReportObject As rptTJ_003J
            mReportObject = New rptTJ_003J
            ' mReportObject outlives the constructor as the viewer's source, so it is closed and
            ' disposed only when the form itself is disposed.
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        mReportObject.Close()
                                        mReportObject.Dispose()
                                    End Sub

            ' Both report instances get the same data, but they have different jobs: rptTJ_003J1
            ' receives the parameter values and does the PDF export. mReportObject is what the
            ' viewer displays, and it gets its parameters only through the viewer's
            ' ParameterFieldInfo.
            rptTJ_003J1.SetDataSource(myDataSet)
            rptTJ_003J1.Refresh()

            mReportObject.SetDataSource(myDataSet)
            Me.CrystalReportViewer1.ReportSource = mReportObject

            'Set the formula and parameters in viewer

            Dim myDefinedParameters As New CrystalDecisions.Shared.ParameterFields
            Dim myParam1 As New CrystalDecisions.Shared.ParameterField
            Dim myParam2 As New CrystalDecisions.Shared.ParameterField
            Dim myParam3 As New CrystalDecisions.Shared.ParameterField
            Dim myParam4 As New CrystalDecisions.Shared.ParameterField
            Dim myParam5 As New CrystalDecisions.Shared.ParameterField
            Dim myParam6 As New CrystalDecisions.Shared.ParameterField

            Dim myDiscreteValue1 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim myDiscreteValue2 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim myDiscreteValue3 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim myDiscreteValue4 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim myDiscreteValue5 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim myDiscreteValue6 As New CrystalDecisions.Shared.ParameterDiscreteValue

            Dim myCrReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim mPdfFileName As String = ""
            Dim myParameterName As String
            Dim myParameterValue As String
            myParameterValue = "0"

            ' Rows 0 to 5 of Parameters are read, so the table must hold at least six rows; fewer
            ' makes Rows throw, and the catch reports it. Each pass runs only the If block that
            ' matches its index.
            For myRowIndex = 0 To 5 Step 1

                'Get the Parameter Value into variable from the Parameters Table
                myParameterName = Trim(myDataSet.Tables("Parameters").Rows(myRowIndex)("ParameterName"))
                ' A null value becomes an empty string, so it cannot inherit the previous row's
                ' value from the reused variable.
                If Not IsDBNull(myDataSet.Tables("Parameters").Rows(myRowIndex)("ParameterValue")) Then
                    myParameterValue = Trim(myDataSet.Tables("Parameters").Rows(myRowIndex)("ParameterValue"))
                Else
                    myParameterValue = ""
                End If

                'All parameter fields in the report should be programatically set to the desired value.
                If myRowIndex = 0 Then
                    myParam1.ParameterFieldName = myParameterName
                    myDiscreteValue1.Value = myParameterValue
                    myParam1.CurrentValues.Add(myDiscreteValue1)
                    myDefinedParameters.Add(myParam1)
                    rptTJ_003J1.SetParameterValue(myParameterName, myParameterValue)
                End If
                If myRowIndex = 1 Then
                    myParam2.ParameterFieldName = myParameterName
                    myDiscreteValue2.Value = myParameterValue
                    myParam2.CurrentValues.Add(myDiscreteValue2)
                    myDefinedParameters.Add(myParam2)
                    rptTJ_003J1.SetParameterValue(myParameterName, myParameterValue)
                End If
                If myRowIndex = 2 Then
                    myParam3.ParameterFieldName = myParameterName
                    myDiscreteValue3.Value = myParameterValue
                    myParam3.CurrentValues.Add(myDiscreteValue3)
                    myDefinedParameters.Add(myParam3)
                    rptTJ_003J1.SetParameterValue(myParameterName, myParameterValue)
                End If
                If myRowIndex = 3 Then
                    myParam4.ParameterFieldName = myParameterName
                    myDiscreteValue4.Value = myParameterValue
                    myParam4.CurrentValues.Add(myDiscreteValue4)
                    myDefinedParameters.Add(myParam4)
                    rptTJ_003J1.SetParameterValue(myParameterName, myParameterValue)
                End If
                If myRowIndex = 4 Then
                    myParam5.ParameterFieldName = myParameterName
                    myDiscreteValue5.Value = myParameterValue
                    myParam5.CurrentValues.Add(myDiscreteValue5)
                    myDefinedParameters.Add(myParam5)
                    rptTJ_003J1.SetParameterValue(myParameterName, myParameterValue)
                    ' Row 4 holds a file name, and its last four characters are swapped for
                    ' ".pdf", so "TJ003J_1234.xml" becomes "TJ003J_1234.pdf". In export mode a value
                    ' shorter than four characters makes Left throw.
                    If mDisplayType <> "V" Then mPdfFileName = Microsoft.VisualBasic.Left(myParameterValue, Len(myParameterValue) - 4) & ".pdf"
                End If
                If myRowIndex = 5 Then
                    myParam6.ParameterFieldName = myParameterName
                    myDiscreteValue6.Value = myParameterValue
                    myParam6.CurrentValues.Add(myDiscreteValue6)
                    myDefinedParameters.Add(myParam6)
                    rptTJ_003J1.SetParameterValue(myParameterName, myParameterValue)
                End If
            Next

            ' Assigned after the loop so the viewer gets all six fields at once.
            CrystalReportViewer1.ParameterFieldInfo = myDefinedParameters

            ' The prefix is joined with no separator: "D:\Reports\" plus a row 4 value of "R.xml"
            ' writes "D:\Reports\R.pdf", so a folder prefix needs its own trailing backslash.
            If mDisplayType <> "V" Then
                rptTJ_003J1.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, mDisplayType & mPdfFileName)
                Me.Close()
            Else
                rptTJ_003J1.Refresh()
                CrystalReportViewer1.Refresh()
            End If

        Catch ex As Exception
            ' Any failure above is shown to the user and swallowed, so the constructor still
            ' returns a form.
            MessageBox.Show(ex.Message)
        End Try

    End Sub


End Class
