' Loads report data from an XML file into a typed dataset, binds it to a Crystal report, and then
' either shows the report in a viewer or exports it as a PDF. All the work happens in the
' constructor. The XML's three tables are merged into the dataset and bound to two report
' instances, and seven parameter rows are applied to both. The display type picks viewing ("V") or
' export to a path. The Disposed handler later closes both report objects.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Public Class rptTJ002BWinForm

    ''' <summary>
    ''' Keeps the instance handed to the viewer so the Disposed handler can close it; the designer's
    ''' rptTJ_002B1 is released separately.
    ''' </summary>
    Private mShownReport As ReportDocument

    ''' <summary>
    ''' mFileName is the XML path. mDisplayType is either "V" or a prefix put before the PDF name.
    ''' Any exception inside the Try only shows a message box, so the form is still constructed.
    ''' </summary>
    Sub New(ByVal mFileName As String, ByVal mDisplayType As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Dim i As Integer
        ' Merging works by table name, so the typed dataset must define MAINREPORT, REPORTDATA and
        ' Parameters.
        Dim ds As DataSet = New rptTJ002Bds
        Dim tempDataset As DataSet = New DataSet


        Try
            ' The file must yield tables named TABLE, TABLE1 and TABLE2. They fill MAINREPORT,
            ' REPORTDATA and Parameters in that order.
            tempDataset.ReadXml(mFileName)
            ds.Tables("MAINREPORT").Merge(tempDataset.Tables("TABLE"))
            ds.Tables("REPORTDATA").Merge(tempDataset.Tables("TABLE1"))
            ds.Tables("Parameters").Merge(tempDataset.Tables("TABLE2"))


            ' Both report instances get the same dataset. The viewer shows mReportToolTJB, while
            ' SetParameterValue and the export use rptTJ_002B1.
            Dim mReportToolTJB As rptTJ_002B = New rptTJ_002B
            mShownReport = mReportToolTJB
            rptTJ_002B1.SetDataSource(ds)
            rptTJ_002B1.Refresh()
            mReportToolTJB.SetDataSource(ds)
            CrystalReportViewer1.ReportSource = mReportToolTJB


            Dim paramFields As New ParameterFields ' Crystal Report Parameter Fields
            Dim paramField As New ParameterField   ' Instance desired Parameter Fields
            Dim paramField2 As New ParameterField   ' Instance desired Parameter Fields
            Dim paramField3 As New ParameterField   ' Instance desired Parameter Fields


            Dim paramField4 As New ParameterField
            Dim paramField5 As New ParameterField
            Dim paramField6 As New ParameterField
            Dim paramField7 As New ParameterField

            Dim mDiscreteValue As New ParameterDiscreteValue
            Dim mDiscreteValue2 As New ParameterDiscreteValue
            Dim mDiscreteValue3 As New ParameterDiscreteValue
            Dim mDiscreteValue4 As New ParameterDiscreteValue
            Dim mDiscreteValue5 As New ParameterDiscreteValue
            Dim mDiscreteValue6 As New ParameterDiscreteValue
            Dim mDiscreteValue7 As New ParameterDiscreteValue

            Dim strNewDocName As String = ""
            Dim paramName As String
            Dim paramValue As String = "0"


            ' Exactly seven Parameters rows are read. Row i fills field i+1, and any extra rows
            ' are ignored. If there are fewer rows, Rows(i) throws and the Catch handles it. A
            ' null ParameterValue becomes an empty string, and both name and value are trimmed.
            For i = 0 To 6
                paramName = Trim(ds.Tables("Parameters").Rows(i).Item("ParameterName"))
                If (Not IsDBNull(ds.Tables("Parameters").Rows(i).Item("ParameterValue"))) Then
                    paramValue = Trim(ds.Tables("Parameters").Rows(i).Item("ParameterValue"))
                Else
                    paramValue = ""
                End If

                If i = 0 Then
                    paramField.ParameterFieldName = paramName
                    mDiscreteValue.Value = paramValue
                    paramField.CurrentValues.Add(mDiscreteValue)
                    paramFields.Add(paramField)
                    rptTJ_002B1.SetParameterValue(paramName, paramValue)
                End If

                If i = 1 Then
                    paramField2.ParameterFieldName = paramName
                    mDiscreteValue2.Value = paramValue
                    paramField2.CurrentValues.Add(mDiscreteValue2)
                    paramFields.Add(paramField2)
                    rptTJ_002B1.SetParameterValue(paramName, paramValue)
                End If

                If i = 2 Then
                    paramField3.ParameterFieldName = paramName
                    mDiscreteValue3.Value = paramValue
                    paramField3.CurrentValues.Add(mDiscreteValue3)
                    paramFields.Add(paramField3)
                    rptTJ_002B1.SetParameterValue(paramName, paramValue)
                End If

                If i = 3 Then
                    paramField4.ParameterFieldName = paramName
                    mDiscreteValue4.Value = paramValue
                    paramField4.CurrentValues.Add(mDiscreteValue4)
                    paramFields.Add(paramField4)
                    rptTJ_002B1.SetParameterValue(paramName, paramValue)
                End If

                If i = 4 Then
                    paramField5.ParameterFieldName = paramName
                    mDiscreteValue5.Value = paramValue
                    paramField5.CurrentValues.Add(mDiscreteValue5)
                    paramFields.Add(paramField5)
                    rptTJ_002B1.SetParameterValue(paramName, paramValue)
                    ' The PDF name is the fifth parameter's value with its last four characters
                    ' replaced, so "TJ002B.xml" becomes "TJ002B.pdf". In export mode a value shorter than four
                    ' characters makes Left throw, which ends in the Catch below.
                    If mDisplayType <> "V" Then strNewDocName = Microsoft.VisualBasic.Left(paramValue, Len(paramValue) - 4) + ".pdf"
                End If

                If i = 5 Then
                    paramField6.ParameterFieldName = paramName
                    mDiscreteValue6.Value = paramValue
                    paramField6.CurrentValues.Add(mDiscreteValue6)
                    paramFields.Add(paramField6)
                    rptTJ_002B1.SetParameterValue(paramName, paramValue)
                End If

                If i = 6 Then
                    paramField7.ParameterFieldName = paramName
                    mDiscreteValue7.Value = paramValue
                    paramField7.CurrentValues.Add(mDiscreteValue7)
                    paramFields.Add(paramField7)
                    rptTJ_002B1.SetParameterValue(paramName, paramValue)
                End If

            Next

            ' The viewer's report, mReportToolTJB, gets its parameter values only through this
            ' collection, because SetParameterValue above is called on rptTJ_002B1 alone.
            CrystalReportViewer1.ParameterFieldInfo = paramFields


            ' Only the exact string "V" selects on-screen display; every other value means export.
            Select Case mDisplayType

                Case "V"
                    'Display the PDF in the rptViewer Screen
                    rptTJ_002B1.Refresh()
                    Me.CrystalReportViewer1.Refresh()

                Case Else
                    'Send the PDF to the disk
                    rptTJ_002B1.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & strNewDocName)
                    Me.Close()


            End Select

        Catch ex As Exception
            ' Only the message is shown, and the form is left with whatever binding and parameters
            ' were set before the failure.
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Each report is closed before it is disposed, and each one is checked for Nothing first, so
    ''' teardown still runs if construction failed early.
    ''' </summary>
    Private Sub rptTJ002BWinForm_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If mShownReport IsNot Nothing Then
            mShownReport.Close()
            mShownReport.Dispose()
        End If
        If rptTJ_002B1 IsNot Nothing Then
            rptTJ_002B1.Close()
            rptTJ_002B1.Dispose()
        End If
    End Sub

End Class
