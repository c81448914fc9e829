' Supplies the GameDash host with this plugin's settings control and its name strings through
' IPlugin_GameDash. The host writes an interface number, which is stored on the shared settings
' control. GetSettingsWindow_GameDash then reads that number to label the control and returns the
' same instance.
Imports GameDash_PluginAPI

Public Class GameDashPlugin
    Implements IPlugin_GameDash

#Region "Variables"
    ''' <summary>
    ''' Evaluated once per instance; the trailing backslash lets later code append folder names
    ''' directly.
    ''' </summary>
    Dim _SavePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GameDash\"
    Const _PluginAuthorsName = "dashdev"
    Public Const _InterfaceName = "Default"
    ''' <summary>
    ''' Created with the plugin and shared by the property and function below, so every call hands
    ''' back this same control.
    ''' </summary>
    Dim MyForm As New UserControl_Settings
    Dim GameStarted As Boolean = False

#End Region

#Region "NeededFunctions"
    Private Sub StartUp()

    End Sub
    Public Sub ShutDown_GameDash() Implements IPlugin_GameDash.ShutDown_GameDash

    End Sub

    Public Sub GameStart_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.GameStart_GameDash

    End Sub


    Public Sub SetValues_GameDash(ByVal Output As String) Implements GameDash_PluginAPI.IPlugin_GameDash.SetValues_GameDash

    End Sub


    Public Sub GameEnd_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.GameEnd_GameDash

    End Sub


    Public Sub LockGui_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.LockGui_GameDash

    End Sub

    Public Sub UnLockGui_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.UnLockGui_GameDash

    End Sub

    ''' <summary>
    ''' The number goes straight onto the control, so it should be set before
    ''' GetSettingsWindow_GameDash for the label to match.
    ''' </summary>
    Public WriteOnly Property WhatInterface_GameDash As Integer Implements GameDash_PluginAPI.IPlugin_GameDash.WhatInterface_GameDash
        Set(value As Integer)
            MyForm._InterfaceNumber = value
        End Set
    End Property

    Public ReadOnly Property InterfaceName_GameDash As String Implements GameDash_PluginAPI.IPlugin_GameDash.InterfaceName_GameDash
        Get
            Return _InterfaceName
        End Get
    End Property

    Public ReadOnly Property PluginAuthorsName_GameDash As String Implements GameDash_PluginAPI.IPlugin_GameDash.PluginAuthorsName_GameDash
        Get
            Return _PluginAuthorsName
        End Get
    End Property

    Public Function GetSettingsWindow_GameDash() As Object Implements GameDash_PluginAPI.IPlugin_GameDash.GetSettingsWindow_GameDash
        ' For interface 2 this gives "…\GameDash\Interface2\Default_InterfaceAssignments2.cfg";
        ' removing spaces leaves "Default" unchanged.
        Dim SettingsPath As String = _SavePath & "Interface" & MyForm._InterfaceNumber & "\" & _InterfaceName.Replace(" ", "") & "_InterfaceAssignments" & MyForm._InterfaceNumber & ".cfg"
        MyForm.grb_NETOutput1.Text = "Interface " & MyForm._InterfaceNumber
        Return MyForm
    End Function

#End Region

End Class
