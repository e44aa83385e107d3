<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FQuery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FQuery))
        Me.splQuery = New System.Windows.Forms.SplitContainer()
        Me.splTop = New System.Windows.Forms.SplitContainer()
        Me.prgParam = New System.Windows.Forms.PropertyGrid()
        Me.tabResult = New System.Windows.Forms.TabControl()
        Me.tpResult = New System.Windows.Forms.TabPage()
        Me.dgResult = New System.Windows.Forms.DataGridView()
        Me.tpMsg = New System.Windows.Forms.TabPage()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.cmnuText = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExcecute = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtQuery = New FastColoredTextBoxNS.FastColoredTextBox()
        Me.splQuery.Panel1.SuspendLayout()
        Me.splQuery.Panel2.SuspendLayout()
        Me.splQuery.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        Me.tabResult.SuspendLayout()
        Me.tpResult.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMsg.SuspendLayout()
        Me.cmnuText.SuspendLayout()
        CType(Me.txtQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splQuery
        '
        Me.splQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splQuery.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splQuery.Location = New System.Drawing.Point(0, 0)
        Me.splQuery.Name = "splQuery"
        Me.splQuery.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splQuery.Panel1
        '
        Me.splQuery.Panel1.Controls.Add(Me.splTop)
        '
        'splQuery.Panel2
        '
        Me.splQuery.Panel2.Controls.Add(Me.tabResult)
        Me.splQuery.Panel2MinSize = 150
        Me.splQuery.Size = New System.Drawing.Size(759, 396)
        Me.splQuery.SplitterDistance = 235
        Me.splQuery.TabIndex = 1
        '
        'splTop
        '
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.Controls.Add(Me.txtQuery)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.prgParam)
        Me.splTop.Panel2Collapsed = True
        Me.splTop.Size = New System.Drawing.Size(759, 235)
        Me.splTop.SplitterDistance = 562
        Me.splTop.TabIndex = 1
        '
        'prgParam
        '
        Me.prgParam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgParam.Location = New System.Drawing.Point(0, 0)
        Me.prgParam.Name = "prgParam"
        Me.prgParam.Size = New System.Drawing.Size(96, 100)
        Me.prgParam.TabIndex = 0
        '
        'tabResult
        '
        Me.tabResult.Controls.Add(Me.tpResult)
        Me.tabResult.Controls.Add(Me.tpMsg)
        Me.tabResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabResult.Location = New System.Drawing.Point(0, 0)
        Me.tabResult.Name = "tabResult"
        Me.tabResult.SelectedIndex = 0
        Me.tabResult.Size = New System.Drawing.Size(759, 157)
        Me.tabResult.TabIndex = 0
        '
        'tpResult
        '
        Me.tpResult.Controls.Add(Me.dgResult)
        Me.tpResult.Location = New System.Drawing.Point(4, 22)
        Me.tpResult.Name = "tpResult"
        Me.tpResult.Padding = New System.Windows.Forms.Padding(3)
        Me.tpResult.Size = New System.Drawing.Size(751, 131)
        Me.tpResult.TabIndex = 0
        Me.tpResult.Text = "Erbegnis"
        Me.tpResult.UseVisualStyleBackColor = True
        '
        'dgResult
        '
        Me.dgResult.AllowUserToAddRows = False
        Me.dgResult.AllowUserToDeleteRows = False
        Me.dgResult.AllowUserToOrderColumns = True
        Me.dgResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResult.Location = New System.Drawing.Point(3, 3)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.ReadOnly = True
        Me.dgResult.Size = New System.Drawing.Size(745, 125)
        Me.dgResult.TabIndex = 0
        '
        'tpMsg
        '
        Me.tpMsg.Controls.Add(Me.txtMsg)
        Me.tpMsg.Location = New System.Drawing.Point(4, 22)
        Me.tpMsg.Name = "tpMsg"
        Me.tpMsg.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMsg.Size = New System.Drawing.Size(751, 131)
        Me.tpMsg.TabIndex = 1
        Me.tpMsg.Text = "Ausgabe"
        Me.tpMsg.UseVisualStyleBackColor = True
        '
        'txtMsg
        '
        Me.txtMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMsg.Location = New System.Drawing.Point(3, 3)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(745, 125)
        Me.txtMsg.TabIndex = 0
        '
        'cmnuText
        '
        Me.cmnuText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopy, Me.mnuPaste, Me.mnuCut, Me.ToolStripSeparator1, Me.mnuQuery, Me.mnuExcecute})
        Me.cmnuText.Name = "cmnuText"
        Me.cmnuText.Size = New System.Drawing.Size(156, 120)
        '
        'mnuCopy
        '
        Me.mnuCopy.Image = CType(resources.GetObject("mnuCopy.Image"), System.Drawing.Image)
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(155, 22)
        Me.mnuCopy.Text = "Kopieren"
        '
        'mnuPaste
        '
        Me.mnuPaste.Image = CType(resources.GetObject("mnuPaste.Image"), System.Drawing.Image)
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Size = New System.Drawing.Size(155, 22)
        Me.mnuPaste.Text = "Einfügen"
        '
        'mnuCut
        '
        Me.mnuCut.Image = CType(resources.GetObject("mnuCut.Image"), System.Drawing.Image)
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.Size = New System.Drawing.Size(155, 22)
        Me.mnuCut.Text = "Ausschneiden"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(152, 6)
        '
        'mnuQuery
        '
        Me.mnuQuery.Image = CType(resources.GetObject("mnuQuery.Image"), System.Drawing.Image)
        Me.mnuQuery.Name = "mnuQuery"
        Me.mnuQuery.Size = New System.Drawing.Size(155, 22)
        Me.mnuQuery.Text = "Abfrage starten"
        '
        'mnuExcecute
        '
        Me.mnuExcecute.Name = "mnuExcecute"
        Me.mnuExcecute.Size = New System.Drawing.Size(155, 22)
        Me.mnuExcecute.Text = "Ausführen"
        '
        'txtQuery
        '
        Me.txtQuery.AutoCompleteBracketsList = New Char() {Global.Microsoft.VisualBasic.ChrW(40), Global.Microsoft.VisualBasic.ChrW(41), Global.Microsoft.VisualBasic.ChrW(123), Global.Microsoft.VisualBasic.ChrW(125), Global.Microsoft.VisualBasic.ChrW(91), Global.Microsoft.VisualBasic.ChrW(93), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(39), Global.Microsoft.VisualBasic.ChrW(39)}
        Me.txtQuery.AutoIndentCharsPatterns = ""
        Me.txtQuery.AutoScrollMinSize = New System.Drawing.Size(27, 14)
        Me.txtQuery.BackBrush = Nothing
        Me.txtQuery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuery.CharHeight = 14
        Me.txtQuery.CharWidth = 8
        Me.txtQuery.CommentPrefix = "--"
        Me.txtQuery.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuery.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.txtQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQuery.IsReplaceMode = False
        Me.txtQuery.Language = FastColoredTextBoxNS.Language.SQL
        Me.txtQuery.LeftBracket = Global.Microsoft.VisualBasic.ChrW(40)
        Me.txtQuery.Location = New System.Drawing.Point(0, 0)
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Paddings = New System.Windows.Forms.Padding(0)
        Me.txtQuery.RightBracket = Global.Microsoft.VisualBasic.ChrW(41)
        Me.txtQuery.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtQuery.ServiceColors = CType(resources.GetObject("txtQuery.ServiceColors"), FastColoredTextBoxNS.ServiceColors)
        Me.txtQuery.Size = New System.Drawing.Size(759, 235)
        Me.txtQuery.TabIndex = 50
        Me.txtQuery.Zoom = 100
        '
        'FQuery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 396)
        Me.Controls.Add(Me.splQuery)
        Me.DockAreas = CType((WeifenLuo.WinFormsUI.Docking.DockAreas.Float Or WeifenLuo.WinFormsUI.Docking.DockAreas.Document), WeifenLuo.WinFormsUI.Docking.DockAreas)
        Me.Name = "FQuery"
        Me.TabText = "FQuery"
        Me.Text = "FQuery"
        Me.splQuery.Panel1.ResumeLayout(False)
        Me.splQuery.Panel2.ResumeLayout(False)
        Me.splQuery.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        Me.tabResult.ResumeLayout(False)
        Me.tpResult.ResumeLayout(False)
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMsg.ResumeLayout(False)
        Me.tpMsg.PerformLayout()
        Me.cmnuText.ResumeLayout(False)
        CType(Me.txtQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents splQuery As SplitContainer
    Friend WithEvents tabResult As TabControl
    Friend WithEvents tpResult As TabPage
    Friend WithEvents tpMsg As TabPage
    Friend WithEvents dgResult As DataGridView
    Friend WithEvents txtMsg As TextBox
    Friend WithEvents splTop As SplitContainer
    Friend WithEvents prgParam As PropertyGrid
    Friend WithEvents cmnuText As ContextMenuStrip
    Friend WithEvents mnuCopy As ToolStripMenuItem
    Friend WithEvents mnuPaste As ToolStripMenuItem
    Friend WithEvents mnuCut As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuQuery As ToolStripMenuItem
    Friend WithEvents mnuExcecute As ToolStripMenuItem
    Friend WithEvents txtQuery As FastColoredTextBoxNS.FastColoredTextBox
End Class
