Imports System.Reflection

Public Class QueryTabTests
    Inherits WindowTests

    <Fact>
    Public Sub ParameterValueFromTheGridIsBoundRememberedAndShownAgain()
        Global.QueryBrowserCore.My.MySettings.Default.usParameterValues = ""
        Dim folder As String = NewFolder()
        Dim frm As FMain = StartMain(folder, SqliteArgs(folder))
        frm.NewQuery("SELECT [@Kunde]")
        Dim qry As FQuery = ActiveQuery(frm)
        Pump(700)
        TypeInGrid(qry.prgParam, "[@Kunde]", "Huber")
        frm.tsbRunQuery.PerformClick()
        Assert.Equal("Huber", DirectCast(qry.dgResult.DataSource, DataTable).Rows(0)(0))

        Dim watch As Threading.Thread = CType(GetType(FQuery).GetField("m_SearchThread", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(qry), Threading.Thread)
        frm.Close()
        Assert.True(watch.Join(2000), "the watch thread still runs after the main window closed")
        Assert.Contains("Huber", Global.QueryBrowserCore.My.MySettings.Default.usParameterValues)

        Dim again As FMain = StartMain(NewFolder())
        again.NewQuery("select [@Kunde] as k")
        Pump(700)
        Assert.Equal("Huber", GridRow(ActiveQuery(again).prgParam, "[@Kunde]").Value)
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
        Assert.Equal(3L, DirectCast(qry.dgResult.DataSource, DataTable).Rows(0)(0))
    End Sub
End Class
