Public Class SettingsTests

    <Fact>
    Public Sub SettingsIsTheSharedSynchronizedDefault()
        Assert.Same(My.MySettings.Default, My.Settings)
        Assert.True(My.Settings.IsSynchronized)
    End Sub

    <Fact>
    Public Sub ShutdownSavesSettingsOnlyWhenAsked()
        ' My.Application lives in the call context and xunit gives each test its own:
        ' let My.Settings hook this test's My.Application, as at a program's start.
        GetType(My.MySettings).GetField("addedHandler", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, False)
        Dim saves = 0
        AddHandler My.Settings.SettingsSaving, Sub() saves += 1
        Dim unused = My.Settings
        Dim onShutdown = GetType(My.MyApplication).GetMethod("OnShutdown", BindingFlags.NonPublic Or BindingFlags.Instance)

        My.Application.SaveMySettingsOnExit = True
        onShutdown.Invoke(My.Application, Nothing)
        Assert.Equal(1, saves)

        My.Application.SaveMySettingsOnExit = False
        onShutdown.Invoke(My.Application, Nothing)
        Assert.Equal(1, saves)
    End Sub
End Class
