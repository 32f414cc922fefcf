Namespace My

    'The application framework's start: it opens SettingsForm as the main window.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AppConfig.SettingsForm
        End Sub
    End Class
End Namespace
