Imports System.Data.SqlClient
Imports MELBERIA
Imports NS_DataLogic
Imports NS_Utility.Utility

''' <summary>
''' The program's start against the SQL Server stand-in (stubs/start.sh): mdiMain builds its menu
''' from Get_MenuSet and, once shown, names the server and database in its title.
''' </summary>
Public Class StartTests

    Private Shared Function Query(ByVal sql As String, Optional ByVal type As CommandType = CommandType.Text) As DataTable
        Dim table As New DataTable
        Using connection As New SqlConnection(NSDataLogic.GetNSDataLogic().GetConnectionString())
            Using adapter As New SqlDataAdapter(New SqlCommand(sql, connection) With {.CommandType = type})
                adapter.Fill(table)
            End Using
        End Using
        Return table
    End Function

    <Fact>
    Public Sub MainWindow_BuildsTheMenuFromGetMenuSetAndNamesTheDatabase()
        Dim rows As DataTable = Query("Get_MenuSet", CommandType.StoredProcedure)
        Dim topRows As DataRow() = rows.Select("MenuItemMethodType in ('MainMenu', 'Exit')", "MenuOrder")

        Using main As New mdiMain()
            Dim items As Menu.MenuItemCollection = main.Menu.MenuItems
            Assert.Equal(topRows.Length, items.Count)
            For i As Integer = 0 To topRows.Length - 1
                Assert.Equal(Replace(CStr(topRows(i)("MenuItemName")), "#", "&"), items(i).Text)
                Assert.Equal(rows.Select("MenuItemParent = '" & CStr(topRows(i)("MenuName")) & "'").Length, items(i).MenuItems.Count)
            Next

            main.Show()
            Application.DoEvents()
            Assert.StartsWith("MELBERIA v", main.Text)
            Assert.Contains(" - Connected To Server: " & NSDataLogic.GetNSDataLogic().ServerName & "     Database: MELBERIA   DB ", main.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A screen's save asks LogAction first (BaseForm.SaveClick: AttemptingSave; CommunicationsForm:
    ''' Save with its lock) and goes on only when it answers True; SaveSuccessful frees the lock.
    ''' </summary>
    <Fact>
    Public Sub LogAction_SaveTakesTheProcessLockAndSaveSuccessfulFreesIt()
        Dim data As NSDataLogic = NSDataLogic.GetNSDataLogic()
        Dim lockRows As String = "Select UserId From ProcessLock Where ProcessName = 'CommunicationsEdit'"

        Assert.True(data.LogAction(LogActionType.AttemptingSave, "Material Type", ""))
        Assert.True(data.LogAction(LogActionType.Save, "Communications", "CommunicationsEdit"))
        Assert.Equal(UserID, CStr(Query(lockRows).Rows(0)(0)))

        Assert.True(data.LogAction(LogActionType.SaveSuccessful, "Communications", "CommunicationsEdit"))
        Assert.Equal(0, Query(lockRows).Rows.Count)
    End Sub
End Class
