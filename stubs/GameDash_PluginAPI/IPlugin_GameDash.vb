''' <summary>
''' Stand-in for the GameDash host's plugin API: the host program is not available, so this holds
''' only the interface members that the plugins implement.
''' </summary>
Public Interface IPlugin_GameDash
    Sub ShutDown_GameDash()
    Sub GameStart_GameDash()
    Sub SetValues_GameDash(ByVal Output As String)
    Sub GameEnd_GameDash()
    Sub LockGui_GameDash()
    Sub UnLockGui_GameDash()
    WriteOnly Property WhatInterface_GameDash As Integer
    ReadOnly Property InterfaceName_GameDash As String
    ReadOnly Property PluginAuthorsName_GameDash As String
    Function GetSettingsWindow_GameDash() As Object
End Interface
