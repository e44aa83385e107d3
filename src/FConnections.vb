''' <summary>
''' Liste der bekannten Verbindungen
''' </summary>
Public Class FConnections
    Inherits Form

    Public Sub New()
        Dim lstConnections As New ListBox With {.Dock = DockStyle.Fill}
        ' The names are copied once, when the form is built, so later additions don't appear.
        lstConnections.Items.AddRange(ConnectionManager.Connections.Keys.ToArray())
        Controls.Add(lstConnections)
        Text = "Verbindungen"
    End Sub
End Class
