''' <summary>
''' Passes two status strings on to one shared handler that callers may assign.
''' </summary>
Public Class StatusManager
    Public Shared UpdateInfo As [Action](Of String, String)

    Public Shared Sub UpdateStatusPanel(Info As String, Info2 As String)
        ' The update is silently dropped when no handler has been assigned.
        If UpdateInfo IsNot Nothing Then UpdateInfo.Invoke(Info, Info2)
    End Sub
End Class
