Imports System.IO
Imports SqlTemplates

''' <summary>
''' Starts FMain against a fresh SQLite file or the configured connections, and checks query
''' results, the error path and how templates are saved and read back.
''' </summary>
Public Class StartTests
    Inherits WindowTests

    <Fact>
    Public Sub NewQueryTabRunsSelectAndShowsRows()
        Dim folder As String = NewFolder()
        Dim frm As FMain = StartMain(folder, SqliteArgs(folder))
        Dim qry As FQuery = RunInNewTab(frm, "select * from kunden order by id")

        Dim rows As DataTable = DirectCast(qry.dgResult.DataSource, DataTable)
        Assert.Equal({"Meier", "Müller", "Schulz"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name"))).ToArray())
        ' The status text counts the rows read: the three rows of kunden.
        Assert.Equal("3 Zeile(n) betroffen.", frm.tspInfo.Text)
    End Sub

    <Fact>
    Public Sub BadSqlEndsInTheErrorPath()
        Dim folder As String = NewFolder()
        Dim frm As FMain = StartMain(folder, SqliteArgs(folder))
        ' A missing table makes the query fail; the error text names the table, and the message
        ' tab is brought to the front.
        Dim qry As FQuery = RunInNewTab(frm, "select * from gibtsnicht")

        Assert.Contains("gibtsnicht", qry.txtMsg.Text)
        Assert.Same(qry.tpMsg, qry.tabResult.SelectedTab)
        Assert.Equal("Abfrage wurde mit Fehlern abgeschlossen!", frm.tspInfo.Text)
    End Sub

    <Fact>
    Public Sub SavedConnectionsFillTheConnectionBox()
        ' No connection arguments, so the box holds only the configured connections, in the order
        ' Lager, Vertrieb.
        Dim frm As FMain = StartMain(NewFolder())
        Dim names = frm.tscConnections.Items.Cast(Of ConnectionInfo).Select(Function(c) c.Name).ToArray()
        Assert.Equal({"Lager", "Vertrieb"}, names)

        ' Choosing the second entry must make it ConnectionManager's current connection.
        frm.tscConnections.SelectedIndex = 1
        Assert.Equal("Vertrieb", ConnectionManager.CurrentConnection.Name)
        Assert.Equal("Data Source=vertrieb.db", ConnectionManager.CurrentConnection.ConnectionString)
    End Sub

    <Fact>
    Public Sub SavedTemplatesOpenAgainTheSame()
        Dim file As String = Path.Combine(NewFolder(), "a.sqltemplate")
        ' Sql holds a CRLF, which SaveXML writes as entities so that it compares equal after
        ' reading.
        Dim templ As New XMLSqlTemplate With {.Id = 7, .Name = "Alle", .ElementType = "Kunde", .DisplayName = "Alle Kunden", .Sql = "select *" & vbCrLf & "from kunden where id = [@Id]"}
        ' -1 appends: UpdateSqls starts as Nothing, so the statement goes to index 0.
        templ.AddUpdate("update kunden set name = [@name]", -1)
        ' Store grows Fields to two places: index 0 becomes "" and index 1 "name;", as the
        ' assertion below expects.
        templ.AddFields("name;", 1)
        SqlTemplates.SqlTemplates.SaveXML(file, New List(Of XMLSqlTemplate) From {templ, New XMLSqlTemplate With {.Name = "Leer"}})

        Dim back As List(Of XMLSqlTemplate) = SqlTemplates.SqlTemplates.OpenXML(file)
        Assert.Equal(2, back.Count)
        Assert.Equal({7, "Alle", "Kunde", "Alle Kunden", templ.Sql}, {back(0).Id, back(0).Name, back(0).ElementType, back(0).DisplayName, back(0).Sql})
        Assert.Equal(templ.UpdateSqls, back(0).UpdateSqls)
        Assert.Equal({"", "name;"}, back(0).Fields)
        Assert.Equal("Leer", back(1).Name)
        ' The arrays of a template that never set them are read back as Nothing, not as empty
        ' arrays.
        Assert.Null(back(1).UpdateSqls)
    End Sub
End Class
