' Reads an XML file of three tables into a typed report dataset, binds it to Crystal Reports
' objects and builds seven report parameters from its Parameters table. The second constructor
' argument picks the outcome: "V" shows the report in the viewer, and any other value is used as a
' path prefix for a PDF export named from the fifth parameter. Any error is caught and shown in a
' message box.
Imports System.Runtime.InteropServices
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Drawing.Printing
Imports System.IO
Public Class rptTJ001SAMSWinForm

    ''' <summary>
    ''' Holds the viewer's report so that ReleaseReport can close it when the form is disposed.
    ''' </summary>
    Private _Report As ReportDocument

    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)
        Dim i As Integer
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


        Dim myDs As DataSet
        Dim DsRes As DataSet

        Dim ParamName As String
        Dim ParamValue As String
        Dim CaseNumber As String

        Dim myParam As ParameterFields

        myDs = New rptTJ001SAMSds()
        DsRes = New DataSet
        Try
            ' The XML must produce tables named TABLE, TABLE1 and TABLE2, and a missing one makes
            ' its Merge fail.
            DsRes.ReadXml(mFileName)
            myDs.Tables("MAINREPORT").Merge(DsRes.Tables("TABLE"))
            myDs.Tables("REPORTDATA").Merge(DsRes.Tables("TABLE1"))
            myDs.Tables("Parameters").Merge(DsRes.Tables("TABLE2"))


            ' Both report objects get the same dataset: rptDoc feeds the viewer, while rptTJ_001
            ' is refreshed and exported.
            Dim rptDoc As New rptTJ_001_SAMS
            _Report = rptDoc
            rptTJ_001.SetDataSource(myDs)
            rptTJ_001.Refresh()


            rptDoc.SetDataSource(myDs)
            CrystalReportViewer1.ReportSource = rptDoc


            myParam = New ParameterFields()
            CaseNumber = ""
            ' Reads rows 0 to 6, so the Parameters table needs at least seven rows, and a DBNull
            ' value becomes an empty string.
            For i = 0 To 6
                ParamName = Trim(myDs.Tables("Parameters").Rows(i)("ParameterName"))

                If Not IsDBNull(myDs.Tables("Parameters").Rows(i)("ParameterValue")) Then
                    ParamValue = Trim(myDs.Tables("Parameters").Rows(i)("ParameterValue"))
                Else
                    ParamValue = ""
                End If

                myParam.Add(NewRepParam(ParamName, ParamValue))
                If i = 4 Then
                    ' Drops the last four characters of the fifth parameter's value, so
                    ' "C-1234abcd" becomes "C-1234.pdf". In export mode a value shorter than four characters
                    ' makes Left throw.
                    If mDisplayType <> "V" Then CaseNumber = Microsoft.VisualBasic.Left(ParamValue, Len(ParamValue) - 4) & ".pdf"
                End If


            Next
            CrystalReportViewer1.ParameterFieldInfo = myParam

            Select Case mDisplayType
                Case "V"
                    rptTJ_001.Refresh()
                    CrystalReportViewer1.Refresh()
                Case Else
                    ' If CaseNumber holds separators or "..", its resolved folder differs from the
                    ' prefix's folder and the export is refused, so prefix "C:\out\" with
                    ' "..\a.pdf" resolves to "C:\a.pdf" and is not "C:\out".
                    Dim exportDir As String = Path.GetDirectoryName(Path.GetFullPath(mDisplayType & "x.pdf"))
                    Dim exportPath As String = Path.GetFullPath(mDisplayType & CaseNumber)
                    If Not String.Equals(Path.GetDirectoryName(exportPath), exportDir, StringComparison.OrdinalIgnoreCase) Then
                        Throw New InvalidOperationException("The case number is not a valid file name: " & CaseNumber)
                    End If
                    ' The parameters were given only to the viewer, so each value is copied onto
                    ' rptTJ_001 before export, and CurrentValues(0) is the single value that
                    ' NewRepParam added.
                    For Each pf As ParameterField In myParam
                        rptTJ_001.SetParameterValue(pf.Name, CType(pf.CurrentValues(0), ParameterDiscreteValue).Value)
                    Next
                    rptTJ_001.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & CaseNumber)
                    Me.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try


    End Sub


    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) As ParameterField
        Dim myParam As New ParameterField
        Dim myDiscreteValue As New ParameterDiscreteValue

        myParam.ParameterFieldName = pname
        myDiscreteValue.Value = pvalue
        myParam.CurrentValues.Add(myDiscreteValue)
        Return myParam
    End Function
    Private Sub ReleaseReport(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If _Report IsNot Nothing Then
            _Report.Close()
            _Report.Dispose()
            _Report = Nothing
        End If
    End Sub
    'This function returs a string or an empty string depending of values in database
    Private Function CStrDBNull(ByVal item As Object) As String
        If Not IsDBNull(item) Then
            CStrDBNull = Trim(item)
        Else
            CStrDBNull = ""
        End If

    End Function

   
End Class
