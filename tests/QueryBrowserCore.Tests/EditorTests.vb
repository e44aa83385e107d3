Imports System.IO
Imports SqlTemplates

''' <summary>
''' Drives the template editor docked in FMain through its menus, tree and grid, and checks what
''' ends up in the .sqltemplate file.
''' </summary>
Public Class EditorTests
    Inherits WindowTests

    Private Function Editor(ByVal frm As FMain) As FMARepSqlToTypeEditor
        ' Single fails the test unless exactly one editor is docked.
        Return frm.dockpan.Contents.OfType(Of FMARepSqlToTypeEditor).Single()
    End Function

    ''' <summary>
    ''' Walks the tree one level per path text; Single fails when a level has none or several nodes
    ''' with that text.
    ''' </summary>
    Private Function Node(ByVal ed As FMARepSqlToTypeEditor, ByVal ParamArray path() As String) As TreeNode
        Dim nodes As TreeNodeCollection = ed.trvTypes.Nodes
        Dim found As TreeNode = Nothing
        For Each text As String In path
            found = nodes.Cast(Of TreeNode).Single(Function(n) n.Text = text)
            nodes = found.Nodes
        Next
        Return found
    End Function

    Private Function StartWithTemplate(ByVal folder As String, ByVal file As String) As FMain
        ' Two updates, each with its own field list, so deleting the first can be checked to take
        ' its field list along; the element type holds a dot on purpose.
        Dim templ As New XMLSqlTemplate With {.Id = 1, .Name = "Alle", .ElementType = "dbo.Kunde", .Sql = "select 1", .UpdateSqls = {"update a", "update b"}, .Fields = {"x;", "y;"}}
        SqlTemplates.SqlTemplates.SaveXML(file, New List(Of XMLSqlTemplate) From {templ})
        ' The tests expect this argument to open the editor on the file's templates.
        Return StartMain(folder, "-sqltemplate", file)
    End Function

    <Fact>
    Public Sub ChangesMadeInTheEditorAreSavedToTheFile()
        Dim folder As String = NewFolder()
        Dim file As String = Path.Combine(folder, "a.sqltemplate")
        Dim frm As FMain = StartWithTemplate(folder, file)
        Dim ed As FMARepSqlToTypeEditor = Editor(frm)

        ' The new template is expected under "Dummy"/"DummySQL", and its first update under
        ' "Update 1".
        ed.mnuAddTemplate.PerformClick()
        ed.trvTypes.SelectedNode = Node(ed, "Dummy", "DummySQL")
        ed.mnuAddUpdate.PerformClick()

        ed.trvTypes.SelectedNode = Node(ed, "Dummy", "DummySQL", "Update 1")
        ' The field dialog is modal, so the click below blocks; this timer runs inside the
        ' dialog's message loop, enters "b" then "a", and closes it. The file later holds "a;b;",
        ' so the list is saved sorted.
        Dim fill As New Timer With {.Interval = 100}
        AddHandler fill.Tick, Sub()
                                  Dim dlg As FUpdateFields = Application.OpenForms.OfType(Of FUpdateFields).FirstOrDefault()
                                  ' Ticks that come before the dialog is open do nothing.
                                  If dlg Is Nothing Then Return
                                  fill.Stop()
                                  For Each name As String In {"b", "a"}
                                      dlg.txtFieldName.Text = name
                                      dlg.cmdAdd.PerformClick()
                                  Next
                                  dlg.cmdClose.PerformClick()
                              End Sub
        fill.Start()
        ed.mnuDefineUpdateFields.PerformClick()

        ' The protected handler is called through reflection to act as a double click; it opens
        ' the template in a query tab titled element type, a dot, then name.
        Dim doubleClick As Reflection.MethodInfo = GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        doubleClick.Invoke(ed.trvTypes, {New TreeNodeMouseClickEventArgs(Node(ed, "Dummy", "DummySQL"), MouseButtons.Left, 2, 0, 0)})
        Assert.Equal("Dummy.DummySQL", ActiveQuery(frm).TabText)
        ActiveQuery(frm).Query = "select 2"
        ' A main tab whose element type holds a dot, "dbo.Kunde.Alle".
        doubleClick.Invoke(ed.trvTypes, {New TreeNodeMouseClickEventArgs(Node(ed, "dbo.Kunde", "Alle"), MouseButtons.Left, 2, 0, 0)})
        ActiveQuery(frm).Query = "select 3"

        ed.trvTypes.SelectedNode = Node(ed, "dbo.Kunde", "Alle", "Update 1")
        ' Deleting "Update 1" must remove "update a" and its field list "x;" together, leaving
        ' {"update b"} and {"y;"}.
        ed.mnuDeleteDML.PerformClick()
        ed.tsbSave.PerformClick()

        Dim back As List(Of XMLSqlTemplate) = SqlTemplates.SqlTemplates.OpenXML(file)
        Assert.Equal({"Alle", "DummySQL"}, back.Select(Function(t) t.Name))
        Assert.Equal("select 3", back(0).Sql)
        Assert.Equal({"update b"}, back(0).UpdateSqls)
        Assert.Equal({"y;"}, back(0).Fields)
        Assert.Equal({"Dummy", "select 2"}, {back(1).ElementType, back(1).Sql})
        ' The added update has no SQL yet and is saved as an empty string, while its field list
        ' holds the dialog's entries.
        Assert.Equal({""}, back(1).UpdateSqls)
        Assert.Equal({"a;b;"}, back(1).Fields)
    End Sub

    <Fact>
    Public Sub LabelEditOfATemplateRenamesItInTheSavedFile()
        Dim folder As String = NewFolder()
        Dim file As String = Path.Combine(folder, "a.sqltemplate")
        Dim frm As FMain = StartWithTemplate(folder, file)
        Dim ed As FMARepSqlToTypeEditor = Editor(frm)
        Dim templ As TreeNode = Node(ed, "dbo.Kunde", "Alle")
        ed.trvTypes.SelectedNode = templ
        ' The label edit is completed through the protected handler, as the user finishing an
        ' in-place rename would.
        Dim afterEdit As Reflection.MethodInfo = GetType(TreeView).GetMethod("OnAfterLabelEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        afterEdit.Invoke(ed.trvTypes, {New NodeLabelEditEventArgs(templ, "Neu")})
        ' The grid showing the selected template must follow the rename at once, before saving.
        Assert.Equal("Neu", GridRow(ed.prgSql, "Name").Value)
        ed.tsbSave.PerformClick()
        Assert.Equal("Neu", SqlTemplates.SqlTemplates.OpenXML(file).Single().Name)
    End Sub

    <Fact>
    Public Sub TreeTextFollowsARenameInTheGrid()
        Dim folder As String = NewFolder()
        Dim frm As FMain = StartWithTemplate(folder, Path.Combine(folder, "a.sqltemplate"))
        Dim ed As FMARepSqlToTypeEditor = Editor(frm)
        ed.trvTypes.SelectedNode = Node(ed, "dbo.Kunde", "Alle")
        ' The opposite direction: a rename typed into the grid must change the selected tree
        ' node's text.
        TypeInGrid(ed.prgSql, "Name", "Neu")
        Assert.Equal("Neu", ed.trvTypes.SelectedNode.Text)
    End Sub

    <Fact>
    Public Sub EditorOpenAtClosingIsBackFromTheCallersProfilePath()
        Dim folder As String = NewFolder()
        Dim frm As FMain = StartMain(folder)
        ' The editor is left open while the window closes; the next start in the same folder must
        ' dock exactly one editor again.
        frm.tsbEditConfigQueries.PerformClick()
        frm.Close()

        Dim again As FMain = StartMain(folder)
        Assert.Single(again.dockpan.Contents.OfType(Of FMARepSqlToTypeEditor))
    End Sub
End Class
