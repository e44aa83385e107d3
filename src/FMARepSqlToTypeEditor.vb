' Edits SQL templates kept in an XML file, shown as a tree of element types, templates and their
' numbered update statements. OpenXML fills the template list and LoadInTree rebuilds the tree
' from it. Double-clicking a template or update node opens a docked FQuery tab whose Tag is the
' template and whose title says which statement it holds. Edits in a tab are written back to the
' template on each text change, and again from every open tab before SaveXML writes the list. Tree
' edits, drag and drop and the property grid change the same template objects the tabs point to.
Imports SqlTemplates

Public Class FMARepSqlToTypeEditor
    ''' <summary>
    ''' Appended to "*" to form the file filter of the open and save dialogs.
    ''' </summary>
    Public Const SQLTemplateExtension As String = ".sqltemplate"
    ''' <summary>
    ''' Title of a tab that edits an update statement, "Type.Name.Update N". Type and Name may hold
    ''' dots of their own, so the ".Update N" ending is what tells it from a "Type.Name" tab.
    ''' </summary>
    Private Const UpdateTabPattern As String = "*.*.Update #*"

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Tree node for one template; its Tag is the XMLSqlTemplate, and it is the only kind that can
    ''' be renamed in place or dragged.
    ''' </summary>
    Private Class SelectSqlNode
        Inherits TreeNode

    End Class

    ''' <summary>
    ''' Tree node for one update statement of the parent template; its Tag is the zero-based index
    ''' into UpdateSqls, and its Name ends in "_DML_" and that index.
    ''' </summary>
    Private Class DMLSqlNode
        Inherits TreeNode

    End Class

    ''' <summary>
    ''' Templates as read from or written to the file; the tree is only a view of this list and is
    ''' rebuilt from it by LoadInTree.
    ''' </summary>
    Private m_Templates As List(Of XMLSqlTemplate) = New List(Of XMLSqlTemplate)
    ''' <summary>
    ''' Query tabs now open; each Tag is the template it edits, and a tab leaves the list in
    ''' QueryFormClosing.
    ''' </summary>
    Private m_Queries As List(Of FQuery) = New List(Of FQuery)
    ''' <summary>
    ''' Path used by Save; when it is empty or names no existing file, Save falls back to Save As.
    ''' </summary>
    Private m_File As String

    Public Property TemplateFile As String
        Get
            Return m_File
        End Get
        Set(value As String)
            m_File = value
        End Set
    End Property

    Private Sub tsbOpenXML_Click(sender As Object, e As EventArgs) Handles tsbOpenXML.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        ofd.Filter = "SQL Vorlagen|*" & FMARepSqlToTypeEditor.SQLTemplateExtension
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_File = ofd.FileName
            ' The tree is rebuilt only after the list has been replaced from the chosen file.
            OpenXML(ofd.FileName)
            LoadInTree()
        End If
    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        If System.IO.File.Exists(m_File) Then
            SaveXML(m_File)
        Else
            tsbSaveAs_Click(sender, e)
        End If
    End Sub

    Private Sub tsbSaveAs_Click(sender As Object, e As EventArgs) Handles tsbSaveAs.Click
        Dim sfd As SaveFileDialog = New SaveFileDialog
        sfd.Filter = "SQL Vorlagen|*" & FMARepSqlToTypeEditor.SQLTemplateExtension
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_File = sfd.FileName
            SaveXML(sfd.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Adds a placeholder template, which after the rebuild shows under a "Dummy" group root until
    ''' it is renamed or dragged.
    ''' </summary>
    Private Sub mnuAddTemplate_Click(sender As Object, e As EventArgs) Handles mnuAddTemplate.Click
        Dim template As XMLSqlTemplate = New XMLSqlTemplate
        template.ElementType = "Dummy"
        template.Name = "DummySQL"
        m_Templates.Add(template)
        LoadInTree()
    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        If trvTypes.SelectedNode IsNot Nothing Then
            For Each rootnodes As TreeNode In trvTypes.Nodes
                If TypeOf rootnodes.Tag Is XMLSqlTemplate Then
                    m_Templates.Remove(CType(rootnodes.Tag, XMLSqlTemplate))
                End If
            Next

            ' Only a template node is removed, from the list and from its group node.
            If TypeOf trvTypes.SelectedNode.Tag Is XMLSqlTemplate Then
                m_Templates.Remove(CType(trvTypes.SelectedNode.Tag, XMLSqlTemplate))
                trvTypes.SelectedNode.Parent.Nodes.Remove(trvTypes.SelectedNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole template list without touching the tree, so LoadInTree must follow for
    ''' the change to show.
    ''' </summary>
    Public Sub OpenXML(File As String)
        m_Templates = SqlTemplates.SqlTemplates.OpenXML(File)
    End Sub

    Private Sub SaveXML(File As String)
        ' Copies the text of every open tab into its template first, so the file matches what each
        ' tab shows.
        For Each qry As FQuery In m_Queries
            Dim templ As XMLSqlTemplate = CType(qry.Tag, XMLSqlTemplate)
            ' A tab titled "Type.Name" edits the main Sql, and "Type.Name.Update N" edits an
            ' update statement.
            If qry.TabText Like UpdateTabPattern Then
                ' The number after the last space is one-based: "Orders.Main.Update 3" gives "3"
                ' and index 2.
                Dim changedfield As String = qry.TabText.Substring(qry.TabText.LastIndexOf(" ") + 1)
                Dim changedindex As Integer = CInt(changedfield) - 1
                templ.UpdateSqls(changedindex) = qry.Query
            Else
                templ.Sql = qry.Query
            End If
        Next

        SqlTemplates.SqlTemplates.SaveXML(File, m_Templates)
    End Sub

    Public Sub LoadInTree()
        ' Groups by ElementType and orders the groups by it; templates keep their list order
        ' within a group. Each group becomes an anonymous object with ElementType and Elements,
        ' which a root node carries as its Tag.
        Dim Elements = m_Templates.GroupBy(Function(templ As XMLSqlTemplate) templ.ElementType, Function(ElementType As String, e As IEnumerable(Of XMLSqlTemplate)) New With {.ElementType = ElementType, .Group = e}).OrderBy(Function(e) e.ElementType).Select(Function(e) New With {e.ElementType, .Elements = e.Group})
        trvTypes.Nodes.Clear()
        For Each element In Elements
            Dim etn As TreeNode = trvTypes.Nodes.Add(element.ElementType)
            etn.Tag = element
            For Each template As XMLSqlTemplate In element.Elements
                ' Name holds the template's Id as text.
                Dim snode As SelectSqlNode = New SelectSqlNode With {.Name = CStr(template.Id), .Text = template.Name}
                etn.Nodes.Add(snode)
                snode.Tag = template
                snode.ToolTipText = template.DisplayName
                If Not template.UpdateSqls Is Nothing AndAlso template.UpdateSqls.Length > 0 Then
                    For ctr As Integer = 0 To template.UpdateSqls.Length - 1
                        ' The subtraction and addition bind before &, so for Id 7 and ctr 0 this
                        ' gives Name "7_DML_0" and Text "Update 1"; the title number is one-based
                        ' while Tag stays zero-based.
                        Dim updatenode As DMLSqlNode = New DMLSqlNode With {.Name = template.Id & "_DML_" & ctr, .Text = "Update " & ctr + 1}
                        updatenode.Tag = ctr
                        updatenode.ToolTipText = template.UpdateSqls(ctr)
                        snode.Nodes.Add(updatenode)
                    Next
                End If
            Next
        Next
    End Sub

    Private Sub trvTypes_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvTypes.AfterSelect
        ' The grid shows whatever the node carries: the template, the group object on a root, or
        ' the bare index on an update node.
        prgSql.SelectedObject = e.Node.Tag
    End Sub

    Private Sub trvTypes_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles trvTypes.NodeMouseDoubleClick
        If TypeOf e.Node Is SelectSqlNode Then
            ' The tab title is "Group.Template"; an open tab with the same title, compared without
            ' case, is brought forward instead of opening a second one.
            Dim strQueryTypeName As String = e.Node.Parent.Text & "." & e.Node.Text
            For Each form As FQuery In m_Queries
                If form.TabText.ToLower = strQueryTypeName.ToLower Then
                    form.Show()
                    Return
                End If
            Next

            Dim qry1 As New FQuery
            qry1.Tag = e.Node.Tag
            m_Queries.Add(qry1)
            qry1.Query = CType(e.Node.Tag, XMLSqlTemplate).Sql
            qry1.Show(Me.DockPanel)
            qry1.TabText = strQueryTypeName
            ' The tab leaves m_Queries when it closes and pushes each text change back into the
            ' template.
            AddHandler qry1.FormClosing, AddressOf QueryFormClosing
            AddHandler qry1.TextAreaTextChanged, AddressOf QueryTextChanged
            Return
        End If

        If TypeOf e.Node Is DMLSqlNode Then
            Dim strTemplateName As String = e.Node.Parent.Parent.Text & "." & e.Node.Parent.Text & "." & e.Node.Text
            For Each form As FQuery In m_Queries
                If form.TabText.ToLower = strTemplateName.ToLower Then
                    form.Show()
                    Return
                End If
            Next

            Dim xmlSql As XMLSqlTemplate = CType(e.Node.Parent.Tag, XMLSqlTemplate)
            ' Skips past the five characters of "_DML_", so "7_DML_2" yields index 2.
            Dim chgIndex As Integer = CInt(e.Node.Name.Substring(e.Node.Name.IndexOf("_DML_") + 5))

            Dim qry1 As FQuery = New FQuery
            qry1.Tag = xmlSql
            m_Queries.Add(qry1)
            qry1.Query = xmlSql.UpdateSqls(chgIndex)
            qry1.Show(Me.DockPanel)
            qry1.TabText = strTemplateName
            AddHandler qry1.FormClosing, AddressOf QueryFormClosing
            AddHandler qry1.TextAreaTextChanged, AddressOf QueryTextChanged
        End If
    End Sub

    Private Sub trvTypes_BeforeLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles trvTypes.BeforeLabelEdit
        ' Only template nodes may be renamed in place; group and update labels come from
        ' ElementType and the update position and are rebuilt by LoadInTree.
        e.CancelEdit = Not TypeOf e.Node Is SelectSqlNode
    End Sub

    Private Sub trvTypes_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles trvTypes.AfterLabelEdit
        ' A null label means the edit was cancelled or the text left unchanged, so nothing is
        ' written.
        If e.Label Is Nothing Then Return

        ' If the edited node has template children, they all take the new label as their
        ' ElementType.
        For Each subnode As TreeNode In e.Node.Nodes
            If TypeOf subnode.Tag Is XMLSqlTemplate Then
                CType(subnode.Tag, XMLSqlTemplate).ElementType = e.Label
            End If
        Next
        ' A template node's label is the template's Name, as a rename in the property grid sets it.
        If TypeOf e.Node.Tag Is XMLSqlTemplate Then
            CType(e.Node.Tag, XMLSqlTemplate).Name = e.Label
            prgSql.Refresh()
        End If

        e.Node.Text = e.Label
    End Sub

    Private Sub prgSql_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles prgSql.PropertyValueChanged
        ' Only a change to Name is mirrored in the tree, as the text of the selected node, which
        ' is the template shown in the grid.
        Select Case e.ChangedItem.PropertyDescriptor.Name
            Case "Name"
                trvTypes.SelectedNode.Text = CType(e.ChangedItem.Value, String)
        End Select
    End Sub

    Private Sub QueryFormClosing(sender As Object, e As FormClosingEventArgs)
        Dim qry As FQuery = CType(sender, FQuery) 'Closed query
        ' Keeps m_Queries limited to open tabs, so SaveXML and the double-click lookup only see
        ' tabs still open.
        m_Queries.Remove(qry)
    End Sub

    Private Sub QueryTextChanged(sender As Object, e As EventArgs)
        Dim qry As FQuery = CType(sender, FQuery)
        ' Tabs without a template are ignored.
        If Not qry.Tag Is Nothing Then
            Dim tempsql As XMLSqlTemplate = CType(qry.Tag, XMLSqlTemplate)
            If qry.TabText Like UpdateTabPattern Then
                ' InStrRev gives a one-based position, which as a zero-based Substring start lands
                ' just past the space: in "A.B.Update 3" it returns 11, and Substring(11) is "3".
                Dim changedfield As String = qry.TabText.Substring(InStrRev(qry.TabText, " "))
                Dim changedindex As Integer = CInt(changedfield) - 1
                tempsql.UpdateSqls(changedindex) = qry.Query
            Else
                tempsql.Sql = qry.Query
            End If
        End If
    End Sub

    Private Sub trvTypes_MouseMove(sender As Object, e As MouseEventArgs) Handles trvTypes.MouseMove
        ' Dragging with the left button selects the node under the pointer; only template nodes
        ' start a move.
        If e.Button = MouseButtons.Left Then
            Dim tree As TreeView = CType(sender, TreeView)
            Dim node As TreeNode = tree.GetNodeAt(e.X, e.Y)
            tree.SelectedNode = node
            If Not node Is Nothing Then
                If TypeOf node Is SelectSqlNode Then
                    ' Stored under the TreeNode format, which DragOver and DragDrop read.
                    tree.DoDragDrop(New DataObject(GetType(TreeNode).FullName, node), DragDropEffects.Move)
                End If
            End If
        End If
    End Sub
    Private Sub trvTypes_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles trvTypes.MouseDown
    End Sub

    Private Sub trvTypes_DragOver(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles trvTypes.DragOver
        Dim tree As TreeView = CType(sender, TreeView)
        Dim targetPoint As Point = New Point(e.X, e.Y)
        ' Drag coordinates are in screen space and must be converted before hit-testing the tree.
        targetPoint = tree.PointToClient(targetPoint)
        e.Effect = DragDropEffects.None

        ' A move is allowed only onto a group root other than the dragged template's own group;
        ' anything else shows no drop effect.
        If Not e.Data.GetData(GetType(TreeNode)) Is Nothing Then
            Dim targetNode As TreeNode = tree.GetNodeAt(targetPoint)
            Dim draggednode As TreeNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
            If targetNode.Parent Is Nothing AndAlso TypeOf draggednode Is SelectSqlNode AndAlso Not targetNode.Equals(draggednode.Parent) Then
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub trvTypes_DragDrop(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles trvTypes.DragDrop
        Dim tree As TreeView = CType(sender, TreeView)
        Dim targetPoint As Point = New Point(e.X, e.Y)
        targetPoint = tree.PointToClient(targetPoint)
        Dim targetNode As TreeNode = tree.GetNodeAt(targetPoint)
        Dim draggednode As TreeNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
        ' The same test as in DragOver guards the drop.
        If targetNode.Parent Is Nothing AndAlso TypeOf draggednode Is SelectSqlNode AndAlso Not targetNode.Equals(draggednode.Parent) Then
            draggednode.Remove()
            targetNode.Nodes.Add(draggednode)
            ' The template's ElementType follows its new group's label, so the next LoadInTree and
            ' save keep the move.
            CType(draggednode.Tag, XMLSqlTemplate).ElementType = targetNode.Text
        End If
    End Sub

    Private Sub FMARepSqlToTypeEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' A user close only hides the window, keeping the loaded templates, file path and open
        ' tabs for the next time it is shown; other close reasons go ahead.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub cmnuTree_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuTree.Opening
        ' All three entries start disabled and are enabled by the kind of selected node: adding an
        ' update needs a template node, deleting or defining fields needs an update node.
        mnuDeleteDML.Enabled = False
        mnuAddUpdate.Enabled = False
        mnuDefineUpdateFields.Enabled = False

        If TypeOf trvTypes.SelectedNode Is SelectSqlNode Then
            mnuAddUpdate.Enabled = True
        ElseIf TypeOf trvTypes.SelectedNode Is DMLSqlNode Then
            mnuDeleteDML.Enabled = True
            mnuDefineUpdateFields.Enabled = True
        End If
    End Sub

    Private Sub mnuAddUpdate_Click(sender As Object, e As EventArgs) Handles mnuAddUpdate.Click
        Try
            Dim tn As TreeNode = trvTypes.SelectedNode
            Dim xt As XMLSqlTemplate = CType(tn.Tag, XMLSqlTemplate)
            ' The new node is built from the last entry of UpdateSqls after the call: with two
            ' statements before, it becomes "Update 3" with index 2. If any step throws, the
            ' exception is dropped and no node is added.
            xt.AddUpdate("", -1)
            Dim dmlNode As DMLSqlNode = New DMLSqlNode With {.Name = xt.Id & "_DML_" & xt.UpdateSqls.Length - 1, .Text = "Update " & xt.UpdateSqls.Length}
            dmlNode.Tag = xt.UpdateSqls.Length - 1
            dmlNode.ToolTipText = xt.UpdateSqls(xt.UpdateSqls.Length - 1)
            tn.Nodes.Add(dmlNode)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuDeleteDML_Click(sender As Object, e As EventArgs) Handles mnuDeleteDML.Click
        Dim xt As XMLSqlTemplate = CType(trvTypes.SelectedNode.Parent.Tag, XMLSqlTemplate)
        Dim idx As Integer = CInt(trvTypes.SelectedNode.Tag)
        ' Drops the entry at idx by position, so ["a","b","c"] with idx 1 becomes ["a","c"];
        ' Fields is trimmed at the same position when it reaches that far.
        xt.UpdateSqls = xt.UpdateSqls.Where(Function(sql, i) i <> idx).ToArray()
        If xt.Fields IsNot Nothing AndAlso xt.Fields.Length > idx Then xt.Fields = xt.Fields.Where(Function(fields, i) i <> idx).ToArray()
        ' The update statements after it move up one place, so the open tabs of this template's
        ' update statements are closed and the tree is built anew.
        For Each qry As FQuery In m_Queries.ToArray()
            ' Iterates a copy, because Close raises FormClosing and QueryFormClosing removes the
            ' tab from m_Queries.
            If qry.Tag Is xt AndAlso qry.TabText Like UpdateTabPattern Then qry.Close()
        Next
        LoadInTree()
    End Sub

    Private Sub mnuDefineUpdateFields_Click(sender As Object, e As EventArgs) Handles mnuDefineUpdateFields.Click
        Dim xmlSql As XMLSqlTemplate = CType(trvTypes.SelectedNode.Parent.Tag, XMLSqlTemplate)

        ' The dialog gets the template and the zero-based index of the selected update statement.
        Dim Dlg As FUpdateFields = New FUpdateFields(xmlSql, CInt(trvTypes.SelectedNode.Tag))
        Dlg.ShowDialog()
    End Sub
End Class
