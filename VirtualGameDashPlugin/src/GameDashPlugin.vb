''' <summary>
''' The host-facing plugin. Each instance owns one settings control, whose virtual window shows the
''' game's output.
''' </summary>
Public Class GameDashPlugin
    Implements GameDash_PluginAPI.IPlugin_GameDash

    Private _SavePath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\GameDash\"
    Private Const _PluginAuthorsName As String = "dashdev"
    Public Const _InterfaceName As String = "Virtual"

    Private MyForm As New UserControl_Settings

#Region "Declarations"

    'Create structure to hold whether the virtual window shows on game launch
    Public Structure InterfaceAssignments
        Dim _ShowOutput As Boolean
    End Structure

    'Required for thread safe calls to gui controls
    Delegate Sub SetTextCallback()
    Delegate Sub SetValuesCallback(ByVal Output As String)

#End Region

#Region "General"

    Public Sub ShutDown_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.ShutDown_GameDash
    End Sub

    ''' <summary>
    ''' This sub will be called once the game is started (ie: called once each time the game is started)
    ''' </summary>
    Public Sub GameStart_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.GameStart_GameDash
        ' For interface 2 the file is "...\GameDash\Interface2\GameDash_Interface2_Virtual.cfg".
        If System.IO.File.Exists(_SavePath & "Interface" & MyForm._InterfaceNumber & "\GameDash_Interface" & MyForm._InterfaceNumber & "_" & _InterfaceName.Replace(" ", "") & ".cfg") AndAlso MyForm._InterfaceSettings._ShowOutput = True Then
            MyForm.VirtualWindow.Show()
            MyForm.VirtualWindow.Opacity = 1
            MyForm.VirtualWindow.BringToFront()
        End If
    End Sub

    Public Sub SetValues_GameDash(ByVal Output As String) Implements GameDash_PluginAPI.IPlugin_GameDash.SetValues_GameDash
        ' The host may call this from another thread, so the change is marshalled to the window's
        ' UI thread.
        If MyForm.VirtualWindow.InvokeRequired Then
            Dim d As New SetValuesCallback(AddressOf _SetValues)
            MyForm.VirtualWindow.Invoke(d, Output)
        Else
            _SetValues(Output)
        End If
    End Sub

    Public Sub GameEnd_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.GameEnd_GameDash
        MyForm.VirtualWindow.Hide()
    End Sub

    Public Sub LockGui_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.LockGui_GameDash
        _LockGui()
    End Sub

    Public Sub UnLockGui_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.UnLockGui_GameDash
        Dim d As New SetTextCallback(AddressOf _UnLockGui)
        'This changes the gui, so to make it thread safe it needs to be invoked this way
        Me.MyForm.Invoke(d)
    End Sub

    Private Sub _SetValues(ByVal Output As String)
        MyForm.VirtualWindow.lbl_Output.Text = Output
    End Sub

    Private Sub _LockGui()
        MyForm.Enabled = False
    End Sub

    Private Sub _UnLockGui()
        MyForm.Enabled = True
    End Sub

#End Region

#Region "Plugin Properties"

    ''' <summary>
    ''' This propery will be set with a number than indicates what number interface this one is.
    ''' </summary>
    Public WriteOnly Property WhatInterface_GameDash() As Integer Implements GameDash_PluginAPI.IPlugin_GameDash.WhatInterface_GameDash
        Set(ByVal value As Integer)
            ' The interface number names both the config folder and the config file.
            MyForm._InterfaceNumber = value
        End Set
    End Property

    Public ReadOnly Property InterfaceName_GameDash() As String Implements GameDash_PluginAPI.IPlugin_GameDash.InterfaceName_GameDash
        Get
            Return _InterfaceName
        End Get
    End Property

    Public ReadOnly Property PluginAuthorsName_GameDash() As String Implements GameDash_PluginAPI.IPlugin_GameDash.PluginAuthorsName_GameDash
        Get
            Return _PluginAuthorsName
        End Get
    End Property

    Public Function GetSettingsWindow_GameDash() As Object Implements GameDash_PluginAPI.IPlugin_GameDash.GetSettingsWindow_GameDash
        Dim path As String = _SavePath & "Interface" & MyForm._InterfaceNumber & "\GameDash_Interface" & MyForm._InterfaceNumber & "_" & _InterfaceName.Replace(" ", "") & ".cfg"
        MyForm.LoadSavedSettings(path)
        Return MyForm
    End Function

#End Region

End Class
