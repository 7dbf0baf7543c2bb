''' <summary>
''' Checks settings defaults, that values given to Save are read back by a new settings instance,
''' and that running the application saves changes made before its main window closes; each test
''' writes its changed values back and saves again.
''' </summary>
Public Class AppTests

    <Fact>
    Public Sub SettingsGiveTheirDefaultsAndReadBackWhatIsSaved()
        Dim settings As New My.MySettings()
        Assert.Equal("", settings.savefolder)
        Assert.True(settings.chapterinspection)
        Assert.True(settings.sound)
        Assert.True(settings.round)
        Assert.Equal(0, settings.fps)
        settings.fps = 30
        settings.savefolder = "saves"
        settings.sound = False
        settings.Save()

        Dim again As New My.MySettings()
        Assert.Equal(30, again.fps)
        Assert.Equal("saves", again.savefolder)
        Assert.False(again.sound)
        ' Restores the values the first test asserts as defaults, so a later run starts from them.
        again.fps = 0
        again.savefolder = ""
        again.sound = True
        again.Save()
    End Sub

    <Fact>
    Public Sub ShutdownSavesWhatChangedWhileTheMainWindowWasOpen()
        My.Settings.fps = 25
        Dim closeWhenIdle As EventHandler = Nothing
        ' Removes itself first, so only the first idle moment closes the form.
        closeWhenIdle = Sub(sender, e)
                            RemoveHandler Application.Idle, closeWhenIdle
                            My.Application.OpenForms(0).Close()
                        End Sub
        AddHandler Application.Idle, closeWhenIdle
        ' Returns only after the closed main form ends the run, so the next check sees what
        ' shutdown saved.
        My.Application.Run(New String() {})

        Assert.Equal(25, New My.MySettings().fps)
        My.Settings.fps = 0
        My.Settings.Save()
    End Sub
End Class
