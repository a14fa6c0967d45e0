' Hosts the material balance version of the shared process form. It gives the base form a
' report-date collection, data lookups for import and edit checks, an XML import routine and a
' duplicate check. The collection and the importer are held in WithEvents fields, so their
' progress messages reach the form's status label and status text while work runs. The duplicate
' check reduces every report date to distinct period, RIS, date and material type rows, stores
' them in a temporary table, asks a stored report for matches, and flags the matching materials in
' memory. Fixed properties supply the operation code and the follow-up report name.
Imports LSInterface
Imports NS_Utility.Utility
Imports System.Windows.Forms

Public Class MaterialBalanceProcessForm : Inherits MELBERIA.BaseProcessForm

    ''' <summary>
    ''' Created fresh in ImportXML for each import; declared WithEvents so its
    ''' ImportReportDateMaterial messages reach the handler below.
    ''' </summary>
    Private WithEvents Import As BraroMex.Import
    Private WithEvents mvarMyRealCollection As BraroMex.MaterialBalance.ReportDate.Collection
    ''' <summary>
    ''' Typed view of the base form's collection. The getter re-reads MyCollection on every call, so
    ''' the WithEvents field follows whatever the base form currently holds and its message event
    ''' stays hooked to that instance.
    ''' </summary>
    Public Property MyRealCollection() As BraroMex.MaterialBalance.ReportDate.Collection
        Get
            mvarMyRealCollection = MyCollection

            Return mvarMyRealCollection
        End Get
        Set(ByVal value As BraroMex.MaterialBalance.ReportDate.Collection)
            ' Nothing is ignored, leaving the current collection in place; otherwise the same
            ' instance is stored in both the typed field and the base field so the two stay the
            ' same object.
            If value IsNot Nothing Then
                mvarMyRealCollection = value
                mvarMyCollection = mvarMyRealCollection
            End If
        End Set
    End Property

    ''' <summary>
    ''' Forwards each import progress message to the status text.
    ''' </summary>
    Private Sub ImportReportDateMaterial(ByVal message As String) Handles Import.ImportReportDateMaterial
        UpdateStatusText(message)
    End Sub

    ''' <summary>
    ''' Sends per-report-date progress from the collection to the status label rather than the
    ''' status text.
    ''' </summary>
    Sub mvarMyCollection_MessageHandler(ByVal message As String) Handles mvarMyRealCollection.CurrentMaterialBalanceReportDate
        UpdateStatusLabel(message)
    End Sub

    ''' <summary>
    ''' After edit checks are saved, the only extra step is recalculating the edit check record
    ''' number.
    ''' </summary>
    Protected Overrides Sub ProcessingAfterEditCheckSave()
        CalculateEditCheckRecordNumber()
    End Sub

    Protected Overrides Sub CheckForDuplicates()
        Try
            ' Scratch table whose columns form the key the duplicate lookup works on; its name is
            ' also used as the temporary table name when saving and dropping.
            Dim work As New DataTable
            work.TableName = "work"
            With work.Columns
                .Add("MaterialBalancePeriodID", Type.GetType("System.Int32"))
                .Add("RIS", Type.GetType("System.String"))
                .Add("StartDate", Type.GetType("System.DateTime"))
                .Add("EndDate", Type.GetType("System.DateTime"))
                .Add("MaterialType", Type.GetType("System.String"))
            End With

            For j As Integer = 0 To MyRealCollection.Count - 1
                With MyRealCollection(j)
                    ' Reset for each report date, so each material type is considered again under
                    ' every report date.
                    Dim strOldMaterialType As String = ""
                    Dim strCurMaterialType As String

                    For i1 As Integer = 0 To .MaterialBalanceMaterials.Count - 1
                        For i2 As Integer = 0 To .MaterialBalanceMaterials(i1).MaterialBalanceElements.Count - 1
                            For i3 As Integer = 0 To .MaterialBalanceMaterials(i1).MaterialBalanceElements(i2).MaterialBalanceIsotopes.Count - 1
                                strCurMaterialType = .MaterialBalanceMaterials(i1).MaterialBalanceElements(i2).MaterialBalanceIsotopes(i3).MaterialType
                                ' Skips the lookup when an isotope's type equals the previous one:
                                ' for types A, A, B only the first A and the B are tested. The
                                ' Select below still keeps a type that recurs later, as in A, B,
                                ' A, from being added twice.
                                If strOldMaterialType <> strCurMaterialType Then
                                    ' Single quotes are doubled so RIS or type values containing
                                    ' them do not break the filter expression.
                                    If work.Select("RIS = '" & Replace(.RIS, "'", "''") & "' And StartDate = '" & .StartDate & "' And EndDate = '" & .EndDate & "' And MaterialType = '" & Replace(.MaterialBalanceMaterials(i1).MaterialBalanceElements(i2).MaterialBalanceIsotopes(i3).MaterialType, "'", "''") & "'").Length = 0 Then
                                        work.Rows.Add(.MaterialBalancePeriodID,
                                                      .RIS,
                                                      .StartDate,
                                                      .EndDate,
                                                      .MaterialBalanceMaterials(i1).MaterialBalanceElements(i2).MaterialBalanceIsotopes(i3).MaterialType)
                                    End If
                                    strOldMaterialType = strCurMaterialType
                                End If
                            Next
                        Next
                    Next
                End With
            Next
            ' The work table has to be saved before the report is requested.
            Presentation.SaveDataToTemp(work, work.TableName)

            Dim rr As New ReportRequest("Get_MaterialBalanceDuplicates")
            With rr
                .ProcedureName = "Get_MaterialBalanceDuplicates"
            End With
            Dim ds As New DataSet

            ' Finally drops the temporary table even when the report call throws, so the exception
            ' reaches the outer Catch without leaving the table behind.
            Try
                ds = Presentation.GetReport(rr)
            Finally
                Presentation.DropTemporaryTable(work.TableName)
            End Try
            Dim Matched As Boolean

            ' In the first result table, columns 0 to 4 of each row are read as period ID, RIS,
            ' start date, end date and material type, the same order as the work table.
            If ds.Tables(0).Rows.Count > 0 Then
                Dim drs As DataRow() = ds.Tables(0).Select("")
                For Each dr In drs
                    Matched = False
                    With MyRealCollection
                        For i As Integer = 0 To .Count - 1
                            With MyRealCollection(i)
                                ' RIS is compared trimmed on both sides, and dates are compared as
                                ' short date strings against the text of the returned values.
                                If .MaterialBalancePeriodID = CInt(dr(0)) AndAlso _
                                   .RIS.Trim = CStr(dr(1)).Trim AndAlso _
                                   .StartDate.ToShortDateString = CStr(dr(2)) AndAlso _
                                   .EndDate.ToShortDateString = CStr(dr(3)) Then
                                    With .MaterialBalanceMaterials
                                        For i1 As Integer = 0 To .Count - 1
                                            With .Item(i1).MaterialBalanceElements
                                                For i2 As Integer = 0 To .Count - 1
                                                    For i3 As Integer = 0 To .Item(i2).MaterialBalanceIsotopes.Count - 1
                                                        If .Item(i2).MaterialBalanceIsotopes(i3).MaterialType = CStr(dr(4)) Then
                                                            ' Only the last process of the matching material has
                                                            ' its details deleted; a material with no processes
                                                            ' is still flagged below.
                                                            With MyRealCollection(i).MaterialBalanceMaterials(i1).MaterialBalanceProcesses
                                                                If .Count > 0 Then
                                                                    For i4 As Integer = 0 To .Item(.Count - 1).MaterialBalanceProcessDetails.Count - 1
                                                                        .Item(.Count - 1).MaterialBalanceProcessDetails(i4).Delete()
                                                                    Next
                                                                End If
                                                            End With
                                                            ' Logs error code 99 against the material once per
                                                            ' matching isotope, so a material with several
                                                            ' isotopes of that type is logged several times.
                                                            MyRealCollection(i).MaterialBalanceMaterials(i1).LogError(99, 0)
                                                            Matched = True
                                                        End If
                                                    Next
                                                Next
                                            End With
                                        Next
                                    End With
                                End If
                            End With
                        Next
                    End With
                Next
            End If

            ' The second result table is read only when it is returned and SamsDB is false; there
            ' the loops just locate the first matching report date and material and set Matched.
            If ds.Tables.Count > 1 Then
                If Not SamsDB Then
                    If ds.Tables(1).Rows.Count > 0 Then
                        Dim drs As DataRow() = ds.Tables(1).Select("")
                        For Each dr In drs
                            Matched = False
                            With MyRealCollection
                                For i As Integer = 0 To .Count - 1
                                    With MyRealCollection(i)
                                        If .MaterialBalancePeriodID = CInt(dr(0)) AndAlso _
                                           .RIS.Trim = CStr(dr(1)).Trim AndAlso _
                                           .StartDate.ToShortDateString = CStr(dr(2)) AndAlso _
                                           .EndDate.ToShortDateString = CStr(dr(3)) Then
                                            With .MaterialBalanceMaterials
                                                For i1 As Integer = 0 To .Count - 1
                                                    With .Item(i1).MaterialBalanceElements
                                                        For i2 As Integer = 0 To .Count - 1
                                                            For i3 As Integer = 0 To .Item(i2).MaterialBalanceIsotopes.Count - 1
                                                                If .Item(i2).MaterialBalanceIsotopes(i3).MaterialType = CStr(dr(4)) Then
                                                                    Matched = True
                                                                    ' Exit For leaves only the innermost loop, so
                                                                    ' Matched is rechecked at each outer level to stop
                                                                    ' the element, material and report date loops in
                                                                    ' turn.
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If Matched Then
                                                                Exit For
                                                            End If
                                                        Next
                                                    End With
                                                    If Matched Then
                                                        Exit For
                                                    End If
                                                Next
                                            End With
                                        End If
                                    End With
                                    If Matched Then
                                        Exit For
                                    End If
                                Next
                            End With
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure, including from the temporary table or report calls, is shown in a
            ' message box and the check ends without rethrowing.
            MsgBox("MaterialBalance CheckForDuplicates Error: " & ex.Message)
        End Try

    End Sub

    Protected Overrides Sub FindDataForEditChecks()
        With MyRealCollection
            ' Looks up edit check data by the run number and work date held in the collection's
            ' process data.
            .FindData(.ProcessData.RunNumber, .ProcessData.WorkDate)
        End With

    End Sub

    Protected Overrides Sub FindDataForImport()
        With MyRealCollection
            ' The import lookup passes blank, zero and minimum-date values for most arguments, the
            ' current time as the second, and fixed strings at the end.
            .FindData("", Now, "", "", 0, 0, 0, 0, 0, "", Date.MinValue, Date.MinValue, 0, "", "", "", "", 0, 0, 0, "username", "Y")
        End With
    End Sub

    Protected Overrides Sub ImportXML(ByVal fileName As String)
        Try
            ' A new importer replaces any previous one, and assigning the WithEvents field moves
            ' the event hookup to it before importing into the current collection.
            Import = New BraroMex.Import
            With Import
                .ImportFromXML(fileName, MyRealCollection)
            End With
        Catch ex As Exception
            ' Import errors are reported in a message box and not rethrown.
            MsgBox("MaterialBalance ImportXML Error: " & ex.Message)
        End Try

    End Sub

    Protected Overrides Function InitMyCollection() As NS_Base.NSBase.NSBaseCollection
        ' Supplies the base form's collection; MyRealCollection later hands it out in its typed
        ' form.
        Return New BraroMex.MaterialBalance.ReportDate.Collection
    End Function


    Protected Overrides Sub FormLoad()
        ' Base loading runs first. The help file location then comes from the settings key that
        ' matches the application name, and any other name leaves it unchanged.
        MyBase.FormLoad()

        If APPLICATIONNAME = "SAMS" Then
            HelpProvider1.HelpNamespace = Configuration.ConfigurationManager.AppSettings.Item("SAMSHelpContextLocation")
        ElseIf APPLICATIONNAME = "MELBERIA" Then
            HelpProvider1.HelpNamespace = Configuration.ConfigurationManager.AppSettings.Item("HelpContextLocation")
        End If

        ' Pressing F1 on the form opens the help keyword index at this form's entry.
        HelpProvider1.SetHelpNavigator(Me,
                                       System.Windows.Forms.HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me,
                                     "Material Balance Process Form")
    End Sub

    Public Overrides ReadOnly Property OperationType As String
        Get
            ' Constant operation code returned by every instance of this form.
            Return "M"
        End Get
    End Property

    Public Overrides ReadOnly Property PostProcessingReportName As String
        Get
            ' Constant name of the report tied to post-processing for this form.
            Return "MB-002S"
        End Get
    End Property
End Class
