''' <summary>
''' The host-facing plugin. Each instance owns one settings control and, during a game, one UDP
''' client that sends the game's output to the saved address and port.
''' </summary>
Public Class GameDashPlugin
    Implements GameDash_PluginAPI.IPlugin_GameDash

    Private _SavePath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\GameDash\"
    Private Const _PluginAuthorsName As String = "dashdev"
    Public Const _InterfaceName As String = "Network"

    Private Interface_UdpClient As System.Net.Sockets.UdpClient
    Private MyForm As New UserControl_Settings
    Private GameStarted As Boolean = False

#Region "Declarations"

    'Create structure to hold the address and port that the output is sent to
    Public Structure InterfaceAssignments
        Dim _IPAddress1 As String
        Dim _IPAddress2 As String
        Dim _IPAddress3 As String
        Dim _IPAddress4 As String
        Dim _Port As String
    End Structure

    'Required for thread safe calls to gui controls
    Delegate Sub SetTextCallback()

#End Region

#Region "General"

    Public Sub ShutDown_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.ShutDown_GameDash
    End Sub

    ''' <summary>
    ''' This sub will be called once the game is started (ie: called once each time the game is started)
    ''' </summary>
    Public Sub GameStart_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.GameStart_GameDash
        ' For interface 2 the file is "...\GameDash\Interface2\GameDash_Interface2_Network.cfg".
        If System.IO.File.Exists(_SavePath & "Interface" & MyForm._InterfaceNumber & "\GameDash_Interface" & MyForm._InterfaceNumber & "_" & _InterfaceName.Replace(" ", "") & ".cfg") AndAlso GameStarted = False Then
            GameStart()
        End If
    End Sub

    Public Sub GameStart()
        Try
            'only try to establish a connection once.
            Interface_UdpClient = New System.Net.Sockets.UdpClient
            Interface_UdpClient.Connect(MyForm._InterfaceSettings._IPAddress1 & "." & MyForm._InterfaceSettings._IPAddress2 & "." & MyForm._InterfaceSettings._IPAddress3 & "." & MyForm._InterfaceSettings._IPAddress4, CInt(MyForm._InterfaceSettings._Port))
            GameStarted = True
        Catch ex As System.Exception
            'could not establish a connection to the interface. Stop trying to send data to it.
            GameStarted = False
            System.Console.Beep(1000, 100)
            System.Console.Beep()
        End Try
    End Sub

    Public Sub SetValues_GameDash(ByVal Output As String) Implements GameDash_PluginAPI.IPlugin_GameDash.SetValues_GameDash
        Try
            If GameStarted = False Then Exit Sub

            ' Default is the system ANSI code page, as the Serial plugin writes it.
            Dim Data As Byte() = System.Text.Encoding.Default.GetBytes(Output)
            Interface_UdpClient.Send(Data, Data.Length)

        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub GameEnd_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.GameEnd_GameDash
        Try
            'only close the connection once.
            GameStarted = False
            Interface_UdpClient.Close()
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub LockGui_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.LockGui_GameDash
        _LockGui()
    End Sub

    Public Sub UnLockGui_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.UnLockGui_GameDash
        Dim d As New SetTextCallback(AddressOf _UnLockGui)
        'This changes the gui, so to make it thread safe it needs to be invoked this way
        Me.MyForm.Invoke(d)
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
