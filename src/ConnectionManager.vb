Imports System.Configuration
Imports System.Data.Common

''' <summary>
''' Verwaltung der bekannten Verbindungen und der aktuellen Verbindung
''' </summary>
Public Class ConnectionManager
    Public Shared Connections As New Dictionary(Of String, ConnectionInfo)
    Public Shared CurrentConnection As ConnectionInfo

    ''' <summary>
    ''' Liest die gespeicherten Verbindungen aus dem Abschnitt connectionStrings der Konfiguration
    ''' </summary>
    Public Shared Sub LoadConnectionInfos()
        Connections.Clear()
        For Each setting As ConnectionStringSettings In ConfigurationManager.ConnectionStrings
            Connections(setting.Name) = New ConnectionInfo(setting.Name, setting.ProviderName, setting.ConnectionString)
        Next
    End Sub

    ''' <summary>
    ''' Baut die Verbindungszeichenfolge aus den Name/Wert Paaren
    ''' </summary>
    Public Shared Function CreateConnection(ByVal Name As String, ByVal Provider As String, ByVal Params As Dictionary(Of String, String)) As ConnectionInfo
        Dim builder As New DbConnectionStringBuilder
        For Each param As KeyValuePair(Of String, String) In Params
            builder(param.Key) = param.Value
        Next
        Return New ConnectionInfo(Name, Provider, builder.ConnectionString)
    End Function

    ''' <summary>
    ''' Fügt die Verbindung hinzu und macht sie zur aktuellen
    ''' </summary>
    Public Shared Sub ImportConnection(ByVal Info As ConnectionInfo)
        Connections(Info.Name) = Info
        CurrentConnection = Info
    End Sub

    Public Shared Sub OpenConnection(ByVal Name As String)
        CurrentConnection = Connections(Name)
    End Sub
End Class
