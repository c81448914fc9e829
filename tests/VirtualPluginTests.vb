Imports Virtual_GameDashPlugin

Public Class VirtualPluginTests

    ''' <summary>
    ''' Settings that set only whether the output window shows when a game starts.
    ''' </summary>
    Private Shared Function ShowOnLaunch(ByVal Show As Boolean) As GameDashPlugin.InterfaceAssignments
        Return New GameDashPlugin.InterfaceAssignments With {._ShowOutput = Show}
    End Function

    <Fact>
    Public Sub SettingsWindowLoadsSavesAndClearsTheFile()
        Dim Folder As String = InterfaceFolder(21)
        Dim Cfg As String = Path.Combine(Folder, "GameDash_Interface21_Virtual.cfg")
        File.WriteAllText(Path.Combine(Folder, "GameDash_Interface21_LastUsed.cfg"), "Virtual")
        SaveSettings(Cfg, ShowOnLaunch(True))
        Dim Virtual = Plugin(Of GameDashPlugin)(21)
        Dim Settings As Control = Virtual.GetSettingsWindow_GameDash()
        Dim Box As CheckBox = Find(Of CheckBox)(Settings, "chk_EnableVirtualOutput")
        ' A saved True checks the box when the settings control is built.
        Assert.True(Box.Checked)

        ' Unchecking deletes the Virtual file at once, leaves the LastUsed file in place and
        ' disables Save.
        Box.Checked = False
        Assert.Equal({Path.Combine(Folder, "GameDash_Interface21_LastUsed.cfg")}, Directory.GetFiles(Folder))
        Assert.False(Find(Of Button)(Settings, "btn_Save").Enabled)

        Box.Checked = True
        Click(Settings, "btn_Save")
        Assert.True(LoadSettings(Of GameDashPlugin.InterfaceAssignments)(Cfg)._ShowOutput)

        ' A value that cannot be read as a Boolean makes the reload leave the box unchecked.
        File.WriteAllText(Cfg, "<InterfaceAssignments><_ShowOutput>maybe")
        Virtual.GetSettingsWindow_GameDash()
        Assert.False(Box.Checked)

        ' On first use the interface has no folder yet.
        Settings = Plugin(Of GameDashPlugin)(25).GetSettingsWindow_GameDash()
        ' Interface 25 has no folder before this save, so saving must create it.
        Find(Of CheckBox)(Settings, "chk_EnableVirtualOutput").Checked = True
        Click(Settings, "btn_Save")
        Assert.True(File.Exists(Path.Combine(InterfaceFolder(25), "GameDash_Interface25_Virtual.cfg")))
    End Sub

    <Fact>
    Public Sub ButtonShowsTheWindowAgainAfterItWasClosed()
        Dim Settings As UserControl_Settings = Plugin(Of GameDashPlugin)(22).GetSettingsWindow_GameDash()
        ' The first click creates and shows the output window.
        Click(Settings, "btn_ShowVirtualWindow")
        Assert.True(Settings.VirtualWindow.Visible)
        ' frm_VirtualOutput's FormClosing handler cancels this close and hides the window, so the
        ' same object can be shown again.
        Settings.VirtualWindow.Close()
        Assert.False(Settings.VirtualWindow.Visible)
        Click(Settings, "btn_ShowVirtualWindow")
        Assert.True(Settings.VirtualWindow.Visible)
        ' The close set Opacity to 0, so showing the window again must restore it to 1.
        Assert.Equal(1.0, Settings.VirtualWindow.Opacity)
    End Sub

    <Fact>
    Public Sub GameShowsEachOutputInTheWindowWhenSavedSo()
        SaveSettings(Path.Combine(InterfaceFolder(23), "GameDash_Interface23_Virtual.cfg"), ShowOnLaunch(True))
        Dim Virtual = Plugin(Of GameDashPlugin)(23)
        Dim Window As Form = CType(Virtual.GetSettingsWindow_GameDash(), UserControl_Settings).VirtualWindow
        Virtual.GameStart_GameDash()
        ' A saved True makes GameStart show the window.
        Assert.True(Window.Visible)

        ' The host may send from another thread; the window's thread keeps pumping meanwhile.
        Dim Sender As New Threading.Thread(Sub() Virtual.SetValues_GameDash("Lap 3/10"))
        Sender.Start()
        ' DoEvents keeps this thread's messages flowing until the sender ends, so any work the
        ' plugin passes to the window's thread can run before the label is checked.
        While Sender.IsAlive
            Application.DoEvents()
        End While
        Assert.Equal("Lap 3/10", Window.Controls.Find("lbl_Output", True)(0).Text)

        Virtual.GameEnd_GameDash()
        ' GameEnd hides the window again.
        Assert.False(Window.Visible)
    End Sub

    <Fact>
    Public Sub GameWithoutSavedFileLeavesTheWindowHidden()
        Dim Virtual = Plugin(Of GameDashPlugin)(24)
        Dim Window As Form = CType(Virtual.GetSettingsWindow_GameDash(), UserControl_Settings).VirtualWindow
        Virtual.GameStart_GameDash()
        ' Without a saved file, GameStart leaves the window hidden.
        Assert.False(Window.Visible)
    End Sub
End Class
