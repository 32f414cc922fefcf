' Reads the application and user sections of the executable's configuration file and copies each
' stored value into the matching My.Settings property. The value's text is converted to the
' property's current type. Both public readers build the section name from the assembly name and
' pass it to ReadSettingsSection, and they show any failure in a message box. Other helpers return
' the file's path, check that it exists, or open it.
Imports System.Configuration
Imports System.IO


Module SettingsHelper
    Private Function GetConfig() As Configuration
        ' The configuration belonging to the executable named after the assembly, in the program's
        ' own folder whatever the working folder is.
        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, My.Application.Info.AssemblyName & ".exe"))
        If config Is Nothing Then
            Throw New Exception("Cannot open configuration file!")
        Else
            Return config
        End If
    End Function

    Private Sub ReadSettingsSection(config As Configuration, sectionName As String)
        ' If the section is missing, the reader throws an exception, and the public callers show
        ' its message.
        Dim section As ClientSettingsSection = config.GetSection(sectionName)
        If section Is Nothing Then
            Throw New Exception("Section " & sectionName & " does not exist in config file!")
        End If

        Dim typ As Type, setting, value As String, oSetting As Object
        For Each el As SettingElement In section.Settings
            setting = el.Name
            value = el.Value.ValueXml.InnerText

            oSetting = My.Settings(setting)
            ' The type is taken from the current value, so a setting whose value is Nothing is
            ' skipped.
            If oSetting Is Nothing Then
                Continue For
            End If

            typ = oSetting.GetType()

            If typ.Name = "StringCollection" Then
                ' The collection is emptied and refilled in place from the ArrayOfString/string
                ' nodes, in file order.
                oSetting.Clear()

                Dim arrayOfString As Xml.XmlNodeList = el.Value.ValueXml.SelectNodes("ArrayOfString/string")
                For i = 0 To arrayOfString.Count - 1
                    oSetting.Add(arrayOfString.Item(i).InnerText)
                Next

            ElseIf typ.Name = "Color" Then
                ' Colours are stored either as "R,G,B" or as a name. For example, "255,128,0"
                ' gives Color.FromArgb(255,128,0), and "Red" goes to Color.FromName.
                If value.Contains(",") Then
                    Dim cString() = value.Split(","c)
                    Dim r = Convert.ToInt32(cString(0))
                    Dim g = Convert.ToInt32(cString(1))
                    Dim b = Convert.ToInt32(cString(2))
                    oSetting = Color.FromArgb(r, g, b)
                Else
                    oSetting = Color.FromName(value)
                End If
            Else
                Try
                    ' For example, "42" read into an Integer setting gives 42. A failed conversion
                    ' reports the setting and moves on to the next entry.
                    oSetting = CTypeDynamic(value, typ)
                Catch ex As Exception
                    MsgBox("Cannot read " & setting & " from config file!", MsgBoxStyle.Critical)
                    Continue For
                End Try
            End If

            ' Writing back is needed because the Color and converted values are new objects rather
            ' than changes to the stored ones.
            My.Settings(setting) = oSetting
        Next
    End Sub

    Public Function GetConfigFilePath() As String
        Return GetConfig().FilePath
    End Function

    Public Sub AssertConfigFile()
        Dim configPath As String = GetConfigFilePath()
        If Not File.Exists(configPath) Then
            Throw New Exception("Config file is not found!")
        End If
    End Sub

    Public Sub OpenConfigFile()
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' On Unix the quoted path is handed to xdg-open. Elsewhere the shell opens the
                ' file with the program tied to its extension.
                Process.Start("xdg-open", """" & GetConfigFilePath() & """")
            Else
                Process.Start(GetConfigFilePath)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Sub ReadApplicationSettingsFromFile()
        Try
            Dim sAppName = My.Application.Info.AssemblyName

            ReadSettingsSection(GetConfig, "applicationSettings/" & sAppName & ".My.MySettings")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Sub ReadUserSettingsFromFile()
        Try
            Dim sAppName = My.Application.Info.AssemblyName
            ReadSettingsSection(GetConfig, "userSettings/" & sAppName & ".My.MySettings")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Module
