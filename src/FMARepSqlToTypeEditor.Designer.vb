<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FMARepSqlToTypeEditor
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMARepSqlToTypeEditor))
        Me.trvTypes = New System.Windows.Forms.TreeView()
        Me.cmnuTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.spl = New System.Windows.Forms.SplitContainer()
        Me.prgSql = New System.Windows.Forms.PropertyGrid()
        Me.toolMain = New System.Windows.Forms.ToolStrip()
        Me.tsbOpenXML = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.mnuAddUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteDML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDefineUpdateFields = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuTree.SuspendLayout()
        Me.spl.Panel1.SuspendLayout()
        Me.spl.Panel2.SuspendLayout()
        Me.spl.SuspendLayout()
        Me.toolMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvTypes
        '
        Me.trvTypes.AllowDrop = True
        Me.trvTypes.ContextMenuStrip = Me.cmnuTree
        Me.trvTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvTypes.HideSelection = False
        Me.trvTypes.LabelEdit = True
        Me.trvTypes.Location = New System.Drawing.Point(0, 0)
        Me.trvTypes.Name = "trvTypes"
        Me.trvTypes.Size = New System.Drawing.Size(385, 273)
        Me.trvTypes.TabIndex = 0
        '
        'cmnuTree
        '
        Me.cmnuTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddTemplate, Me.ToolStripSeparator1, Me.mnuDelete, Me.ToolStripSeparator3, Me.mnuAddUpdate, Me.mnuDefineUpdateFields, Me.mnuDeleteDML})
        Me.cmnuTree.Name = "cmnuTree"
        Me.cmnuTree.Size = New System.Drawing.Size(216, 148)
        '
        'mnuAddTemplate
        '
        Me.mnuAddTemplate.Name = "mnuAddTemplate"
        Me.mnuAddTemplate.Size = New System.Drawing.Size(215, 22)
        Me.mnuAddTemplate.Text = "SQL Typ Vorlage anlegen..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(212, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = CType(resources.GetObject("mnuDelete.Image"), System.Drawing.Image)
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(215, 22)
        Me.mnuDelete.Text = "Löschen"
        '
        'spl
        '
        Me.spl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spl.Location = New System.Drawing.Point(0, 25)
        Me.spl.Name = "spl"
        Me.spl.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spl.Panel1
        '
        Me.spl.Panel1.Controls.Add(Me.trvTypes)
        '
        'spl.Panel2
        '
        Me.spl.Panel2.Controls.Add(Me.prgSql)
        Me.spl.Size = New System.Drawing.Size(385, 476)
        Me.spl.SplitterDistance = 273
        Me.spl.TabIndex = 1
        '
        'prgSql
        '
        Me.prgSql.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgSql.HelpVisible = False
        Me.prgSql.Location = New System.Drawing.Point(0, 0)
        Me.prgSql.Name = "prgSql"
        Me.prgSql.Size = New System.Drawing.Size(385, 199)
        Me.prgSql.TabIndex = 0
        '
        'toolMain
        '
        Me.toolMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbOpenXML, Me.ToolStripSeparator2, Me.tsbSave, Me.tsbSaveAs})
        Me.toolMain.Location = New System.Drawing.Point(0, 0)
        Me.toolMain.Name = "toolMain"
        Me.toolMain.Size = New System.Drawing.Size(385, 25)
        Me.toolMain.TabIndex = 2
        Me.toolMain.Text = "ToolStrip1"
        '
        'tsbOpenXML
        '
        Me.tsbOpenXML.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOpenXML.Image = CType(resources.GetObject("tsbOpenXML.Image"), System.Drawing.Image)
        Me.tsbOpenXML.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpenXML.Name = "tsbOpenXML"
        Me.tsbOpenXML.Size = New System.Drawing.Size(23, 22)
        Me.tsbOpenXML.Text = "SQL Vorlage öffnen..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(23, 22)
        Me.tsbSave.Text = "Speichern"
        '
        'tsbSaveAs
        '
        Me.tsbSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAs.Image = CType(resources.GetObject("tsbSaveAs.Image"), System.Drawing.Image)
        Me.tsbSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveAs.Name = "tsbSaveAs"
        Me.tsbSaveAs.Size = New System.Drawing.Size(23, 22)
        Me.tsbSaveAs.Text = "Speichern unter..."
        '
        'mnuAddUpdate
        '
        Me.mnuAddUpdate.Name = "mnuAddUpdate"
        Me.mnuAddUpdate.Size = New System.Drawing.Size(215, 22)
        Me.mnuAddUpdate.Text = "DML SQL anlegen..."
        '
        'mnuDeleteDML
        '
        Me.mnuDeleteDML.Image = CType(resources.GetObject("mnuDeleteDML.Image"), System.Drawing.Image)
        Me.mnuDeleteDML.Name = "mnuDeleteDML"
        Me.mnuDeleteDML.Size = New System.Drawing.Size(215, 22)
        Me.mnuDeleteDML.Text = "DML Löschen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(212, 6)
        '
        'mnuDefineUpdateFields
        '
        Me.mnuDefineUpdateFields.Name = "mnuDefineUpdateFields"
        Me.mnuDefineUpdateFields.Size = New System.Drawing.Size(215, 22)
        Me.mnuDefineUpdateFields.Text = "Felder definieren..."
        '
        'FMARepSqlToTypeEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 501)
        Me.Controls.Add(Me.spl)
        Me.Controls.Add(Me.toolMain)
        Me.DockAreas = CType((WeifenLuo.WinFormsUI.Docking.DockAreas.DockLeft Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockRight), WeifenLuo.WinFormsUI.Docking.DockAreas)
        Me.Name = "FMARepSqlToTypeEditor"
        Me.TabText = "SQL Typ Vorlagen"
        Me.Text = "SQL Typ Vorlagen"
        Me.cmnuTree.ResumeLayout(False)
        Me.spl.Panel1.ResumeLayout(False)
        Me.spl.Panel2.ResumeLayout(False)
        Me.spl.ResumeLayout(False)
        Me.toolMain.ResumeLayout(False)
        Me.toolMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trvTypes As System.Windows.Forms.TreeView
    Friend WithEvents spl As System.Windows.Forms.SplitContainer
    Friend WithEvents prgSql As System.Windows.Forms.PropertyGrid
    Friend WithEvents toolMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbOpenXML As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmnuTree As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuAddUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteDML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDefineUpdateFields As System.Windows.Forms.ToolStripMenuItem
End Class
