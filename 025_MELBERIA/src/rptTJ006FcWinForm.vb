Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.SqlClient
Imports System.Configuration.ConfigurationManager
Imports MELBERIA.Machines.Shared
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared

Public Class rptTJ006FCWinForm

    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)

        Dim iLoop As Integer

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim mainReportDs As New rptTJ006Fds
        Dim tempDs As New Data.DataSet

        Try
            ' read in the data from the xml file
            tempDs.ReadXml(mFileName)

            ' merge the extracted data with the report empty dataset.
            mainReportDs.Tables("MAINREPORT").Merge(tempDs.Tables("TABLE"))
            mainReportDs.Tables("REPORTDATA").Merge(tempDs.Tables("TABLE1"))
            mainReportDs.Tables("Parameters").Merge(tempDs.Tables("TABLE2"))

            ' Must run after MAINREPORT is merged and before the date parameters are set below.
            sbGetDates(mainReportDs)

            ' instantiate a new document
            Dim mainReportDoc As New rptTJ_006F
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        mainReportDoc.Close()
                                        mainReportDoc.Dispose()
                                    End Sub
            ' now assign the DS to the report.
            rptTJ_003C1.SetDataSource(mainReportDs)
            rptTJ_003C1.Refresh()
            mainReportDoc.SetDataSource(mainReportDs)

            ' and assign the report to the report viewer

            CrystalReportViewer1.ReportSource = mainReportDoc

            ' Assign the parameters from the dataset

            Dim repParams As New CrystalDecisions.Shared.ParameterFields
            Dim lsParam As String = ""
            ' Parameters must hold at least eight rows; extra rows are ignored.
            For iLoop = 0 To 7
                Dim repParamName As String = Trim(mainReportDs.Tables("Parameters").Rows(iLoop).Item("ParameterName"))

                Dim repParamValue As String
                If Not IsDBNull(mainReportDs.Tables("Parameters").Rows(iLoop).Item("ParameterValue")) _
                    Then repParamValue = Trim(mainReportDs.Tables("Parameters").Rows(iLoop).Item("ParameterValue")) _
                    Else repParamValue = ""
                repParams.Add(NewRepParam(repParamName, repParamValue))
                rptTJ_003C1.SetParameterValue(repParamName, repParamValue)
                If iLoop = 4 Then
                    ' Strips the last four characters, assumed to be an extension, and adds
                    ' ".pdf", so "summary.xml" becomes "summary.pdf"; in export mode a value shorter than four
                    ' characters throws and ends in the message box.
                    If mDisplayType <> "V" Then lsParam = Strings.Left(repParamValue, Len(repParamValue) - 4) + ".pdf"
                End If
            Next

            repParams.Add(NewRepParam("mStartDate", mStartDate))
            rptTJ_003C1.SetParameterValue("mStartDate", mStartDate)

            repParams.Add(NewRepParam("mEndDate", mEndDate))
            rptTJ_003C1.SetParameterValue("mEndDate", mEndDate)

            CrystalReportViewer1.ParameterFieldInfo = repParams

            Select Case mDisplayType
                Case "V"
                    rptTJ_003C1.Refresh()
                    CrystalReportViewer1.Refresh()

                Case Else
                    ' Any mode but "V" is a path prefix joined without a separator, so it must end
                    ' with one.
                    rptTJ_003C1.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType + lsParam)
                    Me.Close()

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    Private Function NewRepParam(ByVal pName As String, ByVal pValue As String) As CrystalDecisions.Shared.ParameterField
        Dim repParam As New CrystalDecisions.Shared.ParameterField
        Dim repParamVal As New CrystalDecisions.Shared.ParameterDiscreteValue

        repParam.ParameterFieldName = pName
        repParamVal.Value = pValue
        repParam.CurrentValues.Add(repParamVal)


        Return repParam
    End Function

    ''' <summary>
    ''' These start past any real date so the first non-empty WorkDate replaces both; with no dated
    ''' rows they pass to the report unchanged.
    ''' </summary>
    Private mStartDate As String = "1/1/2500"
    Private mEndDate As String = "1/1/1700"

    Private Sub sbGetDates(ByVal ds As DataSet)
        Try
            For Each row As DataRow In ds.Tables("MAINREPORT").Rows
                Dim workDate As String = row.Item("WorkDate").ToString

                If String.IsNullOrEmpty(workDate) Then
                Else
                    ' With Option Strict Off the strings are converted to dates using the current
                    ' culture; an unparsable date throws and stops the scan, keeping the range
                    ' found so far.
                    If DateTime.Compare(workDate, mStartDate) _
                        < 0 Then mStartDate = workDate
                    If DateTime.Compare(workDate, mEndDate) _
                        > 0 Then mEndDate = workDate
                End If

            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
