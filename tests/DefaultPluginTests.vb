''' <summary>
''' Checks that the default plugin, given interface number 2, labels its settings group box
''' "Interface 2" and reports the interface name "Default".
''' </summary>
Public Class DefaultPluginTests
    <Fact>
    Public Sub SettingsWindowNamesTheInterface()
        Dim DefaultPlugin = Plugin(Of Default_GameDashPlugin.GameDashPlugin)(2)
        Dim Settings As Control = DefaultPlugin.GetSettingsWindow_GameDash()
        Assert.Equal("Interface 2", Find(Of GroupBox)(Settings, "grb_NETOutput1").Text)
        Assert.Equal("Default", DefaultPlugin.InterfaceName_GameDash)
    End Sub
End Class
