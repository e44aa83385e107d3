Imports System.Data.Common

''' <summary>
''' Eine Datenquelle: Name, ADO.NET Provider und Verbindungszeichenfolge
''' </summary>
Public Class ConnectionInfo
    Public Property Name As String
    ''' <summary>Invarianter Name des Providers, z.B. "Mono.Data.Sqlite"</summary>
    Public Property ProviderName As String
    Public Property ConnectionString As String

    Public Sub New(ByVal Name As String, ByVal ProviderName As String, ByVal ConnectionString As String)
        Me.Name = Name
        Me.ProviderName = ProviderName
        Me.ConnectionString = ConnectionString
    End Sub

    Public ReadOnly Property ProviderFactory As DbProviderFactory
        Get
            Return DbProviderFactories.GetFactory(ProviderName)
        End Get
    End Property
End Class
