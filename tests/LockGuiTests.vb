Public Class LockGuiTests
    <Fact>
    Public Sub LockGuiDisablesTheSettingsUntilUnLockGui()
        Dim Plugins As GameDash_PluginAPI.IPlugin_GameDash() = {New Virtual_GameDashPlugin.GameDashPlugin, New Serial_GameDashPlugin.GameDashPlugin, New Network_GameDashPlugin.GameDashPlugin}
        For Each Plugin In Plugins
            Plugin.WhatInterface_GameDash = 41
            Dim Settings As Control = Plugin.GetSettingsWindow_GameDash()
            Show(Settings)
            Plugin.LockGui_GameDash()
            Assert.False(Settings.Enabled)
            Plugin.UnLockGui_GameDash()
            Assert.True(Settings.Enabled)
        Next
    End Sub
End Class
