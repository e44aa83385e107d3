Imports System.Data.Common
Imports System.Text.RegularExpressions

''' <summary>
''' Führt eine Abfrage über den Provider einer Verbindung aus
''' </summary>
Public Class QueryAdapter
    Private m_Connection As ConnectionInfo

    Public Sub New(ByVal Connection As ConnectionInfo)
        m_Connection = Connection
    End Sub

    ''' <summary>
    ''' Jeder Platzhalter [@name] wird zum Parameter @name; die Werte kommen nur als Parameter hinein.
    ''' </summary>
    Public Function RunQuery(ByVal Sql As String, ByVal Parameters() As DbParameter) As DataTable
        Dim factory As DbProviderFactory = m_Connection.ProviderFactory
        Using con As DbConnection = factory.CreateConnection()
            con.ConnectionString = m_Connection.ConnectionString
            con.Open()
            Using cmd As DbCommand = con.CreateCommand()
                cmd.CommandText = Regex.Replace(Sql, "\[@(\w+)\]", "@$1")
                cmd.Parameters.AddRange(Parameters)
                Dim adapter As DbDataAdapter = factory.CreateDataAdapter()
                adapter.SelectCommand = cmd
                Dim dt As New DataTable
                adapter.Fill(dt)
                Return dt
            End Using
        End Using
    End Function
End Class
