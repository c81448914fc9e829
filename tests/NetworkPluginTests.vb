Imports System.Net
Imports System.Net.Sockets
Imports Network_GameDashPlugin

''' <summary>
''' Drives the network plugin's settings control and its UDP sending. Each test uses its own
''' interface number so that its settings file lives in a separate folder.
''' </summary>
Public Class NetworkPluginTests
    ''' <summary>
    ''' Four address parts and then the port, in the same order as the typed values and the saved
    ''' fields that the tests compare them with.
    ''' </summary>
    Private Shared ReadOnly Boxes As String() = {"txt_IPAddress1", "txt_IPAddress2", "txt_IPAddress3", "txt_IPAddress4", "txt_Port"}

    Private Shared Function Saved(ByVal Port As Integer) As GameDashPlugin.InterfaceAssignments
        Return New GameDashPlugin.InterfaceAssignments With {._IPAddress1 = "127", ._IPAddress2 = "0", ._IPAddress3 = "0", ._IPAddress4 = "1", ._Port = Port.ToString()}
    End Function

    ''' <summary>Types one character as a user would: True when the box refuses it.</summary>
    Private Shared Function Refused(ByVal Box As TextBox, ByVal Key As Char) As Boolean
        ' The protected OnKeyPress is called through reflection so that the box's KeyPress
        ' handlers run just as for a real key; a handler that refuses the character sets Handled.
        Dim Args As New KeyPressEventArgs(Key)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {Args})
        Return Args.Handled
    End Function

    <Fact>
    Public Sub BoxesTakeDigitsWithinTheirLimits()
        ' Interface 31 has no saved file, so the boxes start empty.
        Dim Settings As Control = Plugin(Of GameDashPlugin)(31).GetSettingsWindow_GameDash()
        Dim Address As TextBox = Find(Of TextBox)(Settings, "txt_IPAddress1")
        Dim Port As TextBox = Find(Of TextBox)(Settings, "txt_Port")
        Assert.False(Refused(Address, "7"c))
        ' Backspace (code 8) must pass, or the user could not delete a digit.
        Assert.False(Refused(Port, ChrW(8)))
        Assert.True(Refused(Address, "a"c))
        ' A character outside the ASCII range is refused as well.
        Assert.True(Refused(Port, ChrW(&H416)))
        Assert.True(Refused(Port, " "c))
        ' Text set directly, not by keys, is still checked: a value over the limit loses its last
        ' digit, so 256 becomes 25 and 65536 becomes 6553, rather than the whole value being
        ' refused.
        Address.Text = "256"
        Assert.Equal("25", Address.Text)
        Port.Text = "65536"
        Assert.Equal("6553", Port.Text)
    End Sub

    <Fact>
    Public Sub SaveWaitsForAllFiveBoxesAndWritesTheFile()
        Dim Settings As Control = Plugin(Of GameDashPlugin)(32).GetSettingsWindow_GameDash()
        Dim Typed As String() = {"192", "168", "0", "20", "20777"}
        ' The assert runs before each box is filled, so Save must stay disabled through the fourth
        ' box and only become enabled once all five hold text.
        For Index As Integer = 0 To 4
            Assert.False(Find(Of Button)(Settings, "btn_Save").Enabled)
            Find(Of TextBox)(Settings, Boxes(Index)).Text = Typed(Index)
        Next
        Assert.True(Find(Of Button)(Settings, "btn_Save").Enabled)

        ' The message box that the save opens is closed by Click's timer.
        Click(Settings, "btn_Save")
        ' The plugin writes GameDash_Interface<number>_Network.cfg into that interface's folder.
        Dim Written = LoadSettings(Of GameDashPlugin.InterfaceAssignments)(Path.Combine(InterfaceFolder(32), "GameDash_Interface32_Network.cfg"))
        Assert.Equal(Typed, {Written._IPAddress1, Written._IPAddress2, Written._IPAddress3, Written._IPAddress4, Written._Port})
    End Sub

    <Fact>
    Public Sub MissingOrBrokenFileClearsTheBoxes()
        Dim Cfg As String = Path.Combine(InterfaceFolder(33), "GameDash_Interface33_Network.cfg")
        SaveSettings(Cfg, Saved(20777))
        Dim Network = Plugin(Of GameDashPlugin)(33)
        Dim Settings As Control = Network.GetSettingsWindow_GameDash()
        ' Values from a valid file fill all five boxes when the settings control is first built.
        Assert.Equal({"127", "0", "0", "1", "20777"}, Boxes.Select(Function(Name) Find(Of TextBox)(Settings, Name).Text))

        ' The file is replaced with a DOCTYPE declaration ahead of the element, which the test
        ' expects the plugin to reject as unreadable.
        File.WriteAllText(Cfg, "<!DOCTYPE x [<!ENTITY a ""b"">]><InterfaceAssignments/>")
        ' Calling GetSettingsWindow again reloads the file into the same control that Settings
        ' still refers to, and the asserts rely on that.
        Network.GetSettingsWindow_GameDash()
        Assert.All(Boxes, Sub(Name) Assert.Equal("", Find(Of TextBox)(Settings, Name).Text))
        Assert.False(Find(Of Button)(Settings, "btn_Save").Enabled)

        ' A valid file is loaded first and then deleted, so the next reload shows that a missing
        ' file clears the boxes instead of keeping the earlier values.
        SaveSettings(Cfg, Saved(20777))
        Network.GetSettingsWindow_GameDash()
        File.Delete(Cfg)
        Network.GetSettingsWindow_GameDash()
        Assert.All(Boxes, Sub(Name) Assert.Equal("", Find(Of TextBox)(Settings, Name).Text))
    End Sub

    <Fact>
    Public Sub GameSendsEachOutputAsOneDatagramUntilItEnds()
        ' Port 0 lets the system pick a free port. The receive timeout makes Receive throw after 2
        ' s instead of hanging when nothing arrives.
        Using Listener As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            Listener.Client.ReceiveTimeout = 2000
            Dim ListenerPort As Integer = CType(Listener.Client.LocalEndPoint, IPEndPoint).Port
            SaveSettings(Path.Combine(InterfaceFolder(34), "GameDash_Interface34_Network.cfg"), Saved(ListenerPort))
            Dim Network = Plugin(Of GameDashPlugin)(34)
            ' The settings control is built before GameStart, as the host does.
            Network.GetSettingsWindow_GameDash()
            Network.GameStart_GameDash()
            Network.SetValues_GameDash("Speed=42;")
            Network.SetValues_GameDash("Gear=3;")
            Dim From As IPEndPoint = Nothing
            ' Each SetValues call must arrive as its own datagram with exactly that text, decoded
            ' with the default encoding.
            Assert.Equal("Speed=42;", Text.Encoding.Default.GetString(Listener.Receive(From)))
            Assert.Equal("Gear=3;", Text.Encoding.Default.GetString(Listener.Receive(From)))

            Network.GameEnd_GameDash()
            Network.SetValues_GameDash("Gear=4;")
            ' After GameEnd, the test waits 300 ms and then expects no datagram to be waiting.
            Threading.Thread.Sleep(300)
            Assert.Equal(0, Listener.Available)
        End Using
    End Sub
End Class
