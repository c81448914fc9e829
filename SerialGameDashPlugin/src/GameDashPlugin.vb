''' <summary>
''' The host-facing plugin. Each instance owns one ComWorker and one settings control, tied together
''' by the interface number.
''' </summary>
Public Class GameDashPlugin
    Implements GameDash_PluginAPI.IPlugin_GameDash

    Private _SavePath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\GameDash\"
    Private Const _PluginAuthorsName As String = "PluginWriter"
    Public Const _InterfaceName As String = "Serial"

    Private Interface_ComWorker As New ComWorker
    Private MyForm As New UserControl_Settings
    Private GameStarted As Boolean = False

#Region "Declarations"

    'Create structure to hold the data that the user wants to send/receive
    Public Structure InterfaceAssignments
        Dim _ComPort As String
        Dim _BitsPerSec As String
        Dim _DataBits As String
        Dim _ParityBits As String
        Dim _StopBits As String
    End Structure


    'Required for thread safe calls to gui controls
    Delegate Sub SetTextCallback()

#End Region

#Region "General"
    Private Sub StartUp()
        Set_ComPortsUsed()
    End Sub

    Public Sub ShutDown_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.ShutDown_GameDash
    End Sub

    ''' <summary>
    ''' This sub will be called once the game is started (ie: called once each time the game is started)
    ''' </summary>
    Private Sub GameStart_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.GameStart_GameDash
        ' The port is opened only if this interface has a saved config and is not already running.
        ' For interface 2 the file is "...\GameDash\Interface2\GameDash_Interface2_Serial.cfg".
        If System.IO.File.Exists(_SavePath & "Interface" & MyForm._InterfaceNumber & "\GameDash_Interface" & MyForm._InterfaceNumber & "_" & _InterfaceName.Replace(" ", "") & ".cfg") AndAlso GameStarted = False Then
            GameStart()
        End If
    End Sub

    Public Sub GameStart()
        Try
            'only try to establish a connection once.
            Interface_ComWorker.PortName = MyForm._InterfaceSettings._ComPort
            Interface_ComWorker.BaudRate = MyForm._InterfaceSettings._BitsPerSec
            Interface_ComWorker.DataBits = MyForm._InterfaceSettings._DataBits
            Interface_ComWorker.Parity = MyForm._InterfaceSettings._ParityBits
            Interface_ComWorker.StopBits = MyForm._InterfaceSettings._StopBits

            If Interface_ComWorker.OpenPort = True Then
                GameStarted = True
            Else
                'could not establish a connection to the interface. Stop trying to send data to it.
                GameStarted = False
                ' Two beeps are the only failure signal the user gets, since nothing is shown in
                ' the form.
                System.Console.Beep(1000, 100)
                System.Console.Beep()
                Exit Sub
            End If

        Catch ex As System.Exception
            'could not establish a connection to the interface. Stop trying to send data to it.
            GameStarted = False
            System.Console.Beep(1000, 100)
            System.Console.Beep()
        End Try
    End Sub

    Public Sub SetValues_GameDash(ByVal Output As String) Implements GameDash_PluginAPI.IPlugin_GameDash.SetValues_GameDash
        Try
            ' Output is dropped until a successful start. This matters because WriteData would
            ' otherwise try to open the port by itself on every call.
            If GameStarted = False Then Exit Sub

            Interface_ComWorker.WriteData(Output)

        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub GameEnd_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.GameEnd_GameDash
        Try
            'only close the connection once.
            GameStarted = False
            Interface_ComWorker.ClosePort()
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub LockGui_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.LockGui_GameDash
        _LockGui()
    End Sub

    Public Sub UnLockGui_GameDash() Implements GameDash_PluginAPI.IPlugin_GameDash.UnLockGui_GameDash
        ' The host may call this from another thread, so the change is marshalled to the control's
        ' UI thread.
        Dim d As New SetTextCallback(AddressOf _UnLockGui)
        'This changes the gui, so to make it thread safe it needs to be invoked this way
        Me.MyForm.Invoke(d)
    End Sub

    Public Sub Set_ComPortsUsed()
        Dim portnames As New ArrayList

        portnames = GetSerialPortNames()
        MyForm.cb_ComPort_SER.Items.Clear()
        ' The dash always sits at index 0, so real port names start at index 1. With no ports
        ' present, only the dash is listed.
        MyForm.cb_ComPort_SER.Items.Add("-") 'to avoid errors once in the combobox that reads the settings, add a dash
        For count As Integer = 0 To portnames.Count - 1
            MyForm.cb_ComPort_SER.Items.Add(portnames(count))
        Next

    End Sub

    Private Function GetSerialPortNames() As ArrayList
        Dim ComPorts As String()
        Dim ComPort As String
        Dim MyNewArrayListOfAvailableComPorts As New ArrayList

        ' This returns only the ports present right now, so a device attached later needs another
        ' call.
        ComPorts = System.IO.Ports.SerialPort.GetPortNames()
        MyNewArrayListOfAvailableComPorts.Clear()

        For Each ComPort In ComPorts
            MyNewArrayListOfAvailableComPorts.Add(ComPort)
        Next

        Return MyNewArrayListOfAvailableComPorts
    End Function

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

    ''' <summary>
    ''' This property identifies the interface by name. A good suggestion is to make the name related to the interface name.
    ''' </summary>
    Public ReadOnly Property InterfaceName_GameDash() As String Implements GameDash_PluginAPI.IPlugin_GameDash.InterfaceName_GameDash
        Get
            Return _InterfaceName
        End Get
    End Property

    ''' <summary>
    ''' Place your name here if you wish to claim authorship over this code.
    ''' </summary>
    Public ReadOnly Property PluginAuthorsName_GameDash() As String Implements GameDash_PluginAPI.IPlugin_GameDash.PluginAuthorsName_GameDash
        Get
            Return _PluginAuthorsName
        End Get
    End Property

    ''' <summary>
    ''' The acutal settings window or another way of saying it. This is the user control window.
    ''' </summary>
    Public Function GetSettingsWindow_GameDash() As Object Implements GameDash_PluginAPI.IPlugin_GameDash.GetSettingsWindow_GameDash
        Dim path As String = _SavePath & "Interface" & MyForm._InterfaceNumber & "\GameDash_Interface" & MyForm._InterfaceNumber & "_" & _InterfaceName.Replace(" ", "") & ".cfg"

        ' The port list is rebuilt each time the window is requested, before the saved settings
        ' are loaded into it.
        StartUp()
        MyForm.LoadSavedSettings(path)
        Return MyForm
    End Function

#End Region

End Class
