Imports System.Reflection

Public Class QueryTabTests
    Inherits WindowTests

    <Fact>
    Public Sub ParameterValueFromTheGridIsBoundRememberedAndShownAgain()
        ' Both the saved setting and the values all tabs share are emptied, so only the value
        ' typed here can turn up.
        Global.QueryBrowserCore.My.MySettings.Default.usParameterValues = ""
        ForgetParameterValues()
        Dim folder As String = NewFolder()
        Dim frm As FMain = StartMain(folder, SqliteArgs(folder))
        frm.NewQuery("SELECT [@Kunde]")
        Dim qry As FQuery = ActiveQuery(frm)
        ' Gives the tab's watch thread time to find the placeholder and add its grid row before
        ' the row is looked up.
        Pump(700)
        TypeInGrid(qry.prgParam, "[@Kunde]", "Huber")
        frm.tsbRunQuery.PerformClick()
        ' The typed value is bound as the parameter @Kunde, so the query returns it as its only
        ' cell.
        Assert.Equal("Huber", DirectCast(qry.dgResult.DataSource, DataTable).Rows(0)(0))
        frm.NewQuery("select [@Ort]")
        Pump(700)
        TypeInGrid(ActiveQuery(frm).prgParam, "[@Ort]", "Bonn")

        ' Read before closing, to check afterwards that closing the main window ends this thread
        ' within two seconds.
        Dim watch As Threading.Thread = CType(GetType(FQuery).GetField("m_SearchThread", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(qry), Threading.Thread)
        frm.Close()
        Assert.True(watch.Join(2000), "the watch thread still runs after the main window closed")
        Assert.Contains("Huber", Global.QueryBrowserCore.My.MySettings.Default.usParameterValues)

        ' Emptied again, so the values shown after the restart can come only from the saved
        ' setting.
        ForgetParameterValues()
        Dim again As FMain = StartMain(folder)
        For Each typed As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"[@Kunde]", "Huber"}, {"[@Ort]", "Bonn"}}
            Dim restored As FQuery = again.Queries.Single(Function(q) q.Query.Contains(typed.Key))
            ' Each restored tab is made active before its grid is read.
            restored.Pane.ActiveContent = restored
            Pump(700)
            Assert.Equal(typed.Value, GridRow(restored.prgParam, typed.Key).Value)
        Next
    End Sub

    <Fact>
    Public Sub SavedValuesReadBackWithoutTheirTrailingEmptyValueStillLoad()
        ' Mono reads "[@Ort]\rBonn\r[@Id]\r\r" back without its trailing CRs.
        Global.QueryBrowserCore.My.MySettings.Default.usParameterValues = "[@Ort]" & vbCr & "Bonn" & vbCr & "[@Id]"
        ' The stored text ends without an empty value for [@Id]; loading must still give [@Ort]
        ' its value.
        ForgetParameterValues()
        Dim frm As FMain = StartMain(NewFolder())
        frm.NewQuery("select [@Ort], [@Id]")
        Pump(700)
        Assert.Equal("Bonn", GridRow(ActiveQuery(frm).prgParam, "[@Ort]").Value)
    End Sub

    <Fact>
    Public Sub MenuItemsOpenATabAndRunTheQuery()
        Dim folder As String = NewFolder()
        Dim frm As FMain = StartMain(folder, SqliteArgs(folder))
        frm.NeueAbfrageToolStripMenuItem.PerformClick()
        Dim qry As FQuery = Assert.Single(frm.Queries)
        qry.Query = "select count(*) from kunden"
        Pump(500)
        frm.AbfrageStartenToolStripMenuItem.PerformClick()
        ' SQLite returns count(*) as a Long, hence 3L.
        Assert.Equal(3L, DirectCast(qry.dgResult.DataSource, DataTable).Rows(0)(0))
    End Sub
End Class
