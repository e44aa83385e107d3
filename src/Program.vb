''' <summary>
''' Start der Anwendung
''' </summary>
Module Program

    <STAThread>
    Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        ' Added before the main form is built, so its grids show ExpandoObject entries as rows.
        ComponentModel.TypeDescriptor.AddProvider(New ExpandoTypeDescriptionProvider(), GetType(Dynamic.ExpandoObject))
        Dim frm As New FMain
        frm.CommandLineArgs = args
        Application.Run(frm)
        ' Runs only after the main window has closed.
        My.Settings.Save()
    End Sub

End Module
