Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            ' Changed settings are written back when the application shuts down.
            SaveMySettingsOnExit = True
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            ' The startup window comes from My.Forms.
            MainForm = My.Forms.MainForm
        End Sub
    End Class
End Namespace
