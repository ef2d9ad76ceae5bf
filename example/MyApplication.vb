Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            ' Makes OnShutdown save My.Settings, which raises SettingsSaving once per shutdown.
            SaveMySettingsOnExit = True
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            ' Runs on each save of My.Settings, including the save at shutdown.
            AddHandler My.Settings.SettingsSaving, Sub() Console.WriteLine("Settings saved.")
            MainForm = New Windows.Forms.Form With {.Text = "Program"}
        End Sub
    End Class
End Namespace
