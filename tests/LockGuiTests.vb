''' <summary>
''' For the virtual, serial and network plugins, each on interface 41, shows the settings control in
''' a host window and checks that LockGui disables it and UnLockGui enables it again.
''' </summary>
Public Class LockGuiTests
    <Fact>
    Public Sub LockGuiDisablesTheSettingsUntilUnLockGui()
        For Each Locked In {Plugin(Of Virtual_GameDashPlugin.GameDashPlugin)(41), Plugin(Of Serial_GameDashPlugin.GameDashPlugin)(41), Plugin(Of Network_GameDashPlugin.GameDashPlugin)(41)}
            Dim Settings As Control = Locked.GetSettingsWindow_GameDash()
            Show(Settings)
            Locked.LockGui_GameDash()
            Assert.False(Settings.Enabled)
            Locked.UnLockGui_GameDash()
            Assert.True(Settings.Enabled)
        Next
    End Sub
End Class
