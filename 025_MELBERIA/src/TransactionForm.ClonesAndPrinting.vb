' Copies a transaction version, with its material, element and isotope rows, its obligation rows
' and its concise notes, inside the form's in-memory DataSet, and prints 741 reports. CloneHeader
' starts the copy and walks down each child table, giving every new row a negative ID from MaxID
' and linking it to its new parent. The print path checks the grid selection, builds the report
' XML from the header objects, and adds classification elements through a stored-procedure report
' that reads a temporary "Work" table. GenerateReport then renders the XML to a file, writes a
' "-clean" copy without the encoding line, and opens it.
Imports LSDataLogic.DataLogic
Imports GalnoNix.Utils
Imports System.Text
Imports NS_Audit_Transaction.Audit_Transaction
Imports NS_Interface
Imports NS_Utility.Utility
Partial Public Class TransactionForm
    Inherits MELBERIA.NS_TemplateForm



    ''' <summary>
    ''' Puts every transaction grid back to its defaults by deleting its saved layout under
    ''' APPLICATIONNAME and a fixed key. Each grid's GridName is set to its control name before its
    ''' preferences are deleted. Finally it stores the form's current size and location, with a
    ''' Normal window state, under the "TransferSeries" key.
    ''' </summary>
    Public Sub resetGridDefaults()
        grdTransferSeries.GridName = grdTransferSeries.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransferSeries", "TransferSeries")

        grdHeader.GridName = grdHeader.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionHeader", "TransactionHeader")

        grdProcess.GridName = grdProcess.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionProcess", "TransactionProcess")

        grdProcessDetail.GridName = grdProcessDetail.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionProcessDetail", "TransactionProcessDetail")

        grdMaterial.GridName = grdMaterial.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionMaterial", "TransactionMaterial")

        grdElement.GridName = grdElement.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionElement", "TransactionElement")

        grdIsotope.GridName = grdIsotope.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionIsotope", "TransactionIsotope")
        grdConciseNotes.GridName = grdConciseNotes.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionConciseNotes", "TransactionConciseNotes")
        grd741.GridName = grd741.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "Transaction741", "Transaction741")
        grdObligationMaterial.GridName = grdObligationMaterial.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionObligationMaterial", "TransactionObligationMaterial")

        grdObligationElement.GridName = grdObligationElement.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionObligationElement", "TransactionObligationElement")

        grdObligationIsotope.GridName = grdObligationIsotope.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "TransactionObligationIsotope", "TransactionObligationIsotope")

        DrataNix.UserPreferences.SaveFormPreferences(APPLICATIONNAME, "TransferSeries", Me.Size, Me.Location, FormWindowState.Normal)
    End Sub
    ''' <summary>
    ''' Each read lowers the shared counter mvarMaxID by one and returns the result, so no two reads
    ''' give the same value. For example, from -5 the next reads return -6 and then -7. The clone
    ''' methods read it once per new row and keep the value in a local, because reading it again
    ''' would use up another ID.
    ''' </summary>
    Private ReadOnly Property MaxID() As Integer
        Get
            mvarMaxID -= 1     ' decrement local ID so it is negative and don't have to worry about conflict with server generated ID

            Return mvarMaxID
        End Get
    End Property
    ''' <summary>
    ''' Adds a copy of oldHeaderRow to TRANSACTIONHEADER and then copies its child rows. The new row
    ''' takes every column from the old one, then gets its own keys, the given action code and
    ''' cleared pair and generated fields. Negate and BlankIAEAFields are passed down to the
    ''' children only; the header's own values are not negated or blanked. Returns the new header
    ''' row.
    ''' </summary>
    Private Function CloneHeader(ByVal oldHeaderRow As DataRow, ByVal NewActionCode As String, ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean) As DataRow

        ' for 741 Transaction
        Dim HeaderTable As DataTable
        Dim newRowIndex As Integer
        Dim NewVersionID As Integer


        HeaderTable = Collection.Data.Tables("TRANSACTIONHEADER")
        ' Adds an empty row and finds it at the last index. That index is also written into
        ' TableIndex, so TableIndex matches the row's position in Rows when the copy is made.
        HeaderTable.Rows.Add()
        newRowIndex = HeaderTable.Rows.Count - 1
        With HeaderTable.Rows(newRowIndex)
            ' Get Id for new record before building its related records
            NewVersionID = MaxID

            ' Create new header record from the original header record
            .ItemArray = oldHeaderRow.ItemArray
            .Item("TableIndex") = newRowIndex
            .Item("VersionID") = NewVersionID
            .Item("ActionCode") = NewActionCode
            .Item("GeneratedData") = ""
            .Item("GeneratedDetailLines") = ""
            .Item("ProcessPeriodClosed") = 0
            .Item("PairCode") = ""
            .Item("PairKey") = ""
            ' The copy is stamped with the current time and the open process period, not the
            ' values from the source version.
            .Item("CaptureDate") = Now
            .Item("ProcessPeriod") = CurrentProcessPeriod

            ' clone materials within the header
            Call CloneMaterial(oldHeaderRow, Convert.ToInt32(.Item("VersionID")), BlankIAEAFields, Negate)

            Call CloneObligationMaterial(oldHeaderRow, Convert.ToInt32(.Item("VersionID")), Negate)

            Call CloneConciseNotes(oldHeaderRow, NewVersionID)

        End With

        Return HeaderTable.Rows(newRowIndex)

    End Function
    ''' <summary>
    ''' Copies every material row of the old version, in LineNumber order, onto NewVersionID, giving
    ''' each copy a new MaterialID, then copies that material's elements. DataTable.Select returns
    ''' an array that is fixed when it is called, so rows added inside the loop are not visited
    ''' again.
    ''' </summary>
    Private Sub CloneMaterial(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer, ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean)
        Dim MaterialTable As DataTable
        Dim newRowIndex As Integer
        Dim NewMaterialID As Integer
        Dim MaterialRows() As DataRow
        Dim r As DataRow
        Dim NewRow As DataRow

        ' get all material records for original Version
        MaterialRows = Collection.Data.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")

        For Each r In MaterialRows
            MaterialTable = Collection.Data.Tables("TRANSACTIONMATERIAL")
            MaterialTable.Rows.Add()
            newRowIndex = MaterialTable.Rows.Count - 1
            NewRow = MaterialTable.Rows(newRowIndex)
            ' Get Id for new record before building its related records
            NewMaterialID = MaxID
            ' Create new material record and link it to the new header version
            NewRow.ItemArray = r.ItemArray
            NewRow.Item("TableIndex") = newRowIndex
            NewRow.Item("VersionID") = NewVersionID
            NewRow.Item("MaterialID") = NewMaterialID

            ' Negation flips the item count, for example 3 becomes -3. Convert.ToInt32 needs a
            ' numeric, non-null value here.
            If Negate Then
                NewRow.Item("NumberOfItems") = Convert.ToInt32(NewRow.Item("NumberOfItems")) * -1
            End If

            ' With BlankIAEAFields the five measurement and code fields are cleared to empty
            ' strings; without it they keep the copied values.
            If Not BlankIAEAFields Then
            Else
                NewRow.Item("KeyMeasurementPoint") = ""
                NewRow.Item("MeasurementBasis") = ""
                NewRow.Item("OtherKeyMeasurementPoint") = ""
                NewRow.Item("MeasurementMethod") = ""
                NewRow.Item("IAEACompCode") = ""


            End If


            ' clone components within the material and isotopes within the components
            Call CloneElement(r, NewMaterialID, BlankIAEAFields, Negate)
        Next

    End Sub
    ''' <summary>
    ''' Copies every element of oldMaterialRow under newMaterialID, each with a new ElementID, then
    ''' copies its isotopes. Negate flips ElementWeight as a decimal, for example 12.5 becomes
    ''' -12.5. BlankIAEAFields sets ElementLOE to zero.
    ''' </summary>
    Private Sub CloneElement(ByVal oldMaterialRow As DataRow, ByVal newMaterialID As Integer, ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean)
        Dim ElementTable As DataTable
        Dim newRowIndex As Integer
        Dim NewElementID As Integer
        Dim ElementRows() As DataRow
        Dim r As DataRow
        Dim NewRow As DataRow


        ElementRows = Collection.Data.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & oldMaterialRow.Item("MaterialID").ToString, "MaterialID, ElementID")

        For Each r In ElementRows
            ElementTable = Collection.Data.Tables("TRANSACTIONELEMENT")
            ElementTable.Rows.Add()
            newRowIndex = ElementTable.Rows.Count - 1
            NewRow = ElementTable.Rows(newRowIndex)
            ' Get Id for new record before building its related records
            NewElementID = MaxID
            ' Create new element record and link it to the new material record
            NewRow.ItemArray = r.ItemArray
            NewRow.Item("TableIndex") = newRowIndex
            NewRow.Item("MaterialID") = newMaterialID
            NewRow.Item("ElementID") = NewElementID
            If Negate Then
                NewRow.Item("ElementWeight") = Convert.ToDecimal(NewRow.Item("ElementWeight")) * -1
            End If
            If Not BlankIAEAFields Then
                'do nothing
            Else
                NewRow.Item("ElementLOE") = 0
            End If
            Call CloneIsotope(r, NewElementID, BlankIAEAFields, Negate)
        Next

    End Sub
    ''' <summary>
    ''' Last level of the material chain: copies each isotope of the old element under NewElementID
    ''' with a new IsotopeID. It optionally negates IsotopeWeight and sets IsotopeLOE to zero. It
    ''' makes no further calls.
    ''' </summary>
    Private Sub CloneIsotope(ByVal oldElementRow As DataRow, ByVal NewElementID As Integer, ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean)
        Dim IsotopeTable As DataTable
        Dim newRowIndex As Integer
        Dim NewIsotopeID As Integer
        Dim IsotopeRows() As DataRow
        Dim r As DataRow
        Dim NewRow As DataRow


        IsotopeRows = Collection.Data.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & oldElementRow.Item("ElementID").ToString, "ElementID, IsotopeID")

        For Each r In IsotopeRows
            IsotopeTable = Collection.Data.Tables("TRANSACTIONISOTOPE")
            IsotopeTable.Rows.Add()
            newRowIndex = IsotopeTable.Rows.Count - 1
            NewRow = IsotopeTable.Rows(newRowIndex)
            ' Get Id for new record before building its related records
            NewIsotopeID = MaxID
            ' Create new isotope record and link it to the new element record
            NewRow.ItemArray = r.ItemArray
            NewRow.Item("TableIndex") = newRowIndex
            NewRow.Item("ElementID") = NewElementID
            NewRow.Item("IsotopeID") = NewIsotopeID
            If Negate Then
                NewRow.Item("IsotopeWeight") = Convert.ToDecimal(NewRow.Item("IsotopeWeight")) * -1
            End If
            If Not BlankIAEAFields Then
                'do nothing
            Else
                NewRow.Item("IsotopeLOE") = 0
            End If
        Next

    End Sub
    ''' <summary>
    ''' Copies the obligation rows of the old version onto NewVersionID, each with a new
    ''' ObligationID, then copies their elements. This chain takes no BlankIAEAFields flag, so its
    ''' fields are never blanked. The obligation row itself has no value negated; only its element
    ''' and isotope weights are.
    ''' </summary>
    Private Sub CloneObligationMaterial(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer, ByVal Negate As Boolean)
        Dim MaterialTable As DataTable
        Dim newRowIndex As Integer
        Dim NewMaterialID As Integer
        Dim MaterialRows() As DataRow
        Dim r As DataRow
        Dim NewRow As DataRow

        ' get all material records for original Version
        MaterialRows = Collection.Data.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")

        For Each r In MaterialRows
            MaterialTable = Collection.Data.Tables("TRANSACTIONOBLIGATIONMATERIAL")
            MaterialTable.Rows.Add()
            newRowIndex = MaterialTable.Rows.Count - 1
            NewRow = MaterialTable.Rows(newRowIndex)
            ' Get Id for new record before building its related records
            NewMaterialID = MaxID
            ' Create new obligation record and link it to the new header version
            NewRow.ItemArray = r.ItemArray
            NewRow.Item("TableIndex") = newRowIndex
            NewRow.Item("VersionID") = NewVersionID
            ' ObligationID is the key that CloneObligationElement uses to find this obligation's
            ' element rows.
            NewRow.Item("ObligationID") = NewMaterialID

            ' clone components within the material and isotopes within the components
            Call CloneObligationElement(r, NewMaterialID, Negate)
        Next

    End Sub
    ''' <summary>
    ''' Copies the elements of one obligation, found by the old ObligationID, under NewObligationID
    ''' with new ElementIDs. When Negate is set it flips ElementWeight. It then copies each
    ''' element's isotopes.
    ''' </summary>
    Private Sub CloneObligationElement(ByVal oldMaterialRow As DataRow, ByVal NewObligationID As Integer, ByVal Negate As Boolean)
        Dim ElementTable As DataTable
        Dim newRowIndex As Integer
        Dim NewElementID As Integer
        Dim ElementRows() As DataRow
        Dim r As DataRow
        Dim NewRow As DataRow


        ElementRows = Collection.Data.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & oldMaterialRow.Item("ObligationID").ToString, "ObligationID, ElementID")

        For Each r In ElementRows
            ElementTable = Collection.Data.Tables("TRANSACTIONOBLIGATIONELEMENT")
            ElementTable.Rows.Add()
            newRowIndex = ElementTable.Rows.Count - 1
            NewRow = ElementTable.Rows(newRowIndex)
            ' Get Id for new record before building its related records
            NewElementID = MaxID
            ' Create new element record and link it to the new obligation record
            NewRow.ItemArray = r.ItemArray
            NewRow.Item("TableIndex") = newRowIndex
            NewRow.Item("ObligationID") = NewObligationID
            NewRow.Item("ElementID") = NewElementID
            If Negate Then
                NewRow.Item("ElementWeight") = Convert.ToDecimal(NewRow.Item("ElementWeight")) * -1
            End If
            Call CloneObligationIsotope(r, NewElementID, Negate)
        Next

    End Sub
    ''' <summary>
    ''' Copies the obligation isotopes of one element under NewElementID with new IsotopeIDs. When
    ''' Negate is set it flips IsotopeWeight. Nothing is blanked at this level.
    ''' </summary>
    Private Sub CloneObligationIsotope(ByVal oldElementRow As DataRow, ByVal NewElementID As Integer, ByVal Negate As Boolean)
        Dim IsotopeTable As DataTable
        Dim newRowIndex As Integer
        Dim NewIsotopeID As Integer
        Dim IsotopeRows() As DataRow
        Dim r As DataRow
        Dim NewRow As DataRow


        IsotopeRows = Collection.Data.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & oldElementRow.Item("ElementID").ToString, "ElementID, IsotopeID")

        For Each r In IsotopeRows
            IsotopeTable = Collection.Data.Tables("TRANSACTIONOBLIGATIONISOTOPE")
            IsotopeTable.Rows.Add()
            newRowIndex = IsotopeTable.Rows.Count - 1
            NewRow = IsotopeTable.Rows(newRowIndex)
            ' Get Id for new record before building its related records
            NewIsotopeID = MaxID
            ' Create new isotope record and link it to the new element record
            NewRow.ItemArray = r.ItemArray
            NewRow.Item("TableIndex") = newRowIndex
            NewRow.Item("ElementID") = NewElementID
            NewRow.Item("IsotopeID") = NewIsotopeID
            If Negate Then
                NewRow.Item("IsotopeWeight") = Convert.ToDecimal(NewRow.Item("IsotopeWeight")) * -1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the concise note lines of the old version onto NewVersionID in LineNumber order.
    ''' Notes get no new key of their own; only TableIndex and VersionID change, so every other
    ''' column, line number included, stays as in the source.
    ''' </summary>
    Private Sub CloneConciseNotes(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer)
        Dim MaterialTable As DataTable
        Dim newRowIndex As Integer
        Dim MaterialRows() As DataRow
        Dim r As DataRow
        Dim NewRow As DataRow

        ' clone Concise Notes
        MaterialRows = Collection.Data.Tables("TRANSACTIONCONCISENOTES").Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")
        For Each r In MaterialRows

            MaterialTable = Collection.Data.Tables("TRANSACTIONCONCISENOTES")
            MaterialTable.Rows.Add()
            newRowIndex = MaterialTable.Rows.Count - 1
            NewRow = MaterialTable.Rows(newRowIndex)

            NewRow.ItemArray = r.ItemArray
            NewRow.Item("TableIndex") = newRowIndex
            NewRow.Item("VersionID") = NewVersionID

        Next

    End Sub
    ''' <summary>
    ''' Returns the folder of the assembly that defines this form's runtime type: the location cut
    ''' at the last directory separator. For example, "D:\apps\tool.exe" becomes "D:\apps".
    ''' </summary>
    Private ReadOnly Property AppPath() As String
        Get
            Dim exePath As String
            exePath = System.Reflection.Assembly.GetAssembly(Me.GetType).Location
            Return exePath.Substring(0, exePath.LastIndexOf(IO.Path.DirectorySeparatorChar))
        End Get
    End Property

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        PrintClicked()
    End Sub
    ''' <summary>
    ''' Prints a 741 report for the headers selected in grdHeader. One or two headers may be
    ''' selected. A pair may not include action code "P".
    ''' </summary>
    Public Sub BuildXMLFor741()
        Dim PrintBlankXferLine As Boolean = False
        Dim ActiveTransfer As NS_Transaction.Transaction.Header.Obj
        Dim ToTransfer As NS_Transaction.Transaction.Header.Obj = Nothing
        Dim HeadersToPrint As NS_Transaction.Transaction.Header.Collection


        HeadersToPrint = CType(grdHeader.SelectedItems, NS_Transaction.Transaction.Header.Collection)
        ' The classification step reads the shipper and receiver from ParentObject, so the current
        ' transfer series must be attached before that step.
        HeadersToPrint.ParentObject = CType(grdTransferSeries.CurrentItem, NS_Transaction.Transaction.TransferSeries.Obj)
        If HeadersToPrint.Count = 0 Then
            MsgBox("One or two transactions must be selected for printing")
        ElseIf HeadersToPrint.Count > 2 Then
            MsgBox("Only one or two transactions may be selected for printing.")
        ElseIf HeadersToPrint.Count = 2 AndAlso (HeadersToPrint(0).ActionCode = "P" OrElse HeadersToPrint(1).ActionCode = "P") Then
            MsgBox("Only one transaction may be selected when printing one with an Action Code of P")
        Else
            ' With one header selected, the grid's current item is used as the active transfer. A
            ' "P" header is printed through the paired overload with itself as the other side. Any
            ' other code asks whether the other side should be printed as blank lines.
            If HeadersToPrint.Count = 1 Then
                ActiveTransfer = HeadersToPrint(0)
                ActiveTransfer = CType(grdHeader.CurrentItem, NS_Transaction.Transaction.Header.Obj)

                If ActiveTransfer.ActionCode = "P" Then
                    ToTransfer = HeadersToPrint(0)
                Else

                    If MsgBox("Would like to have blank lines printed for the other side of the transaction?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        PrintBlankXferLine = True

                    End If
                End If

            Else
                ' With two headers, the first selected is the active side and the second is the
                ' other side of the transfer.
                ActiveTransfer = HeadersToPrint(0)
                ToTransfer = HeadersToPrint(1)
            End If

            Dim xmlReader As System.Xml.XmlNodeReader
            If HeadersToPrint.Count = 1 AndAlso ActiveTransfer.ActionCode <> "P" Then
                If PrintBlankXferLine Then
                    xmlReader = New System.Xml.XmlNodeReader(ActiveTransfer.BuildXMLFor741Report("Y"))
                Else
                    xmlReader = New System.Xml.XmlNodeReader(ActiveTransfer.BuildXMLFor741Report())
                End If

            Else
                xmlReader = New System.Xml.XmlNodeReader(ActiveTransfer.BuildXMLFor741Report(ToTransfer))
            End If
            ' The grid path always asks for "Automatic" classification, so the markings come from
            ' the report data.
            xmlReader = BuildXmlClassification(xmlReader, HeadersToPrint, "Automatic")
            GenerateReport(xmlReader, MyMain.Presentation)

        End If
    End Sub

    ''' <summary>
    ''' Adds &lt;Classification&gt; elements to the report XML just before its closing &lt;/ROOT&gt;
    ''' tag. The markings come from a report procedure that reads the RIS and project pairs of the
    ''' given headers from a temporary "Work" table. Returns a new reader over the parsed result.
    ''' </summary>
    Public Function BuildXmlClassification(ByVal xmlReader As System.Xml.XmlNodeReader, ByVal pHeaders As NS_Transaction.Transaction.Header.Collection, ByVal SetClass As String) As System.Xml.XmlNodeReader
        Dim xmlUTL As New System.Data.SqlTypes.SqlXml(xmlReader)
        Dim xmlReturn As New System.Xml.XmlDocument
        ' SqlXml reads the whole reader, and Value gives the XML as a string so it can be edited
        ' as text below.
        Dim Report As String = xmlUTL.Value
        Dim sb = New System.Text.StringBuilder(1330)
        Dim ds As DataSet

        Dim dt = New DataTable("Work")
        dt.Columns.Add("ClassifyByRIS", Type.GetType("System.String"))
        dt.Columns.Add("Project", Type.GetType("System.String"))

        Dim lastHeaderIndex As Integer = pHeaders.Count - 1
        ' Adds two rows per material: shipper RIS with the project, then receiver RIS with the
        ' same project. For example, 2 headers with 3 materials each give 12 rows. If there are no
        ' headers or materials, the table stays empty.
        For z = 0 To lastHeaderIndex

            Dim lastMaterialIndex As Integer = pHeaders.Item(z).TransactionMaterials.Count - 1
            For i = 0 To lastMaterialIndex
                With pHeaders.Item(z)
                    dt.Rows.Add(CType(pHeaders.ParentObject, NS_Transaction.Transaction.TransferSeries.Obj).ShipperRIS, CType(.TransactionMaterials.Item(i), NS_Material.Material.Obj).Project)
                    dt.Rows.Add(CType(pHeaders.ParentObject, NS_Transaction.Transaction.TransferSeries.Obj).ReceiverRIS, CType(.TransactionMaterials.Item(i), NS_Material.Material.Obj).Project)
                End With
            Next
        Next
        ' The report procedure reads the "Work" rows from the temporary table. It must be saved
        ' before GetReport is called and dropped after it.
        MyMain.Presentation.SaveDataToTemp(dt, "Work")

        Dim getReportDefaultDetail As String = ""
        ' The procedure name and ReportID depend on APPLICATIONNAME. Only the "SAMS" build sends
        ' the SetClass parameter.
        If APPLICATIONNAME = "SAMS" Then
            getReportDefaultDetail = "Sys_ReportDataSAMS"
        Else
            getReportDefaultDetail = "Sys_ReportData"
        End If
        Dim myRequestData As New LSInterface.ReportRequest(getReportDefaultDetail)
        With myRequestData
            'BuildRequest Manually
            .ProcedureName = getReportDefaultDetail
            If APPLICATIONNAME = "SAMS" Then
                .Parameters.Add("ReportID", "FORM-741")
            Else
                .Parameters.Add("ReportID", "DP741")
            End If
            .Parameters.Add("ReportLevel", "FAC")
            .Parameters.Add("ReportResponsibleRIS", "")
            .Parameters.Add("ReportFrequency", "")
            .Parameters.Add("ReportFileName", "")
            If APPLICATIONNAME = "SAMS" Then
                .Parameters.Add("SetClass", SetClass)
            End If
        End With
        ' Finally drops the temporary table even if GetReport throws; the exception still reaches
        ' the caller.
        Try
            ds = MyMain.Presentation.GetReport(myRequestData)
        Finally
            MyMain.Presentation.DropTemporaryTable("Work")
        End Try
        ' Each row of each returned table becomes one element, with one attribute per column.
        ' "Automatic" writes the returned value. "No Classification Markings" writes a single
        ' space. Any other SetClass is written as the value of every attribute.
        Dim hasRows = False
        For Each dtds As DataTable In ds.Tables
            For Each dr As DataRow In dtds.Rows
                sb.Append("<Classification ")
                hasRows = True
                For cnt As Integer = 0 To dr.ItemArray.Length - 1
                    If SetClass = "Automatic" Then
                        sb.Append(" " & dtds.Columns(cnt).ToString & "=""" & dr(cnt).ToString & """")
                    Else
                        If SetClass = "No Classification Markings" Then
                            sb.Append(" " & dtds.Columns(cnt).ToString & "="" """)
                        Else
                            sb.Append(" " & dtds.Columns(cnt).ToString & "=""" & SetClass & """")
                        End If

                    End If
                Next
                sb.AppendLine("/>")
            Next
        Next
        ' If the procedure returns no rows, a fixed UNCLASSIFIED element is used so the report
        ' always has a classification.
        If hasRows = False Then
            sb.AppendLine("<Classification ClassificationLevel=""10"" ClassificationTitle=""UNCLASSIFIED"" />")
        End If

        ' The closing tag is added back here because the Replace below puts the whole builder text
        ' in place of "</ROOT>". The report must therefore end with that exact tag, and every
        ' occurrence of it is replaced.
        sb.Append("</ROOT>")

        Report = Report.Replace("</ROOT>", sb.ToString)

        ' LoadXml checks that the edited text is still well-formed XML and throws if it is not.
        xmlReturn.LoadXml(Report)
        Return New System.Xml.XmlNodeReader(xmlReturn)
    End Function

    ''' <summary>
    ''' Prints one 741 transaction, optionally with blank lines for the other side. Its own series
    ''' is wrapped in a new collection so the classification lookup can filter the headers to this
    ''' version only.
    ''' </summary>
    Public Sub BuildXMLSams741(transferHeaderToPrint As NS_Transaction.Transaction.SAMSTransaction741.Obj, p_PrintBlankLines As Boolean, ByVal SetClass As String, Presentation As NS_Presentation.Base)
        Dim xmlReader As System.Xml.XmlNodeReader
        If p_PrintBlankLines Then
            xmlReader = New System.Xml.XmlNodeReader(CType(transferHeaderToPrint, NS_Transaction.Transaction.Header.Obj).BuildXMLFor741Report("Y"))
        Else
            xmlReader = New System.Xml.XmlNodeReader(CType(transferHeaderToPrint, NS_Transaction.Transaction.Header.Obj).BuildXMLFor741Report())
        End If
        ' get list of items in series
        Owner = My.Forms.mdiMain
        Dim oTransferSeriesCol = New NS_Transaction.Transaction.TransferSeries.Collection
        oTransferSeriesCol.Add(CType(transferHeaderToPrint, NS_Transaction.Transaction.Header.Obj).MyParent.ParentObject)
        With oTransferSeriesCol(0).TransactionHeaders
            ' Filter limits the series headers to this VersionID, so only this transaction's
            ' materials go into the "Work" table.
            .Filter("VersionID:" & CType(transferHeaderToPrint, NS_Transaction.Transaction.Header.Obj).VersionID)
        End With
        xmlReader = BuildXmlClassification(xmlReader, oTransferSeriesCol(0).TransactionHeaders, SetClass)

        ' now generate report

        GenerateReport(xmlReader, Presentation)
    End Sub
    ''' <summary>
    ''' Prints a 741 report for both sides of a transfer. The series headers are narrowed to the two
    ''' VersionIDs, so materials from both sides go into the classification lookup.
    ''' </summary>
    Public Sub BuildXMLSams741(ByVal transferHeaderToPrint As NS_Transaction.Transaction.SAMSTransaction741.Obj, ByVal OtherSideHeader As NS_Transaction.Transaction.SAMSTransaction741.Obj, ByVal SetClass As String, Presentation As NS_Presentation.Base)

        Dim xmlReader As System.Xml.XmlNodeReader
        xmlReader = New System.Xml.XmlNodeReader(CType(transferHeaderToPrint, NS_Transaction.Transaction.Header.Obj).BuildXMLFor741Report(CType(OtherSideHeader, NS_Transaction.Transaction.Header.Obj)))

        ' get list of items in series
        Owner = My.Forms.mdiMain
        Dim oTransferSeriesCol = New NS_Transaction.Transaction.TransferSeries.Collection
        oTransferSeriesCol.Add(CType(transferHeaderToPrint, NS_Transaction.Transaction.Header.Obj).MyParent.ParentObject)
        With oTransferSeriesCol(0).TransactionHeaders
            ' PreFilter joins the two versions with OR, and Refresh reloads the headers under that
            ' filter before classification reads them.
            .PreFilter = "VersionID = " & CType(transferHeaderToPrint, NS_Transaction.Transaction.Header.Obj).VersionID & " OR VersionID = " & CType(OtherSideHeader, NS_Transaction.Transaction.Header.Obj).VersionID
            .Refresh()
        End With
        ' now that transfer headers have been read, pass them for classification
        xmlReader = BuildXmlClassification(xmlReader, oTransferSeriesCol(0).TransactionHeaders, SetClass)


        ' now generate report

        GenerateReport(xmlReader, Presentation)
    End Sub

    ''' <summary>
    ''' Renders the XML through GenerateSimulatedReport and opens a cleaned copy of the file it
    ''' produces. The dialog's InitialDirectory holds the output folder: the "BatchReportPath"
    ''' global parameter, or AppPath when that parameter is empty.
    ''' </summary>
    Private Sub GenerateReport(ByVal pReader As Xml.XmlNodeReader, ByVal Presentation As NS_Presentation.Base)
        Dim ReportType As String = "PRINT"
        Dim FileName As String
        Dim output As SaveFileDialog = New SaveFileDialog()
        Dim xmlUTL As New System.Data.SqlTypes.SqlXml(pReader)

        output.InitialDirectory = GetGlobalParameter(My.Forms.mdiMain.Presentation, "BatchReportPath")
        If output.InitialDirectory = "" Then
            output.InitialDirectory = AppPath
        End If


        FileName = GenerateSimulatedReport(Presentation, "FORM-741", xmlUTL, ReportType)

        ' GenerateSimulatedReport signals failure by returning a message that starts with "ERROR:
        ' ", which is shown as is. Nothing is copied or opened in that case.
        If FileName.StartsWith("ERROR: ") Then
            MsgBox(FileName)


        Else
            Dim WriteFileName As String
            Dim ReadFileName As String
            Dim strBuffer() As String

            ' createa copy so that we don't ruin the source file
            ReadFileName = IO.Path.Combine(output.InitialDirectory, FileName.Substring(FileName.LastIndexOf(ReportType)))
            ' Drops the last four characters, the extension, and adds "-clean.xml". For example,
            ' "PRINT_12.xml" becomes "PRINT_12-clean.xml".
            WriteFileName = Microsoft.VisualBasic.Left(ReadFileName, Len(ReadFileName) - 4) & "-clean.xml"
            FileCopy(ReadFileName, WriteFileName)

            ' All lines are read into memory first, because the StreamWriter below overwrites the
            ' same file.
            strBuffer = System.IO.File.ReadAllLines(WriteFileName)


            Using file As New System.IO.StreamWriter(WriteFileName)
                For Each strLine As String In strBuffer
                    ' Any line that contains "utf-8", such as the XML declaration, is left out.
                    ' The match is case-sensitive, so a line with "UTF-8" is kept.
                    If strLine.Contains("utf-8") Then
                        Continue For
                    Else
                        file.WriteLine(strLine)
                    End If
                Next

            End Using
            ' Opens the cleaned copy by starting the named executable with the file path as its
            ' argument.
            Process.Start("IExplore.exe", WriteFileName)


        End If
    End Sub


    Private Sub PrintClicked()
        '==================================================================
        ' Print clicked build xml
        Call BuildXMLFor741()
        '====================================================================


    End Sub

    ''' <summary>
    ''' Exports every selected transfer series to one XML file whose name comes from GetXMLFilename.
    ''' If the name is empty or null, nothing is exported and no message is shown. Otherwise the
    ''' result of ExportToXML decides whether success or failure is reported.
    ''' </summary>
    Private Sub btnPrintXML_Click(sender As Object, e As EventArgs) Handles btnPrintXML.Click
        Dim SeriesToExport = CType(grdTransferSeries.SelectedItems, NS_Transaction.Transaction.TransferSeries.Collection)
        If SeriesToExport.Count = 0 Then
            MsgBox("One or more series must be selected for printing")
        Else
            Dim WriteXML As New NS_Transaction.Export
            Dim xmlFileName As String = NS_Utility.Utility.GetXMLFilename(MyMain.Presentation, "741")
            If Not String.IsNullOrEmpty(xmlFileName) Then
                With WriteXML
                    If .ExportToXML(xmlFileName, SeriesToExport) Then
                        MessageBox.Show("Export to " & xmlFileName & " Successful")
                    Else
                        MessageBox.Show("Export to " & xmlFileName & " Failed")
                    End If
                End With
            End If
        End If
    End Sub

End Class
