Imports System.Xml.Serialization

''' <summary>
''' Plays the host's part for the tests: a settings folder of their own, and
''' the clicks that a user makes on a plugin's settings control.
''' </summary>
Module Host
    ' Mono takes LocalApplicationData from XDG_DATA_HOME, so this keeps the tests out of the
    ' user's own settings. It is set on first use, before any plugin is created.
    Private ReadOnly DataHome As String = NewDataHome()

    Private Function NewDataHome() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "GameDashTests_" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Folder)
        Return Folder
    End Function

    ''' <summary>Creates a plugin as the host does, with its interface number set.</summary>
    Function Plugin(Of T As {GameDash_PluginAPI.IPlugin_GameDash, New})(ByVal Number As Integer) As GameDash_PluginAPI.IPlugin_GameDash
        Dim Created As New T
        Created.WhatInterface_GameDash = Number
        Return Created
    End Function

    Function InterfaceFolder(ByVal Number As Integer) As String
        Dim Folder As String = Path.Combine(DataHome, "GameDash", "Interface" & Number)
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    Sub SaveSettings(ByVal FileName As String, ByVal Settings As Object)
        Using Writer As New StreamWriter(FileName)
            Call New XmlSerializer(Settings.GetType()).Serialize(Writer, Settings)
        End Using
    End Sub

    Function LoadSettings(Of T)(ByVal FileName As String) As T
        Using Reader As New StreamReader(FileName)
            Return New XmlSerializer(GetType(T)).Deserialize(Reader)
        End Using
    End Function

    Function Find(Of T As Control)(ByVal Settings As Control, ByVal Name As String) As T
        Return Settings.Controls.Find(Name, True)(0)
    End Function

    ''' <summary>Shows the settings control in a host window, as the host does.</summary>
    Sub Show(ByVal Settings As Control)
        If Settings.Parent Is Nothing Then
            Dim Window As New Form
            Window.Controls.Add(Settings)
            Window.Show()
        End If
    End Sub

    ''' <summary>
    ''' Clicks a button of the settings control shown in a host window. A message box that the click
    ''' opens is closed by a timer, as a user would close it.
    ''' </summary>
    Sub Click(ByVal Settings As Control, ByVal ButtonName As String)
        Show(Settings)
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    For Each Box As Form In Application.OpenForms
                                        If Box.Text.StartsWith("Interface") Then Box.Close() : Exit For
                                    Next
                                End Sub
        Closer.Start()
        Find(Of Button)(Settings, ButtonName).PerformClick()
        Closer.Stop()
    End Sub
End Module
