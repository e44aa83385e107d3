' Edits one semicolon-separated field list of an XML SQL template: the constructor loads entry
' m_Idx into the list box, the user adds or deletes names, and the close button joins the list and
' writes it back through AddFields.
Imports SqlTemplates

Public Class FUpdateFields
    Dim m_Templ As XMLSqlTemplate
    Dim m_Idx As Integer

    Public Sub New(ByVal SqlTempl As XMLSqlTemplate, ByVal DMLIdx As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_Templ = SqlTempl
        m_Idx = DMLIdx
        FillListe()
    End Sub


    Public Sub FillListe()
        ' Loads only when Fields exists and m_Idx is in range; otherwise the list starts empty.
        If Not m_Templ.Fields Is Nothing AndAlso m_Templ.Fields.Length > m_Idx Then
            For Each field As String In m_Templ.Fields(m_Idx).Split(";"c)
                ' Skips empty pieces, so "a;b;" gives a and b.
                If field <> String.Empty Then lstFields.Items.Add(field)
            Next
        End If

    End Sub

    Private Sub txtFieldName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFieldName.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdAdd.PerformClick()
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If txtFieldName.Text <> String.Empty Then
            ' Duplicates are not checked.
            lstFields.Items.Add(txtFieldName.Text)
        End If
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If lstFields.SelectedIndex >= 0 Then
            lstFields.Items.RemoveAt(lstFields.SelectedIndex)
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Dim Fields As String = ""
        For Each item As String In lstFields.Items
            ' Each item gets a trailing semicolon, so a and b become "a;b;", and an empty list
            ' becomes "".
            Fields &= item & ";"
        Next
        m_Templ.AddFields(Fields, m_Idx)
        Me.Close()
    End Sub
End Class
