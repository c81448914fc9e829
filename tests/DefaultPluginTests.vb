Public Class DefaultPluginTests
    <Fact>
    Public Sub SettingsWindowNamesTheInterface()
        Dim Plugin As GameDash_PluginAPI.IPlugin_GameDash = New Default_GameDashPlugin.GameDashPlugin
        Plugin.WhatInterface_GameDash = 2
        Dim Control As UserControl = Plugin.GetSettingsWindow_GameDash()
        Assert.Equal("Interface 2", Control.Controls("grb_NETOutput1").Text)
        Assert.Equal("Default", Plugin.InterfaceName_GameDash)
    End Sub
End Class
