<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMain))
        Me.dockpan = New WeifenLuo.WinFormsUI.Docking.DockPanel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeueAbfrageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbfrageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbfrageStartenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbOpenSimpleQuery = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveQuery = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbRunQuery = New System.Windows.Forms.ToolStripButton()
        Me.tsepConnection = New System.Windows.Forms.ToolStripSeparator()
        Me.tslConnection = New System.Windows.Forms.ToolStripLabel()
        Me.tscConnections = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbConnect = New System.Windows.Forms.ToolStripButton()
        Me.tsbEditConnection = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbEditConfigQueries = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tspInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tspSpring = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tspInfo2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dockpan
        '
        Me.dockpan.ActiveAutoHideContent = Nothing
        Me.dockpan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dockpan.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.dockpan.Location = New System.Drawing.Point(0, 49)
        Me.dockpan.Name = "dockpan"
        Me.dockpan.Size = New System.Drawing.Size(733, 421)
        Me.dockpan.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.AbfrageToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(733, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeueAbfrageToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "Datei"
        '
        'NeueAbfrageToolStripMenuItem
        '
        Me.NeueAbfrageToolStripMenuItem.Image = CType(resources.GetObject("NeueAbfrageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NeueAbfrageToolStripMenuItem.Name = "NeueAbfrageToolStripMenuItem"
        Me.NeueAbfrageToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.NeueAbfrageToolStripMenuItem.Text = "Neue Abfrage"
        '
        'AbfrageToolStripMenuItem
        '
        Me.AbfrageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbfrageStartenToolStripMenuItem})
        Me.AbfrageToolStripMenuItem.Name = "AbfrageToolStripMenuItem"
        Me.AbfrageToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.AbfrageToolStripMenuItem.Text = "Abfrage"
        '
        'AbfrageStartenToolStripMenuItem
        '
        Me.AbfrageStartenToolStripMenuItem.Image = CType(resources.GetObject("AbfrageStartenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AbfrageStartenToolStripMenuItem.Name = "AbfrageStartenToolStripMenuItem"
        Me.AbfrageStartenToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.AbfrageStartenToolStripMenuItem.Text = "Abfrage starten"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbOpenSimpleQuery, Me.tsbSaveQuery, Me.ToolStripSeparator1, Me.tsbRunQuery, Me.tsepConnection, Me.tslConnection, Me.tscConnections, Me.tsbConnect, Me.tsbEditConnection, Me.ToolStripSeparator3, Me.tsbEditConfigQueries})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(733, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbOpenSimpleQuery
        '
        Me.tsbOpenSimpleQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOpenSimpleQuery.Image = CType(resources.GetObject("tsbOpenSimpleQuery.Image"), System.Drawing.Image)
        Me.tsbOpenSimpleQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpenSimpleQuery.Name = "tsbOpenSimpleQuery"
        Me.tsbOpenSimpleQuery.Size = New System.Drawing.Size(23, 22)
        Me.tsbOpenSimpleQuery.Text = "Neue Abfrage"
        '
        'tsbSaveQuery
        '
        Me.tsbSaveQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveQuery.Enabled = False
        Me.tsbSaveQuery.Image = CType(resources.GetObject("tsbSaveQuery.Image"), System.Drawing.Image)
        Me.tsbSaveQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveQuery.Name = "tsbSaveQuery"
        Me.tsbSaveQuery.Size = New System.Drawing.Size(23, 22)
        Me.tsbSaveQuery.Text = "Speichern..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbRunQuery
        '
        Me.tsbRunQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRunQuery.Image = CType(resources.GetObject("tsbRunQuery.Image"), System.Drawing.Image)
        Me.tsbRunQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRunQuery.Name = "tsbRunQuery"
        Me.tsbRunQuery.Size = New System.Drawing.Size(23, 22)
        Me.tsbRunQuery.Text = "Abfrage Starten"
        '
        'tsepConnection
        '
        Me.tsepConnection.Name = "tsepConnection"
        Me.tsepConnection.Size = New System.Drawing.Size(6, 25)
        '
        'tslConnection
        '
        Me.tslConnection.Name = "tslConnection"
        Me.tslConnection.Size = New System.Drawing.Size(69, 22)
        Me.tslConnection.Text = "Verbindung"
        '
        'tscConnections
        '
        Me.tscConnections.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscConnections.Name = "tscConnections"
        Me.tscConnections.Size = New System.Drawing.Size(250, 25)
        '
        'tsbConnect
        '
        Me.tsbConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbConnect.Image = CType(resources.GetObject("tsbConnect.Image"), System.Drawing.Image)
        Me.tsbConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbConnect.Name = "tsbConnect"
        Me.tsbConnect.Size = New System.Drawing.Size(23, 22)
        Me.tsbConnect.Text = "Verbinden"
        Me.tsbConnect.Visible = False
        '
        'tsbEditConnection
        '
        Me.tsbEditConnection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditConnection.Image = CType(resources.GetObject("tsbEditConnection.Image"), System.Drawing.Image)
        Me.tsbEditConnection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditConnection.Name = "tsbEditConnection"
        Me.tsbEditConnection.Size = New System.Drawing.Size(23, 22)
        Me.tsbEditConnection.Text = "Verbindugen Editieren"
        Me.tsbEditConnection.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbEditConfigQueries
        '
        Me.tsbEditConfigQueries.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditConfigQueries.Image = CType(resources.GetObject("tsbEditConfigQueries.Image"), System.Drawing.Image)
        Me.tsbEditConfigQueries.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditConfigQueries.Name = "tsbEditConfigQueries"
        Me.tsbEditConfigQueries.Size = New System.Drawing.Size(23, 22)
        Me.tsbEditConfigQueries.Text = "SQL Konfigurationsdaten Editieren..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspInfo, Me.tspSpring, Me.tspInfo2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 470)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(733, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tspInfo
        '
        Me.tspInfo.Name = "tspInfo"
        Me.tspInfo.Size = New System.Drawing.Size(37, 17)
        Me.tspInfo.Text = "Fertig"
        '
        'tspSpring
        '
        Me.tspSpring.Name = "tspSpring"
        Me.tspSpring.Size = New System.Drawing.Size(511, 17)
        Me.tspSpring.Spring = True
        '
        'tspInfo2
        '
        Me.tspInfo2.Name = "tspInfo2"
        Me.tspInfo2.Size = New System.Drawing.Size(170, 17)
        Me.tspInfo2.Text = "(c) by Sample Engineering Studio"
        '
        'FMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 492)
        Me.Controls.Add(Me.dockpan)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FMain"
        Me.Text = "MARep SQLEditor"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dockpan As WeifenLuo.WinFormsUI.Docking.DockPanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsbOpenSimpleQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbRunQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsepConnection As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslConnection As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscConnections As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbConnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEditConnection As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEditConfigQueries As System.Windows.Forms.ToolStripButton
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeueAbfrageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbfrageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbfrageStartenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tspInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspSpring As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspInfo2 As System.Windows.Forms.ToolStripStatusLabel
End Class
