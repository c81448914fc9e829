''' <summary>
''' Stand-in for the GameDash host program, which is not available here. It loads one plugin DLL and
''' plays the host's part: GameDashHost.exe &lt;plugin dll&gt; [interface number, default 1].
''' </summary>
Module GameDashHost

    Sub Main(ByVal Args As String())
        Dim PluginType As Type = Reflection.Assembly.LoadFrom(Args(0)).GetTypes().First(Function(T) T.IsClass AndAlso GetType(IPlugin_GameDash).IsAssignableFrom(T))
        Dim Plugin As IPlugin_GameDash = Activator.CreateInstance(PluginType)
        Dim Number As Integer = If(Args.Length > 1, CInt(Args(1)), 1)
        Plugin.WhatInterface_GameDash = Number

        Dim Window As New Form With {.Text = Plugin.InterfaceName_GameDash & " by " & Plugin.PluginAuthorsName_GameDash, .AutoSize = True, .BackColor = Drawing.Color.DimGray}
        Dim Panel As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True}
        Dim Output As New TextBox With {.Width = 523}
        Dim GameStart As New Button With {.Text = "Game Start", .AutoSize = True, .BackColor = Drawing.SystemColors.Control}
        Dim Send As New Button With {.Text = "Send", .AutoSize = True, .BackColor = Drawing.SystemColors.Control}
        Dim GameEnd As New Button With {.Text = "Game End", .AutoSize = True, .BackColor = Drawing.SystemColors.Control}
        AddHandler GameStart.Click, Sub()
                                        Plugin.LockGui_GameDash()
                                        Plugin.GameStart_GameDash()
                                    End Sub
        AddHandler Send.Click, Sub() Plugin.SetValues_GameDash(Output.Text)
        AddHandler GameEnd.Click, Sub()
                                      Plugin.GameEnd_GameDash()
                                      Plugin.UnLockGui_GameDash()
                                  End Sub
        AddHandler Window.FormClosed, Sub() Plugin.ShutDown_GameDash()

        Panel.Controls.AddRange({CType(Plugin.GetSettingsWindow_GameDash(), Control), Output, GameStart, Send, GameEnd})
        Window.Controls.Add(Panel)
        Application.Run(Window)
    End Sub

End Module
