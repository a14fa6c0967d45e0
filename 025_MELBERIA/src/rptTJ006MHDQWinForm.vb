' Loads report data from an XML file given by path and shows it in a Crystal Reports viewer, or
' exports it to PDF. The constructor merges three XML tables into a typed dataset and binds it to
' two report objects: the designer's rptTJ_0061 and a new rptSummary shown in the viewer. It then
' copies nine parameter rows to both reports. Any error is caught and shown in a message box.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data
Imports System.Data.OleDb
Public Class rptTJ006MHDQWinForm
    Sub New(ByVal mFileName As String, ByVal mDisplayType As String)
        ' This call is required by the designer.
        InitializeComponent()
        Dim myCount As Integer
        Dim dsMain As DataSet = New rptTJ006MHDQds
        Dim dsTemp As DataSet = New DataSet
        Try
            dsTemp.ReadXml(mFileName)
            ' The XML's TABLE, TABLE1 and TABLE2 sections map in order onto the typed MAINREPORT,
            ' REPORTDATA and Parameters tables.
            dsMain.Tables("MAINREPORT").Merge(dsTemp.Tables("TABLE"))
            dsMain.Tables("REPORTDATA").Merge(dsTemp.Tables("TABLE1"))
            dsMain.Tables("Parameters").Merge(dsTemp.Tables("TABLE2"))
            Dim rptSummary As New rptTJ_TJ006MHDQ
            ' The viewer keeps using rptSummary after the constructor returns, so it is closed and
            ' disposed only when the form is disposed.
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        rptSummary.Close()
                                        rptSummary.Dispose()
                                    End Sub
            Me.rptTJ_0061.SetDataSource(dsMain)
            Me.rptTJ_0061.Refresh()

            rptSummary.SetDataSource(dsMain)
            CrystalReportViewer1.ReportSource = rptSummary
            Dim reppars As New ParameterFields
            Dim myFileName As String = ""
            ' Exactly rows 0 to 8 are read, so fewer than nine parameter rows throws and ends up
            ' in the message box.
            For myCount = 0 To 8
                Dim paramName As String = Trim(dsMain.Tables("Parameters").Rows(myCount).Item("ParameterName"))
                Dim paramValue As String
                ' A DBNull value becomes an empty string, because Trim cannot convert DBNull.
                If IsDBNull(dsMain.Tables("Parameters").Rows(myCount).Item("ParameterValue")) Then
                    paramValue = ""
                Else
                    paramValue = Trim(dsMain.Tables("Parameters").Rows(myCount).Item("ParameterValue"))
                End If
                reppars.Add(NewRepParam(paramName, paramValue))
                Me.rptTJ_0061.SetParameterValue(paramName, paramValue)
                If myCount = 4 Then
                    ' The fifth parameter holds a file name whose last four characters are
                    ' replaced, so "ABC.xml" becomes "ABC.pdf". In export mode a value shorter than four
                    ' characters makes Left throw.
                    If mDisplayType <> "V" Then myFileName = Microsoft.VisualBasic.Left(paramValue, Len(paramValue) - 4) & ".pdf"
                End If
            Next
            CrystalReportViewer1.ParameterFieldInfo() = reppars
            ' Any value other than "V" is a path prefix joined directly to the name, so "C:\out\"
            ' with "ABC.pdf" gives "C:\out\ABC.pdf". The form then closes without being shown.
            Select Case mDisplayType
                Case "V"
                    Me.rptTJ_0061.Refresh()
                    Me.CrystalReportViewer1.Refresh()
                Case Else
                    Me.rptTJ_0061.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & myFileName)
                    Me.Close()
            End Select
        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Wraps a name and one discrete value in the ParameterField form that the viewer's
    ''' ParameterFieldInfo expects.
    ''' </summary>
    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) As ParameterField
        Dim myReturn As New ParameterField
        Dim myDV As New ParameterDiscreteValue
        myReturn.ParameterFieldName = pname
        myDV.Value = pvalue
        myReturn.CurrentValues.Add(myDV)
        Return myReturn
    End Function
End Class
