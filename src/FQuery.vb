Public Class FQuery

#Region "MEMBERS"
    ''' <summary>
    ''' Numbers tab titles across all instances: the first tab is "Abfrage 1", the next "Abfrage 2".
    ''' </summary>
    Private Shared m_Count As Integer = 1
    Private m_SearchThread As Threading.Thread
    Private m_LastFound As New Specialized.NameValueCollection
    ''' <summary>
    ''' Read once per pass by the watcher thread, so it stops after its current pass and sleep.
    ''' </summary>
    Private m_StopThread As Boolean = False

    ''' <summary>
    ''' Shared across all query windows: one store of placeholder values by name, as saved in
    ''' usParameterValues.
    ''' </summary>
    Private Shared m_ParameterValues As New Specialized.StringDictionary

#End Region

#Region "CONSTRUCTOR"
    Public Sub New()
        InitializeComponent()

        MyBase.TabText = "Abfrage " & m_Count
        m_Count += 1

        ' Runs before Load starts the watcher, so stored values are present when names are first
        ' found.
        LoadParameterValues()
        AddHandler txtQuery.KeyDown, AddressOf txtQuery_KeyDown

        AddHandler txtQuery.TextChanged, AddressOf OnTextAreaTextChanged
    End Sub

    Private Sub FQuery_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_SearchThread = New Threading.Thread(AddressOf ParameterWatchThread)
        m_SearchThread.Start()

    End Sub

    Private Sub FQuery_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        m_StopThread = True
        SaveParameterValues()
    End Sub

#End Region

#Region "TextAreaTextChanged"
    Public Event TextAreaTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub OnTextAreaTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent TextAreaTextChanged(Me, e)
    End Sub

#End Region

