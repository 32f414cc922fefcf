Public Class SettingsForm
    Private Sub LoadMySettingsFromFile()
        SettingsHelper.ReadApplicationSettingsFromFile()
        SettingsHelper.ReadUserSettingsFromFile()

        ' Assigned after both sections are read, and refreshed since Mono ignores the same object
        ' assigned again, so the grid shows the values just taken from the file.
        PropertyGridSettings.SelectedObject = My.Settings
        PropertyGridSettings.Refresh()
    End Sub

    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMySettingsFromFile()
    End Sub


    Private Sub EditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.Click
        SettingsHelper.OpenConfigFile()
    End Sub

    Private Sub ReloadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReloadToolStripMenuItem.Click
        LoadMySettingsFromFile()
    End Sub
End Class
