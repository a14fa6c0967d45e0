' Fetches in-transit shipment report data and shows it in two grids and four charts, with an
' export of either grid to a file. Generate calls CALVALIO.InTransit.GetInTransitDetails with the
' checkbox state and keeps the returned DataSet in the public ds field. Tables 0 and 1 go to the
' grids, and tables 2 to 5 go to the four charts. Export reads the grid on the selected tab, so it
' reflects only the last Generate run. The link label shows a fixed text describing the report's
' retrieval criteria.
Imports CALVALIO
Imports NS_Utility
Public Class InTransit
    Public ds As DataSet
   
    Private Sub btnObl_Click_1(sender As Object, e As EventArgs)
        Dim bs As New BindingSource()
        bs.DataSource = ds.Tables(1)
        adgResults.DataSource = bs
    End Sub

    Private Sub lblAbount_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblAbount.LinkClicked
        MessageBox.Show("This report lists all Domestic RISs shipments (A side of 741) by an active RIS to another domestic " & vbCrLf & "facility for which MELBERIA has not yet received facility reported receipt (B side of 741).  " & vbCrLf & " " & vbCrLf & "Transaction retrieval criteria: " & vbCrLf & "All Shipper’s original data (Action code = A) AND there does not exist a NON-generated receiver side, with any of the following action codes ('B','U','N','E','D','S')" & vbCrLf & vbCrLf & "Report Excludes:" & vbCrLf & "transactions involving all 'Q' RISs except QZA.  " & vbCrLf & "transactions with Receiver RIS codes that are 4 characters long. 4-character RIS codes is where material gets discarded (A – Atmosphere, G- Ground, H – Holding Area, L – Lagoon)" & vbCrLf & "transaction with Receiver RIS codes that start with V ")
    End Sub

    ''' <summary>
    ''' A table with no rows is still bound, so its grid or chart shows no rows rather than the
    ''' previous run's data.
    ''' </summary>
    Private Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click
        ' The wait cursor stays up through the fetch and binding, and is reset only by the last
        ' statement of this method.
        Me.Cursor = Cursors.WaitCursor
        ' Each run replaces ds entirely; the code relies on fixed table positions, with 0 for the
        ' transactions grid, 1 for adgOblResults and 2 to 5 for Chart1 to Chart4.
        ds = CALVALIO.InTransit.GetInTransitDetails(chkNRCMT.Checked)
        If ds.Tables(0) IsNot Nothing Then
            Dim bs As New BindingSource()
            bs.DataSource = ds.Tables(0)
            adgResults.DataSource = bs
        End If

        If ds.Tables(1) IsNot Nothing Then
            Dim bs As New BindingSource()
            bs.DataSource = ds.Tables(1)
            adgOblResults.DataSource = bs
        End If

        If ds.Tables(2) IsNot Nothing Then
            Chart1.DataSource = ds.Tables(2)
            Chart1.DataBind()
        End If

        If ds.Tables(3) IsNot Nothing Then
            Chart2.DataSource = ds.Tables(3)
            Chart2.DataBind()
        End If

        If ds.Tables(4) IsNot Nothing Then
            Chart3.DataSource = ds.Tables(4)
            Chart3.DataBind()
        End If
        If ds.Tables(5) IsNot Nothing Then
            Chart4.DataSource = ds.Tables(5)
            Chart4.DataBind()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnToExcel_Click_1(sender As Object, e As EventArgs) Handles btnToExcel.Click
        Try
            Dim dgv As DataGridView
            ' Any tab whose name is not exactly "tpTransactions" exports adgOblResults.
            If tcMain.SelectedTab.Name = "tpTransactions" Then
                dgv = adgResults
            Else
                dgv = adgOblResults
            End If


            Dim stOutput As String = ""
            Dim sHeaders As String = ""
            ' The second-level timestamp keeps file names distinct between exports;
            ' FileMode.Create below overwrites any file that already has the same name.
            Dim outFileName = "MELBERIASearchResults" + Date.Now.ToString("MM-dd-yyyy_HHmmss") + ".xls"
            Dim batchReportPath As String
            ' The file name is appended to this value with no separator, so the parameter must
            ' already end with a path separator.
            batchReportPath = Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            For j As Integer = 0 To dgv.Columns.Count - 1
                ' Every header and cell is followed by a tab, so each line ends with a trailing
                ' tab before the CRLF.
                sHeaders = sHeaders & dgv.Columns(j).HeaderText & vbTab
            Next
            stOutput += sHeaders & vbCrLf
            Dim stLine As String

            For i As Integer = 0 To dgv.RowCount - 1
                stLine = ""
                For j As Integer = 0 To dgv.Rows(i).Cells.Count - 1
                    ' Convert.ToString returns an empty string for a Nothing or DBNull cell, so
                    ' empty cells keep their column position.
                    stLine = stLine & Convert.ToString(dgv.Rows(i).Cells(j).Value) & vbTab
                Next
                stOutput += stLine & vbCrLf
            Next
            ' The text is written as code page 1254 bytes rather than UTF-8, so characters that
            ' page lacks are replaced.
            Dim Encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1254)
            Dim byteOutput As Byte() = Encoding.GetBytes(stOutput)
            Dim oStream As System.IO.FileStream
            oStream = New System.IO.FileStream(batchReportPath + outFileName, System.IO.FileMode.Create)
            Dim oWrite As System.IO.BinaryWriter
            oWrite = New System.IO.BinaryWriter(oStream)
            oWrite.Write(byteOutput, 0, byteOutput.Length)
            oWrite.Flush()
            oWrite.Close()
            oStream.Close()
            ' The file is opened by starting IExplore.exe with the full path.
            Process.Start("IExplore.exe", batchReportPath + outFileName)
        Catch ex As Exception
            ' Any failure, including a missing tab or an unwritable path, only shows its message;
            ' no file may have been written.
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub
End Class