#Region "QUERY PARAMETER HANDLING"

    ''' <summary>
    ''' Polls every 300 ms and rebuilds the name list from scratch each pass. Any exception in a
    ''' pass is swallowed and the next pass retries.
    ''' </summary>
    Private Sub ParameterWatchThread()
        Dim res As New Specialized.NameValueCollection
        While Not m_StopThread
            Try
                Dim sql As String = txtQuery.Text
                Dim propertys As IDictionary(Of String, Object) = New Dynamic.ExpandoObject

                ' Matches text such as "[@id]" in "where x = [@id]".
                Dim rgParams As New Text.RegularExpressions.Regex("\[@[a-zA-z_0-9]+]")
                Dim match As Text.RegularExpressions.Match = rgParams.Match(sql)
                Dim bFound As Boolean = False
                res = New Specialized.NameValueCollection

                While match.Success
                    ' A name used twice, as in "[@a] or [@a]", gets a single entry.
                    If res(match.Value) Is Nothing Then
                        ' The value is never empty, so the empty check below only reacts to names
                        ' missing from the last set.
                        res.Add(match.Value, IIf(m_LastFound(match.Value) Is Nothing, "Found", match.Value))

                        ' Names seen for the first time get an empty value, so every found name
                        ' has an entry that SaveParameterValues persists.
                        ' The store is shared with the other tabs' threads and the UI thread.
                        SyncLock m_ParameterValues
                            If Not m_ParameterValues.ContainsKey(match.Value) Then
                                m_ParameterValues.Add(match.Value, "")
                            End If
                            propertys.Add(match.Value, m_ParameterValues(match.Value))
                        End SyncLock
                    End If
                    match = match.NextMatch
                End While

                ' Example: the last set held [@a] and [@b], the text now has only [@a]; 1 differs
                ' from 2, so the grid is refreshed.
                If m_LastFound.Count <> res.Count Then
                    bFound = True
                End If

                ' With equal counts, a renamed name still triggers a refresh: [@a] becoming [@c]
                ' leaves [@c] absent from the last set.
                If Not bFound Then
                    For Each key As String In res
                        If m_LastFound(key) Is Nothing OrElse m_LastFound(key).ToString.Length = 0 Then
                            bFound = True
                            Exit For
                        End If
                    Next
                End If

                If bFound AndAlso InvokeRequired Then
                    ' SetParameters runs on the UI thread, and m_LastFound is replaced only after
                    ' it returns. Until the tab has a window handle of its own, InvokeRequired is
                    ' False (Mono would then run it on this thread), and a later pass tries again.
                    Invoke(New Action(Of IDictionary(Of String, Object))(AddressOf SetParameters), New Object() {propertys})
                    m_LastFound = res
                End If
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(300)
        End While
    End Sub

    ''' <summary>
    ''' Hands the grid the name/value dictionary and uncollapses the lower panel so the parameter
    ''' pane shows.
    ''' </summary>
    Private Sub SetParameters(ByVal prop As IDictionary(Of String, Object))
        prgParam.SelectedObject = prop
        splTop.Panel2Collapsed = False
    End Sub


    Private Sub LoadParameterValues()
        ' Stored as name, CR, value, CR. "[@a]\r1\r" splits into {"[@a]", "1", ""}. Mono reads
        ' the setting back without its trailing CRs, so a last name whose value was empty comes
        ' without one; the loop stops before such an item. Names already held are skipped.
        Dim items() As String = My.Settings.usParameterValues.Split(vbCr)
        If items.Length > 1 Then
            SyncLock m_ParameterValues
                ' Reads pairs, name at i and value at i + 1. The bound keeps i + 1 in range: for
                ' {"[@a]", "1", ""} the length is 3 and only i = 0 runs.
                For i As Integer = 0 To items.Length - 2 Step 2
                    If items(i) <> String.Empty AndAlso Not m_ParameterValues.ContainsKey(items(i)) Then
                        m_ParameterValues.Add(items(i), items(i + 1))
                    End If
                Next
            End SyncLock
        End If
    End Sub

    Private Sub SaveParameterValues()
        Dim str As String = ""
        SyncLock m_ParameterValues
            ' StringDictionary keeps its keys in lower case, so names are saved in lower case, and
            ' "[@ID]" and "[@id]" share one stored value.
            For Each key As String In m_ParameterValues.Keys
                str &= key & vbCr & m_ParameterValues(key) & vbCr
            Next
        End SyncLock
        My.Settings.usParameterValues = str
    End Sub

    Private Sub prgParam_PropertyValueChanged(s As Object, e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles prgParam.PropertyValueChanged
        SyncLock m_ParameterValues
            If m_ParameterValues.ContainsKey(e.ChangedItem.PropertyDescriptor.Name) Then
                m_ParameterValues(e.ChangedItem.PropertyDescriptor.Name) = CStr(e.ChangedItem.Value)
            End If
        End SyncLock
    End Sub
#End Region

    Public Property Query() As String
        Get
            Return txtQuery.Text
        End Get
        Set(value As String)
            txtQuery.Text = value
        End Set
    End Property

    Public Sub RunQuery()
        Try
            Dim dba As New QueryAdapter(ConnectionManager.CurrentConnection)
            Dim outParams As New Generic.List(Of System.Data.Common.DbParameter)

            ' Values come from the dictionary the grid is showing, not from the shared store.
            Dim propertys As IDictionary(Of String, Object) = CType(prgParam.SelectedObject, IDictionary(Of String, Object))
            SyncLock m_LastFound
                For Each key As String In m_LastFound.AllKeys
                    Dim param As System.Data.Common.DbParameter = ConnectionManager.CurrentConnection.ProviderFactory.CreateParameter
                    ' "[@id]" becomes the parameter name "id".
                    param.ParameterName = key.Replace("[", "").Replace("]", "").Replace("@", "")
                    ' A key missing from the grid's dictionary makes the indexer throw, and the
                    ' error ends up in the message text below.
                    param.Value = propertys(key)
                    outParams.Add(param)
                Next
            End SyncLock

            Dim sSQL As String = txtQuery.Text
            Dim msg As String = ""
            ' A non-empty selection is run instead of the whole text, and the status line says so.
            If txtQuery.SelectedText <> String.Empty Then
                sSQL = txtQuery.SelectedText
                msg = " (Nur Selektion wurde als Abfrage verwendet)"
            End If

            Dim dt As DataTable = dba.RunQuery(sSQL, outParams.ToArray)

            dgResult.DataSource = dt
            txtMsg.Text &= vbNewLine & dt.Rows.Count & " Zeile(n) betroffen." & vbNewLine

            ' Example: 3 rows with a selection gives "3 Zeile(n) betroffen. (Nur Selektion wurde
            ' als Abfrage verwendet)".
            msg = dt.Rows.Count & " Zeile(n) betroffen." & msg
            ' Success shows tab 0; the error path switches to tab 1 after appending the exception
            ' message to txtMsg.
            tabResult.SelectedIndex = 0
            StatusManager.UpdateStatusPanel(msg, Nothing)
        Catch ex As Exception
            txtMsg.Text &= vbNewLine & ex.Message
            tabResult.SelectedIndex = 1
            StatusManager.UpdateStatusPanel("Abfrage wurde mit Fehlern abgeschlossen!", Nothing)
        End Try
    End Sub

    Private Sub txtQuery_ActiveTextAreaControlChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' F5 runs the query. Every key press also raises TextAreaTextChanged, on top of the raise from
    ''' the editor's own TextChanged.
    ''' </summary>
    Private Sub txtQuery_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F5 Then
            RunQuery()
        End If
        OnTextAreaTextChanged(Me, EventArgs.Empty)
    End Sub

End Class
