' Shows the current user's transfer series in a parent grid with two child grids, one for
' transaction headers and one for 741 headers, and prints 741 forms for the headers marked for
' printing. The constructor stores the series collection, the error collection and the application
' path, then InitGrid wires the three grids and fills the class combo. The Load button fills the
' collection and rebinds the parent grid. The Print button walks every series and its headers and
' pairs each printable header with a matching other-side header before building the form XML.
' Saved form and grid layouts are read on load and can be deleted with resetGridDefaults.
Imports NS_Transaction

Public Class SAMS741Form

    Inherits NS_TemplateForm
#Region " Class Attributes"

    Private mvarCollection As Transaction.TransferSeries.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarAppPath As String
    Private Filename As String
    Private Response As NS_Utility.Utility.SAMSUserResponse

#End Region

#Region " Class Properties"

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The collection is cast to a TransferSeries collection and stored, along with the errors,
    ''' before InitGrid runs, because InitGrid hands both to the parent grid. The parameterless
    ''' constructor skips InitGrid, so a form built that way has unbound grids.
    ''' </summary>
    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection, ByVal AppPath As String)
        Me.New()

        Me.Collection = CType(Collection, Transaction.TransferSeries.Collection)
        Me.Errors = Errors
        Me.AppPath = AppPath
        Call InitGrid()

    End Sub

    Private Property Collection() As Transaction.TransferSeries.Collection
        Get
            Collection = mvarCollection
        End Get
        Set(ByVal Value As Transaction.TransferSeries.Collection)
            mvarCollection = Value
        End Set
    End Property

    Private Property Errors() As TelmeNo.Errors.Collection
        Get
            Errors = mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

    Private Property AppPath() As String
        Get
            AppPath = mvarAppPath
        End Get
        Set(ByVal Value As String)
            mvarAppPath = Value
        End Set
    End Property

#End Region

#Region " Utility Routines"

    Private Sub LoadForm()
        Me.MinimumSize = New System.Drawing.Size(613, 684)
        ' The preferences are keyed by the 741 grid's FormName, which InitGrid sets to
        ' "SAMS741FORM". Load therefore relies on the form having been built through the
        ' three-argument constructor.
        DrataNix.UserPreferences.GetFormPreferences(NS_Utility.Utility.APPLICATIONNAME, Me.Transaction741Grid.FormName, Me.Size, Me.Location, Me.WindowState)

        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "741 Form")

    End Sub

    ''' <summary>
    ''' Scans the headers in order and returns True at the first one whose ActionCode equals
    ''' pOtherActionCode, and False for an empty collection. Each item is cast to Header.Obj. For
    ''' example, codes "P" and "S" searched for "S" return True at index 1.
    ''' </summary>
    Private Function OtherSideExists(ByVal pHeaders As Transaction.SAMSTransaction741.Collection, ByVal pOtherActionCode As String) As Boolean

        With pHeaders
            Dim I As Integer
            For I = 0 To .Count - 1
                If CType(.Item(I), Transaction.Header.Obj).ActionCode = pOtherActionCode Then Return True
            Next
        End With
        Return False
    End Function

    Protected Overridable Sub InitGrid()

        With Me.TransferSeriesGrid
            .MyCollection = Me.Collection
            .Errors = Me.Errors
            .GridName = "TransferSeries"
            .FormName = "SAMS741FORM"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
            ' The child grids are registered under "TransactionHeaders" and "SAMSHeaders" and
            ' start below with empty collections. "SAMSHeaders" is the same name as the per-series
            ' property that PrintClick reads.
            .ChildGrids.Add("TransactionHeaders", Me.TransactionHeaderGrid)
            .ChildGrids.Add("SAMSHeaders", Me.Transaction741Grid)
        End With

        With Me.TransactionHeaderGrid
            .MyCollection = New Transaction.Header.Collection
            .Errors = Me.Errors
            .GridName = "TransactionHeader"
            .FormName = "SAMS741FORM"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        With Me.Transaction741Grid
            .MyCollection = New Transaction.SAMSTransaction741.Collection
            ' ForcedType pins this grid's item type to SAMSTransaction741.Obj, even though the
            ' collection starts empty.
            .ForcedType = (New Transaction.SAMSTransaction741.Obj).GetType()
            .Errors = Me.Errors
            .GridName = "Transaction741Grid"
            .FormName = "SAMS741FORM"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        Me.Cursor = Cursors.Default

        Dim lStaticData As New RalraLor.StaticData.Collection
        lStaticData.Refresh()

        ' After the refresh, only the SAMS classification rows are kept for the class combo.
        lStaticData.Filter("FieldName:CLASSIFICATION SAMS")

        ' The class combo appears only when the application name is "SAMS". Otherwise it stays
        ' hidden, yet its Text is still passed to every BuildXMLSams741 call in PrintClick.
        If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
            Me.lblClass.Visible = True
            With Me.cboClass
                .Visible = True
                .SuppressSort = True
                .AddNullEntry = False
                .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, lStaticData, "Description")
                .Text = "Automatic"
            End With
        End If

    End Sub

    ''' <summary>
    ''' Deletes the stored layouts for the three grid names set in InitGrid, under form
    ''' "SAMS741FORM". When pSaveForm is True, it also saves the current size and location with the
    ''' window state forced to Normal.
    ''' </summary>
    Public Sub resetGridDefaults(Optional ByVal pSaveForm As Boolean = False)
        With Me.Transaction741Grid
            .GridName = .Name
            DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, "SAMS741FORM", "TransferSeries")
            DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, "SAMS741FORM", "TransactionHeader")
            DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, "SAMS741FORM", "Transaction741Grid")
            If pSaveForm Then DrataNix.UserPreferences.SaveFormPreferences(NS_Utility.Utility.APPLICATIONNAME, "SAMS741FORM", Me.Size, Me.Location, FormWindowState.Normal)
        End With

    End Sub


#End Region

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Me.LoadClick()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Me.PrintClick()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.RefreshClick()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub SAMS741Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm(e, Me.Transaction741Grid)
    End Sub

    Private Sub SAMS741Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skipping LoadForm at design time keeps preference reads and help setup out of the
        ' designer.
        If Not MyBase.DesignMode Then LoadForm()

    End Sub

    Private Sub LoadClick()
        Me.Cursor = Cursors.WaitCursor

        ' The collection is cleared first so earlier results do not mix with the new query. The
        ' query passes Now for the date arguments, zeros and empty strings for the rest, the
        ' current user name, and the flag "N".
        Collection.Clear()
        With Collection
            .FindData("", Now, "", "", "", "", Now, Now, 0, "", "", "", "", "", 0, 0, GalnoNix.Utility.USERNAME, "N")
            .Refresh(False)
        End With

        Me.TransferSeriesGrid.Rebind()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub RefreshClick()
        RefreshForm(Me.TransferSeriesGrid)

    End Sub

    ''' <summary>
    ''' For every series and every header with Print set, a single case is chosen. Code "P" prints
    ''' the header against itself. A blank other side prints it with PrintBlankLines. An other side
    ''' equal to its own code shows a message and is skipped. An existing other side prints one form
    ''' per matching partner. Any other case shows a "must exist" message.
    ''' </summary>
    Private Sub PrintClick()
        With Me.Collection
            Dim TI As Integer
            Dim I As Integer
            Dim J As Integer
            For TI = 0 To .Count - 1
                With .Item(TI).SAMSHeaders
                    For I = 0 To .Count - 1
                        With .Item(I)

                            If .Print Then
                                If .ActionCode = "P" Then
                                    TransactionForm.BuildXMLSams741(Me.Collection(TI).SAMSHeaders(I), Me.Collection(TI).SAMSHeaders(I), Me.cboClass.Text, MyMain.Presentation)
                                Else
                                    ' Nothing and an empty string are handled alike: the header is
                                    ' printed with no partner.
                                    If .OtherSideActionCode Is Nothing OrElse .OtherSideActionCode = "" Then
                                        TransactionForm.BuildXMLSams741(Me.Collection(TI).SAMSHeaders(I), .PrintBlankLines, Me.cboClass.Text, MyMain.Presentation)
                                    ElseIf .OtherSideActionCode = .ActionCode Then
                                        MessageBox.Show("The Other Side Action Code MUST not be the same as the Action Code." & ControlChars.NewLine & _
                                                        "The 741 Form for " & Me.Collection(TI).ShipperRIS & " / " & Me.Collection(TI).ReceiverRIS & " / " & Me.Collection(TI).TransferNumber & " / " & .ActionCode & " will not be printed.", _
                                                        "Other Side Action Code", System.Windows.Forms.MessageBoxButtons.OK)
                                    ElseIf OtherSideExists(Me.Collection(TI).SAMSHeaders, .OtherSideActionCode) Then
                                        With Me.Collection(TI).SAMSHeaders
                                            For J = 0 To .Count - 1
                                                If .Item(I).SeriesID = .Item(J).SeriesID And Not .Item(I).VersionID = .Item(J).VersionID And .Item(I).OtherSideActionCode = .Item(J).ActionCode Then
                                                    TransactionForm.BuildXMLSams741(Me.Collection(TI).SAMSHeaders(I), Me.Collection(TI).SAMSHeaders(J), Me.cboClass.Text, MyMain.Presentation)
                                                End If
                                            Next
                                        End With
                                    Else
                                        ' Reached when no header in the same series carries the
                                        ' requested other-side code at all.
                                        MessageBox.Show("The transaction for the Other Side Action Code MUST exist." & ControlChars.NewLine & _
                                                        "The 741 Form for " & Me.Collection(TI).ShipperRIS & " / " & Me.Collection(TI).ReceiverRIS & " / " & Me.Collection(TI).TransferNumber & " / " & .ActionCode & " will not be printed.", _
                                                        "Other Side Action Code Does Not Exist", System.Windows.Forms.MessageBoxButtons.OK)
                                    End If
                                End If

                            End If

                        End With
                    Next I
                End With

            Next TI
        End With

    End Sub

End Class
