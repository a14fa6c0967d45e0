' Builds a Crystal report from an XML file and either shows it in the form's viewer or exports it
' to PDF. The constructor reads the XML into a plain DataSet, merges its three tables into the
' typed rptTJ003Cds, and binds that data to two report instances: myRpt, which the viewer
' displays, and rptTJ_003C1, which receives parameter values directly and is the one exported.
' Parameter names and values come from rows of the Parameters table. mDisplayType "V" selects
' viewing, and any other value exports. The Disposed handler releases both report instances.
Imports Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Partial Public Class rptTJ003CWinForm
    ''' <summary>
    ''' Assigned in the constructor only after the XML loads and merges, so it stays Nothing if that
    ''' fails; the Disposed handler checks for this.
    ''' </summary>
    Private myRpt As rptTJ_003C

    Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        Dim ds As System.Data.DataSet = New rptTJ003Cds
        Dim ds1 As New System.Data.DataSet
        Try
            Dim mIncr As Integer
            ds1.ReadXml(mFileName)
            ' ReadXml names inferred tables after the XML elements, so the file must yield TABLE,
            ' TABLE1 and TABLE2, which are merged into the typed tables by position in this
            ' sequence; any failure here jumps to the Catch and its message box.
            ds.Tables("MAINREPORT").Merge(ds1.Tables("TABLE"))
            ds.Tables("REPORTDATA").Merge(ds1.Tables("TABLE1"))
            ds.Tables("Parameters").Merge(ds1.Tables("TABLE2"))
            myRpt = New rptTJ_003C
            rptTJ_003C1.SetDataSource(ds)
            rptTJ_003C1.Refresh()
            myRpt.SetDataSource(ds)
            ' The viewer shows myRpt, which never gets SetParameterValue calls; its parameter
            ' values reach it only through the ParameterFieldInfo assigned after the loop.
            Me.CrystalReportViewer1.ReportSource = myRpt

            'Rem + Added to taka care of report Parameters 
            Dim pFields As ParameterFields = New ParameterFields
            Dim pField1 As ParameterField = New ParameterField
            Dim pField2 As ParameterField = New ParameterField
            Dim pField3 As ParameterField = New ParameterField
            Dim pField4 As ParameterField = New ParameterField
            Dim pField5 As ParameterField = New ParameterField
            Dim pField6 As ParameterField = New ParameterField
            Dim pField7 As ParameterField = New ParameterField
            Dim paramValue1 As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim paramValue2 As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim paramValue3 As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim paramValue4 As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim paramValue5 As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim paramValue6 As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim paramValue7 As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim myPDFFilename As String = ""
            Dim sName As String
            Dim sCVal As String = "0"

            ' Reads Parameters rows 0 through 5, so the table needs at least six rows or
            ' Rows(mIncr) throws into the Catch. Each row's name must be non-null, while a null
            ' value becomes an empty string. Row order decides the parameter slot, and row 4 also
            ' supplies the PDF file name.
            For mIncr = 0 To 5

                sName = Trim(ds.Tables("Parameters").Rows(mIncr)("ParameterName"))

                If Not IsDBNull(ds.Tables("Parameters").Rows(mIncr)("ParameterValue")) Then
                    sCVal = Trim(ds.Tables("Parameters").Rows(mIncr)("ParameterValue"))
                Else
                    sCVal = ""
                End If

                If mIncr = 0 Then
                    pField1.ParameterFieldName = sName
                    paramValue1.Value = sCVal
                    pField1.CurrentValues.Add(paramValue1)
                    pFields.Add(pField1)
                    rptTJ_003C1.SetParameterValue(sName, sCVal)

                End If

                If mIncr = 1 Then
                    pField2.ParameterFieldName = sName
                    paramValue2.Value = sCVal
                    pField2.CurrentValues.Add(paramValue2)
                    pFields.Add(pField2)
                    rptTJ_003C1.SetParameterValue(sName, sCVal)
                End If

                If mIncr = 2 Then
                    pField3.ParameterFieldName = sName
                    paramValue3.Value = sCVal
                    pField3.CurrentValues.Add(paramValue3)
                    pFields.Add(pField3)
                    rptTJ_003C1.SetParameterValue(sName, sCVal)
                End If

                If mIncr = 3 Then
                    pField4.ParameterFieldName = sName
                    paramValue4.Value = sCVal
                    pField4.CurrentValues.Add(paramValue4)
                    pFields.Add(pField4)
                    rptTJ_003C1.SetParameterValue(sName, sCVal)
                End If

                If mIncr = 4 Then
                    pField5.ParameterFieldName = sName
                    paramValue5.Value = sCVal
                    pField5.CurrentValues.Add(paramValue5)
                    pFields.Add(pField5)
                    rptTJ_003C1.SetParameterValue(sName, sCVal)
                    ' In export mode the fifth parameter value must be at least four characters long, or Left
                    ' gets a negative length and throws. Its last four characters become ".pdf",
                    ' so "audit.xml" gives "audit.pdf".
                    If mDisplayType <> "V" Then myPDFFilename = Microsoft.VisualBasic.Left(sCVal, Len(sCVal) - 4) & ".pdf"
                End If

                If mIncr = 5 Then
                    pField6.ParameterFieldName = sName
                    paramValue6.Value = sCVal
                    pField6.CurrentValues.Add(paramValue6)
                    pFields.Add(pField6)
                    rptTJ_003C1.SetParameterValue(sName, sCVal)
                End If

                If mIncr = 6 Then
                    pField7.ParameterFieldName = sName
                    paramValue7.Value = sCVal
                    pField7.CurrentValues.Add(paramValue7)
                    pFields.Add(pField7)
                    rptTJ_003C1.SetParameterValue(sName, sCVal)
                End If

            Next
            CrystalReportViewer1.ParameterFieldInfo = pFields
            Select Case mDisplayType
                Case "V"
                    rptTJ_003C1.Refresh()
                    CrystalReportViewer1.Refresh()
                Case Else
                    ' The output path is mDisplayType with the derived name appended, so
                    ' mDisplayType "C:\out\" with a fifth value of "audit.xml" writes
                    ' "C:\out\audit.pdf". Only rptTJ_003C1 carries the parameter values here.
                    rptTJ_003C1.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, mDisplayType & myPDFFilename)
                    ' Exit Sub skips the refresh below, so that refresh runs only in view mode.
                    Me.Close()
                    Exit Sub

            End Select
            rptTJ_003C1.Refresh()
            CrystalReportViewer1.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closes and disposes both report documents. The Nothing checks cover a constructor that
    ''' failed before myRpt was created.
    ''' </summary>
    Private Sub rptTJ003CWinForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        If myRpt IsNot Nothing Then
            myRpt.Close()
            myRpt.Dispose()
        End If
        If rptTJ_003C1 IsNot Nothing Then
            rptTJ_003C1.Close()
            rptTJ_003C1.Dispose()
        End If
    End Sub

End Class
