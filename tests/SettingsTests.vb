' The program's jobs, run against the AppConfig.exe.config that the build copies beside the tests.
' They share that file and My.Settings, so they stand in one class, which xunit runs one at a time.
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' xunit builds a new instance for each test, so every test gets its own path and its own
    ''' snapshot of the file.
    ''' </summary>
    Private ReadOnly configPath As String = SettingsHelper.GetConfigFilePath()
    ''' <summary>
    ''' The snapshot is taken when the instance is built, before the test body runs, so it holds the
    ''' unmodified file even if the test later rewrites or deletes it.
    ''' </summary>
    Private ReadOnly original As String = File.ReadAllText(configPath)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Rewriting the snapshot also recreates the file after the test that deletes it.
        File.WriteAllText(configPath, original)
    End Sub

    ' Writes the file anew with each pair's first text replaced by its second.
    Private Sub RewriteConfig(ParamArray replacements() As String)
        ' Each call starts from the snapshot, so edits do not pile up across calls. Pairs apply in
        ' order, so a later pair sees the result of an earlier one. An odd count puts index i + 1
        ' out of range.
        Dim text = original
        For i = 0 To replacements.Length - 1 Step 2
            text = text.Replace(replacements(i), replacements(i + 1))
        Next
        File.WriteAllText(configPath, text)
    End Sub

    ' Runs the action, closing each message box that it shows, and returns how many it showed.
    Private Function CountMessageBoxes(action As Action) As Integer
        ' A set is used so that a box seen on more than one tick is counted once.
        Dim shown As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' ToList copies the forms first, because closing one
                                       ' changes OpenForms while it is being walked.
                                       For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                           shown.Add(box)
                                           box.Close()
                                       Next
                                   End Sub
            ' The timer starts before the action so that its ticks run while the action waits in a
            ' modal loop.
            timer.Start()
            action()
        End Using
        Return shown.Count
    End Function

    <Fact>
    Public Sub StartShowsTheFileValuesInTheGrid()
        ' Zeroing the value first means the assertion below can only pass if the form reads 25
        ' from the file.
        My.Settings.MaxItems = 0
        Using form As New SettingsForm
            form.Show()
            Assert.Same(My.Settings, form.PropertyGridSettings.SelectedObject)
        End Using
        Assert.Equal("Read from AppConfig.exe.config", My.Settings.Title)
        Assert.Equal(25, My.Settings.MaxItems)
        Assert.Equal(Color.FromArgb(255, 128, 0), My.Settings.BackColor)
        Assert.Equal({"first.txt", "second.txt"}, My.Settings.RecentFiles.Cast(Of String))
    End Sub

    <Fact>
    Public Sub ReloadReadsTheValuesChangedInTheFile()
        Using form As New SettingsForm
            form.Show()
            ' The first-file entry is removed and second.txt becomes third.txt, so the list holds
            ' only third.txt.
            RewriteConfig(">25<", ">42<", "255,128,0", "Blue", "<string>first.txt</string>", "", "second.txt", "third.txt")
            form.ReloadToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal(42, My.Settings.MaxItems)
        Assert.Equal(Color.Blue, My.Settings.BackColor)
        Assert.Equal({"third.txt"}, My.Settings.RecentFiles.Cast(Of String))
    End Sub

    <Fact>
    Public Sub EditHandsTheConfigFileToXdgOpen()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim script = Path.Combine(folder, "xdg-open")
        Directory.CreateDirectory(folder)
        ' The script writes to .tmp and then renames it, so the poll below never reads a
        ' half-written .arg file.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & script & ".tmp"" && mv """ & script & ".tmp"" """ & script & ".arg""" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        ' Putting the folder first in PATH makes the fake xdg-open be found before any real one.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & oldPath)
        Try
            Using form As New SettingsForm
                ' Zero boxes means opening the file reported no error.
                Assert.Equal(0, CountMessageBoxes(Sub() form.EditToolStripMenuItem.PerformClick()))
            End Using
            ' The opener runs as a separate process, so this waits for it, up to 100 × 100 ms = 10
            ' s.
            For i = 1 To 100
                If File.Exists(script & ".arg") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' TrimEnd drops the newline that echo adds.
            Assert.Equal(configPath, File.ReadAllText(script & ".arg").TrimEnd())
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ConfigFileIsTheOneBesideTheProgramAndMustExist()
        Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AppConfig.exe.config"), configPath)
        ' Started from another folder, as from a shortcut, it still opens the file beside the program.
        Dim oldDirectory = Environment.CurrentDirectory
        ' Moving the current directory shows that the path is not resolved against it.
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            Assert.Equal(configPath, SettingsHelper.GetConfigFilePath())
        Finally
            Environment.CurrentDirectory = oldDirectory
        End Try
        SettingsHelper.AssertConfigFile()
        File.Delete(configPath)
        ' Assert.Throws requires the exact type Exception, not a subclass.
        Assert.Equal("Config file is not found!", Assert.Throws(Of Exception)(Sub() SettingsHelper.AssertConfigFile()).Message)
    End Sub

    <Fact>
    Public Sub ReadingReportsEachErrorAndGoesOn()
        ' No applicationSettings section, a MaxItems that is no number, and no recent files.
        RewriteConfig("applicationSettings", "otherSettings", ">25<", ">abc<", "255,128,0", "Red", "<string>first.txt</string>", "", "<string>second.txt</string>", "")
        ' These preset values show what reading keeps when a value fails and what it replaces.
        My.Settings.MaxItems = 5
        My.Settings.RecentFiles.Add("old.txt")
        ' Two reports are expected while the form loads.
        Assert.Equal(2, CountMessageBoxes(Sub()
                                              Using form As New SettingsForm
                                                  form.Show()
                                              End Using
                                          End Sub))
        ' The unparsable MaxItems leaves the earlier value 5 in place.
        Assert.Equal(5, My.Settings.MaxItems)
        ' BackColor is still read after the earlier errors, which shows that reading goes on.
        Assert.Equal(Color.Red, My.Settings.BackColor)
        ' The list is emptied rather than keeping old.txt.
        Assert.Empty(My.Settings.RecentFiles)
    End Sub
End Class
