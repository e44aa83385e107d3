Imports System.Data.Common
Imports System.IO

Public Class MainWindowTests
    Inherits WindowTests

    <Fact>
    Public Sub RestartRestoresTheOpenQueriesAndNoLayoutTab()
        Dim folder As String = NewFolder()
        Dim frm As FMain = StartMain(folder)
        ' A tab whose text is no file name: its error is shown, and the rest is still saved.
        frm.NewQuery("Kunden/Orte", "select 1")
        frm.NewQuery("select 42")
        Dim shown As String = Nothing
        ' Closing shows a message box that blocks; this timer finds it by its type name, records
        ' its caption and closes it.
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                    If box Is Nothing Then Return
                                    answer.Stop()
                                    shown = box.Text
                                    box.Close()
                                End Sub
        answer.Start()
        frm.Close()
        Assert.Equal("Kunden/Orte", shown)
        Assert.True(File.Exists(frm.ProfilePath))

        Dim again As FMain = StartMain(folder)
        ' Only the unnamed query comes back; the tab named "Kunden/Orte" is not restored.
        Assert.Equal({"select 42"}, again.Queries.Select(Function(q) q.Query))
    End Sub

    <Fact>
    Public Sub AllowGettersReturnWhatWasSetBeforeTheWindowIsShown()
        ' The form is never shown, so these properties must hold their values before its window
        ' exists.
        Using frm As New FMain
            frm.AllowConnections = True
            frm.EnableAddIns = True
            Assert.True(frm.AllowConnections)
            Assert.True(frm.EnableAddIns)
            frm.EnableAddIns = False
            Assert.False(frm.EnableAddIns)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionValueWithEqualsSignStaysWhole()
        ' The test expects each pair to be split at its first equals sign only, so Password keeps
        ' "a=b".
        Dim frm As FMain = StartMain(NewFolder(), "-cnName", "p", "-cnProvider", "Mono.Data.Sqlite", "-cnParam", "Data Source=x.db;Password=a=b")
        Dim cs As New DbConnectionStringBuilder With {.ConnectionString = ConnectionManager.CurrentConnection.ConnectionString}
        Assert.Equal("a=b", cs("Password"))
    End Sub

    <Fact>
    Public Sub SaveButtonRaisesSaveQueryWithTheActiveTab()
        Dim frm As FMain = StartMain(NewFolder())
        Dim sender As Object = Nothing
        AddHandler frm.SaveQuery, Sub(s, e) sender = s
        frm.NewQuery("Kundenliste", "select 1")
        frm.NewQuery("select 2")
        Assert.True(frm.tsbSaveQuery.Enabled)
        frm.tsbSaveQuery.PerformClick()
        ' The tab added last is the active one, so it is the event's sender.
        Assert.Equal("select 2", DirectCast(sender, FQuery).Query)

        ' A click on a tab makes its content the pane's active content.
        Dim first As FQuery = frm.Queries.Single(Function(q) q.Query = "select 1")
        ' The save button must then act on this tab instead of the one added last.
        first.Pane.ActiveContent = first
        frm.tsbSaveQuery.PerformClick()
        Assert.Same(first, sender)
    End Sub
End Class
