Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' Haupt Fenster der Anwendung
''' </summary>
Public Class FMain

    Private m_Options As New System.Collections.Specialized.StringDictionary
    Private m_XMLSqlTemplateEditor As FMARepSqlToTypeEditor 'cached
    Private m_Args() As String
    ''' <summary>
    ''' The layout file lies beside UnsavedQueriesPath, not in it, so LoadOpenQueries does not open
    ''' it as a query.
    ''' </summary>
    Private m_ProfilePath As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "RKV-View\profile.xml")
    Private m_UnsavedQueriesPath As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "RKV-View\Queries")
    Private m_HandleUnsavedQueries As Boolean = True

    ''' <summary>
    ''' Ereignis zum Persistieren Aller Offenen Abfragen
    ''' </summary>
    Public Event SaveQuery As EventHandler

    ''' <summary>
    ''' Gets/Setzt den Pfad für die Oberflächen Konfiguration
    ''' </summary>
    Public Property ProfilePath() As String
        Get
            Return m_ProfilePath
        End Get
        Set(ByVal value As String)
            m_ProfilePath = value
        End Set
    End Property

    ''' <summary>
    ''' Pfad für die Automatisch gesicherten Abfragen
    ''' ACHTUNG es wird nur angelegt aber nie geleert!!!!
    ''' </summary>
    Public Property UnsavedQueriesPath() As String
        Get
            Return m_UnsavedQueriesPath
        End Get
        Set(ByVal value As String)
            m_UnsavedQueriesPath = value
        End Set
    End Property


    Public Property CommandLineArgs() As String()
        Get
            Return m_Args
        End Get
        Set(ByVal value() As String)
            m_Args = value
        End Set
    End Property

    ''' <summary>
    ''' Gets die Offenen Abfragen
    ''' </summary>
    Public ReadOnly Property Queries() As IList(Of FQuery)
        Get
            Dim col As New List(Of FQuery)
            'Case 1 :  im MDI-Container auflisten  (MdiContainer)
            For Each frm As Object In dockpan.Documents
                If TypeOf frm Is FQuery Then
                    col.Add(DirectCast(frm, FQuery))
                End If
            Next
            Return col
        End Get
    End Property

    ''' <summary>
    ''' gets/sets die Verfügbarkeit der Connectivity
    ''' </summary>
    Public Property AllowConnections() As Boolean
        Get
            ' Available is what was set; Visible stays False while the form is not shown.
            Return tscConnections.Available
        End Get
        Set(ByVal value As Boolean)
            tscConnections.Visible = value
            tslConnection.Visible = value
            tsepConnection.Visible = value
        End Set
    End Property


    ''' <summary>
    ''' gets/sets die Verfügbarkeit neuer Abfragen
    ''' </summary>
    Public Property AllowNewQuery() As Boolean
        Get
            Return tsbOpenSimpleQuery.Enabled
        End Get
        Set(ByVal value As Boolean)
            tsbOpenSimpleQuery.Enabled = value
        End Set
    End Property

    Public Property HandleUnsavedQueries() As Boolean
        Get
            Return m_HandleUnsavedQueries
        End Get
        Set(ByVal value As Boolean)
            m_HandleUnsavedQueries = value
        End Set
    End Property

    ''' <summary>
    ''' Die Verwaltung der SqlTemplates oder XML Konfigurationen
    ''' </summary>
    Public Property EnableAddIns() As Boolean
        Get
            Return tsbEditConfigQueries.Available
        End Get
        Set(ByVal value As Boolean)
            tsbEditConfigQueries.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Eine Generische Abfrage wird erstellt
    ''' </summary>
    Public Sub NewQuery()
        NewQuery(String.Empty)
    End Sub

    Public Sub NewQuery(ByVal Sql As String)
        NewQuery(String.Empty, Sql)
    End Sub

    ''' <summary>
    ''' Neue Abfrage wird hinzugefügt
    ''' </summary>
    ''' <param name="Name">Name des Reiters/Fensters</param>
    ''' <param name="Sql">Abfragetext</param>
    Public Sub NewQuery(ByVal Name As String, ByVal Sql As String)
        Dim frm As New FQuery
        ' Nothing becomes "", so Query is never Nothing.
        frm.Query = If(Sql, "")
        ' An empty name keeps FQuery's own tab text.
        If Name <> String.Empty Then frm.TabText = Name
        frm.Show(dockpan)
    End Sub

    ''' <summary>
    ''' Standard Konstruktor
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()


        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        dockpan.Theme = New WeifenLuo.WinFormsUI.Docking.VS2015ISHTheme()

    End Sub

    ''' <summary>
    ''' Startet die gesamte Anwendung
    ''' </summary>
    Private Sub FMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = My.Settings.usPos
        Me.Size = My.Settings.usSize
        ChangeStatusPanel("Fertig", My.Application.Info.Copyright & " " & Now.Year & " by " & My.Application.Info.CompanyName)

        ' ChangeStatusPanel ignores Nothing, so callers can update just one panel.
        StatusManager.UpdateInfo = New Action(Of String, String)(AddressOf ChangeStatusPanel)

        ' The layout is restored here in Load, so a ProfilePath set by the caller is read too.
        Dim configFile As String = Me.m_ProfilePath

        If System.IO.File.Exists(configFile) Then
            Try
                Me.dockpan.LoadFromXml(configFile, New WeifenLuo.WinFormsUI.Docking.DeserializeDockContent(AddressOf DeserializeDockContent))
            Catch ex As System.Exception

            End Try
        End If

        ' Saved connections load first, so a connection from the command line is added to them.
        ' Queries restored from disk open before the template editor from -sqltemplate.
        InitConnections()
        LoadOpenQueries()

        ProcessCmdLineParameters()

    End Sub

    ''' <summary>
    ''' Handler zum Verarbeiten der Argumente
    ''' </summary>
    Private Sub ProcessCmdLineParameters()
        Try
            Dim key As String = ""
            If m_Args IsNot Nothing Then
                For Each arg As String In m_Args
                    If arg.StartsWith("-") Then
                        ' A "-" argument becomes the current key, and the next plain argument
                        ' becomes its value. A value before any key is dropped, a repeated key
                        ' keeps its last value, and a key without a value stays "".
                        ' StringDictionary keys are case-insensitive.
                        If Not m_Options.ContainsKey(arg) Then m_Options.Add(arg, "")
                        key = arg
                    Else
                        If m_Options.ContainsKey(key) Then m_Options(key) = arg
                    End If
                Next

                If m_Options.ContainsKey("-cnName") Then
                    Dim n As String = m_Options("-cnName")
                    Dim prov As String = m_Options("-cnProvider")
                    ' -cnParam must come with -cnName. Without it Split fails, and the outer Catch
                    ' shows the error and ends all processing, so -sqltemplate is skipped too.
                    Dim params() As String = m_Options("-cnParam").Split(";"c)
                    Dim info As Dictionary(Of String, String) = New Dictionary(Of String, String)
                    For i As Integer = 0 To params.Length - 1

                        If params(i) <> String.Empty Then
                            ' "Server=a;Database=b" gives {Server: a, Database: b}. A part without
                            ' "=" or a repeated name throws. "Pwd=a=b" keeps "a=b".
                            Dim param() As String = params(i).Split(New Char() {"="c}, 2)
                            info.Add(param(0), param(1))


                        End If


                    Next
                    Dim c As ConnectionInfo = ConnectionManager.CreateConnection(n, prov, info)
                    ConnectionManager.ImportConnection(c)
                    Dim items(ConnectionManager.Connections.Count - 1) As ConnectionInfo
                    ConnectionManager.Connections.Values.CopyTo(items, 0)
                    Me.tscConnections.ComboBox.DisplayMember = "Name"
                    Me.tscConnections.ComboBox.DataSource = New BindingSource(items, Nothing)
                    Me.tscConnections.ComboBox.SelectedItem = c
                End If

                If m_Options.ContainsKey("-sqltemplate") Then
                    ' This creates or reuses the cached editor, so m_XMLSqlTemplateEditor is not
                    ' Nothing before OpenXML.
                    tsbEditConfigQueries_Click(Me, EventArgs.Empty)
                    m_XMLSqlTemplateEditor.OpenXML(m_Options("-sqltemplate"))
                    m_XMLSqlTemplateEditor.LoadInTree()
                    m_XMLSqlTemplateEditor.TemplateFile = m_Options("-sqltemplate")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Falls Verbindungen to SQL-Server verfügbar sind, werden Sie angezeigt
    ''' </summary>
    Private Sub InitConnections()
        ConnectionManager.LoadConnectionInfos()
        If ConnectionManager.Connections.Count > 0 Then
            Dim items(ConnectionManager.Connections.Count - 1) As ConnectionInfo
            ConnectionManager.Connections.Values.CopyTo(items, 0)
            Me.tscConnections.ComboBox.DisplayMember = "Name"
            Me.tscConnections.ComboBox.DataSource = New BindingSource(items, Nothing)
            AddHandler Me.tscConnections.ComboBox.SelectedValueChanged, AddressOf SelectedConnectionChanged
            SelectedConnectionChanged(Me, EventArgs.Empty)
        Else
            ' Without saved connections the selection handler is never attached, and the combo box
            ' stays disabled.
            tscConnections.Enabled = False
            tsbConnect.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Selektierung einer anderen Verbindung
    ''' </summary>
    Private Sub SelectedConnectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.tscConnections.ComboBox.SelectedItem Is Nothing Then Return
        ConnectionManager.OpenConnection(CType(Me.tscConnections.SelectedItem, ConnectionInfo).Name)
    End Sub

    ''' <summary>
    ''' Ändert eine Statusanzeige
    ''' </summary>
    Private Sub ChangeStatusPanel(ByVal Info As String, ByVal Info2 As String)
        If Info IsNot Nothing Then Me.tspInfo.Text = Info
        If Info2 IsNot Nothing Then Me.tspInfo2.Text = Info2
    End Sub

    ''' <summary>
    ''' Falls nicht gespeicherte Abfragenen gefunden werden => diese laden
    ''' </summary>
    Private Sub LoadOpenQueries()


        If m_HandleUnsavedQueries Then

            Dim dir As String = m_UnsavedQueriesPath
            If Not IO.Directory.Exists(dir) Then IO.Directory.CreateDirectory(dir)
            ' Each file is deleted after it is read, so the folder only holds the queries from the
            ' last closing. The tab name is not taken from the file name.
            Dim files() As String = IO.Directory.GetFiles(dir)
            For Each file As String In files
                Dim qry As New FQuery
                qry.Show(dockpan)
                qry.Query = IO.File.ReadAllText(file)
                IO.File.Delete(file)
            Next

        End If


    End Sub

    ''' <summary>
    ''' Speichert nicht gespeicherte Abfragen
    ''' </summary>
    Private Sub SaveOpenQueries()

        If m_HandleUnsavedQueries Then
            Dim dir As String = m_UnsavedQueriesPath
            If Not IO.Directory.Exists(dir) Then IO.Directory.CreateDirectory(dir)
            For Each frm As IDockContent In dockpan.Documents
                If TypeOf frm Is FQuery Then
                    ' The file name is the tab text, so tabs with the same text overwrite each
                    ' other and only the last one is kept. A tab whose text is no file name is
                    ' reported, and the others and the layout are still saved.
                    Try
                        IO.File.WriteAllText(IO.Path.Combine(dir, DirectCast(frm, FQuery).TabText), DirectCast(frm, FQuery).Query)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, DirectCast(frm, FQuery).TabText)
                    End Try
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Öffnet eine neue leere Abfrage
    ''' </summary>
    Private Sub tsbOpenSimpleQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbOpenSimpleQuery.Click, NeueAbfrageToolStripMenuItem.Click
        Me.NewQuery()
    End Sub

    ''' <summary>
    ''' Ausführung der Aktuellen Abfrage
    ''' </summary>
    Private Sub tsbRunQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRunQuery.Click, AbfrageStartenToolStripMenuItem.Click
        If Not TypeOf (Me.dockpan.ActiveDocument) Is FQuery Then Exit Sub
        DirectCast(Me.dockpan.ActiveDocument, FQuery).RunQuery()
    End Sub

    ''' <summary>
    ''' Verwaltung der Datenquellen
    ''' </summary>
    Private Sub tsbEditConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEditConnection.Click

        Using cons As New FConnections
            cons.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Editor für die Verwaltung und Pflege der vorgefertigten SQL Templates
    ''' </summary>
    Private Sub tsbEditConfigQueries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditConfigQueries.Click
        If m_XMLSqlTemplateEditor Is Nothing Then
            m_XMLSqlTemplateEditor = New FMARepSqlToTypeEditor()
        End If
        m_XMLSqlTemplateEditor.Show(dockpan)
    End Sub

    Private Sub FMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            My.Settings.usSize = Me.Size
            My.Settings.usPos = Me.Location

            ' saven der offenen Abfragen
            SaveOpenQueries()

            Me.dockpan.SaveAsXml(m_ProfilePath)
        Catch ex As System.Exception
        End Try

        ' Docked tabs get no FormClosing of their own: closing them saves their parameter values
        ' and stops their watch threads.
        For Each qry As FQuery In Queries
            qry.Close()
        Next
    End Sub

    ''' <summary>
    ''' Deserialisierung Logik des  Dockings
    ''' </summary>
    Private Function DeserializeDockContent(ByVal persist As String) As WeifenLuo.WinFormsUI.Docking.IDockContent
        Dim dokcontent As IDockContent = Nothing

        Select Case persist
            Case "QueryBrowserCore.FMARepSqlToTypeEditor"
                ' This keeps the restored editor as the cached instance, so the toolbar button
                ' shows it again instead of creating a second one.
                m_XMLSqlTemplateEditor = New FMARepSqlToTypeEditor
                dokcontent = m_XMLSqlTemplateEditor
        End Select

        ' Any other persisted content returns Nothing, so only the template editor is restored
        ' from the layout.
        Return dokcontent
    End Function

    ''' <summary>
    ''' Event zum Sichern der offenen Query
    ''' </summary>
    Private Sub tsbSaveQuery_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsbSaveQuery.Click
        ' The sender is the active document, not this form.
        RaiseEvent SaveQuery(Me.dockpan.ActiveDocument, EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' Event zum prüfen der Speicherung aktiv 
    ''' oder nicht
    ''' </summary>
    Private Sub dockpan_ActiveDocumentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dockpan.ActiveDocumentChanged
        ' SaveQueryEvent is the implicit field behind the SaveQuery event and is Nothing while no
        ' handler is attached. Saving is enabled only for an active FQuery with a subscriber.
        If TypeOf (Me.dockpan.ActiveDocument) Is FQuery AndAlso Not SaveQueryEvent Is Nothing Then
            tsbSaveQuery.Enabled = True
        Else
            tsbSaveQuery.Enabled = False
        End If
    End Sub


End Class
