Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.SqlTemplates

    ''' <summary>
    ''' SQL Vorlage eines Elementtyps mit ihren Update Anweisungen und deren Feldlisten
    ''' </summary>
    Public Class XMLSqlTemplate
        Public Property Id As Integer
        Public Property Name As String
        Public Property ElementType As String
        Public Property DisplayName As String
        Public Property Sql As String
        Public Property UpdateSqls As String()
        ''' <summary>
        ''' Feldliste je Update Anweisung, gleicher Index wie UpdateSqls ("a;b;")
        ''' </summary>
        Public Property Fields As String()

        ''' <summary>
        ''' Setzt die Update Anweisung an Index, -1 hängt sie an
        ''' </summary>
        Public Sub AddUpdate(ByVal Sql As String, ByVal Index As Integer)
            If Index = -1 Then Index = If(UpdateSqls Is Nothing, 0, UpdateSqls.Length)
            UpdateSqls = Store(UpdateSqls, Sql, Index)
        End Sub

        ''' <summary>
        ''' Setzt die Feldliste der Update Anweisung an Index
        ''' </summary>
        Public Sub AddFields(ByVal Fields As String, ByVal Index As Integer)
            Me.Fields = Store(Me.Fields, Fields, Index)
        End Sub

        ' The array grows as needed; the new places in between hold "".
        Private Shared Function Store(ByVal Items() As String, ByVal Value As String, ByVal Index As Integer) As String()
            If Items Is Nothing Then Items = New String() {}
            Dim oldLength As Integer = Items.Length
            If Index >= oldLength Then
                ReDim Preserve Items(Index)
                For i As Integer = oldLength To Index - 1
                    Items(i) = ""
                Next
            End If
            Items(Index) = Value
            Return Items
        End Function
    End Class

    ''' <summary>
    ''' Liest und schreibt die Vorlagen einer .sqltemplate Datei
    ''' </summary>
    Public Class SqlTemplates

        Private Shared ReadOnly Serializer As New XmlSerializer(GetType(List(Of XMLSqlTemplate)))

        Public Shared Function OpenXML(ByVal File As String) As List(Of XMLSqlTemplate)
            Using reader As XmlReader = XmlReader.Create(File)
                Return CType(Serializer.Deserialize(reader), List(Of XMLSqlTemplate))
            End Using
        End Function

        Public Shared Sub SaveXML(ByVal File As String, ByVal Templates As List(Of XMLSqlTemplate))
            ' Line breaks are written as entities, so the SQL text comes back unchanged.
            Dim settings As New XmlWriterSettings With {.Indent = True, .NewLineHandling = NewLineHandling.Entitize}
            Using writer As XmlWriter = XmlWriter.Create(File, settings)
                Serializer.Serialize(writer, Templates)
            End Using
        End Sub
    End Class

End Namespace
