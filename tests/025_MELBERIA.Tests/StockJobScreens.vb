Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' Opens the inventory and material balance screens as the program does: from the menu of the
''' main window (mdiMain, built from Get_MenuSet), and answers the message boxes and dialogs they
''' show on the way (OK), keeping their texts. The database is the one of MELBERIA.UDL beside the
''' tests (stubs/start.sh).
''' </summary>
Friend Module StockJobScreens

    Private mvarMain As mdiMain

    ''' <summary>The captions and texts of the dialogs answered, in order.</summary>
    Friend ReadOnly Answered As New List(Of String)

    ''' <summary>The button the dialogs are answered with: OK unless a test asks for another.</summary>
    Friend Answer As DialogResult = DialogResult.OK

    Friend ReadOnly Property Main() As mdiMain
        Get
            If mvarMain Is Nothing Then
                Answering(Sub()
                              mvarMain = New mdiMain
                              mvarMain.Show()
                          End Sub)
            End If
            Return mvarMain
        End Get
    End Property

    ''' <summary>
    ''' Clicks the menu item at that path ("Inventory/Inventory Edit") and returns the screen it
    ''' opened: owned by the main window, or a default instance shown on its own.
    ''' </summary>
    Friend Function OpenFromMenu(Of T As Form)(ByVal path As String) As T
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Click(path)
        Dim opened As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) Not before.Contains(f))
        Assert.NotNull(opened)
        Return opened
    End Function

    Friend Sub Click(ByVal path As String)
        Dim items As Menu.MenuItemCollection = Main.Menu.MenuItems
        Dim item As MenuItem = Nothing
        For Each text As String In path.Split("/"c)
            item = items.Cast(Of MenuItem)().FirstOrDefault(Function(i) i.Text.Replace("&", "") = text)
            Assert.NotNull(item)
            items = item.MenuItems
        Next
        Answering(Sub() item.PerformClick())
    End Sub

    ''' <summary>
    ''' Runs the action; any modal dialog it shows is answered with Answer, its text kept in Answered.
    ''' The pending-changes question is answered with the response given (Cancel unless told).
    ''' </summary>
    Friend Sub Answering(ByVal action As Action, Optional ByVal changes As TelmeNo.ChangesPendingForm.UserResponse = TelmeNo.ChangesPendingForm.UserResponse.Cancel)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If TypeOf f Is TelmeNo.ChangesPendingForm Then CType(f, TelmeNo.ChangesPendingForm).Response = changes
                                           If f.Modal Then
                                               Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                               Answered.Add(f.Text & ": " & If(text Is Nothing, String.Join(" | ", AllTexts(f)), CStr(text.GetValue(f))))
                                               f.DialogResult = Answer
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub

    Private Function AllTexts(ByVal parent As Control) As IEnumerable(Of String)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c.Text}.Concat(AllTexts(c))).Where(Function(t) t <> "")
    End Function

    ''' <summary>A control or member of a screen the tests reach as the user does.</summary>
    Friend Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        Do While type IsNot Nothing
            Dim prop As PropertyInfo = type.GetProperty(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If prop IsNot Nothing Then Return prop.GetValue(target)
            Dim field As FieldInfo = type.GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If field IsNot Nothing Then Return field.GetValue(target)
            type = type.BaseType
        Loop
        Throw New MissingMemberException(target.GetType().Name, name)
    End Function

    ''' <summary>Runs a screen's own method (a button's handler, its Process), answering dialogs.</summary>
    Friend Sub Run(ByVal target As Object, ByVal method As String, ByVal ParamArray args() As Object)
        Dim type As Type = target.GetType()
        Dim found As MethodInfo = Nothing
        Do While type IsNot Nothing AndAlso found Is Nothing
            found = type.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(m) m.Name = method AndAlso m.GetParameters().Length = args.Length)
            type = type.BaseType
        Loop
        Assert.NotNull(found)
        Answering(Sub()
                      Try
                          found.Invoke(target, args)
                      Catch ex As TargetInvocationException
                          Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                      End Try
                  End Sub)
    End Sub

    ''' <summary>Closes the screen as its Exit button does (a pending-changes question is answered).</summary>
    Friend Sub Leave(ByVal screen As Form)
        Answering(Sub() screen.Close())
    End Sub

    Friend Sub Press(ByVal target As Object, ByVal button As String)
        Run(target, button & "_Click", Member(target, button), EventArgs.Empty)
    End Sub

    Friend Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Using connection As New SqlConnection(NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString())
            Using command As New SqlCommand(sql, connection)
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Dim table As New DataTable
                Using adapter As New SqlDataAdapter(command)
                    adapter.Fill(table)
                End Using
                Return table
            End Using
        End Using
    End Function

    Friend Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Query(sql, values)
    End Sub

    ''' <summary>A facility of the tests' own (RIS file row), written afresh.</summary>
    Friend Sub AddFacility(ByVal ris As String)
        Execute("DELETE FROM RIS WHERE RIS = @p0", ris)
        Execute("INSERT INTO RIS (RIS, Name, ShortName, Category, RISType, StatusInventory, StatusTransaction) VALUES (@p0, @p1, @p0, 'D', 'F', 'A', 'A')", ris, "TEST " & ris)
    End Sub

    ''' <summary>
    ''' Runs the action with no BatchReportPath, so the screens take the program's folder (given to
    ''' the action, without a trailing separator), where the report generators then write too
    ''' (GeneratedReportPath). Both parameters are put back and the reports written there removed.
    ''' </summary>
    Friend Sub WithoutABatchReportPath(ByVal action As Action(Of String))
        Dim folder As String = IO.Path.GetDirectoryName(GetType(mdiMain).Assembly.Location)
        Dim saved As DataTable = Query("SELECT KeyField, Value FROM GlobalParameters WHERE KeyField IN ('BatchReportPath', 'GeneratedReportPath')")
        Try
            Execute("UPDATE GlobalParameters SET Value = '' WHERE KeyField = 'BatchReportPath'")
            Execute("UPDATE GlobalParameters SET Value = @p0 WHERE KeyField = 'GeneratedReportPath'", folder & IO.Path.DirectorySeparatorChar)
            action(folder)
        Finally
            For Each row As DataRow In saved.Rows
                Execute("UPDATE GlobalParameters SET Value = @p1 WHERE KeyField = @p0", row("KeyField"), row("Value"))
            Next
            If IO.Directory.Exists(IO.Path.Combine(folder, "PRINT")) Then IO.Directory.Delete(IO.Path.Combine(folder, "PRINT"), True)
        End Try
    End Sub

End Module
