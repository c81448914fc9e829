Imports System.IO.Ports
Imports Serial_GameDashPlugin

''' <summary>
''' A socat pty pair stands in for the serial device: the plugin opens /dev/ttyUSB9 and what it
''' writes is read at the other end. Mono opens the pty only with stubs/ptyserial in LD_PRELOAD.
''' </summary>
Public Class SerialDevice
    Implements IDisposable
    ''' <summary>
    ''' The link that socat creates; the plugin under test opens it like a real USB serial port.
    ''' </summary>
    Public Const PortName As String = "/dev/ttyUSB9"
    ''' <summary>
    ''' The other end of the pty pair, which the test reads.
    ''' </summary>
    Private Const OtherEndName As String = "/tmp/dash_serial_test"
    Private ReadOnly Socat As Process
    Private ReadOnly OtherEnd As New SerialPort(OtherEndName)

    Public Sub New()
        ' Links left by an earlier run that was stopped would point at no pty.
        File.Delete(PortName) : File.Delete(OtherEndName)
        ' Two raw ptys with echo off are linked at the two names, so bytes written at one end come
        ' out of the other unchanged.
        Socat = Process.Start("socat", "pty,raw,echo=0,link=" & PortName & " pty,raw,echo=0,link=" & OtherEndName)
        ' socat creates the links in the background, so this polls every 50 ms for up to 5 s; if
        ' the link never appears, the Open below has no device to open.
        Dim Waited As Integer = 0
        While Not File.Exists(OtherEndName) AndAlso Waited < 5000
            Threading.Thread.Sleep(50) : Waited += 50
        End While
        OtherEnd.Open()
    End Sub

    ''' <summary>What has come out of the device since the last call.</summary>
    Public Function Received() As String
        ' Gives the plugin's writes half a second to pass through socat before reading.
        Threading.Thread.Sleep(500)
        ' Mono's ReadExisting waits for data when there is none.
        Return If(OtherEnd.BytesToRead > 0, OtherEnd.ReadExisting(), "")
    End Function

    ''' <summary>
    ''' Closes the test's end before socat is killed. Any links left behind are deleted by the next
    ''' constructor.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        OtherEnd.Close()
        Socat.Kill()
    End Sub
End Class

''' <summary>
''' xUnit creates one SerialDevice for all tests in this class, passes it to each constructor and
''' disposes it after the last test, so socat starts only once.
''' </summary>
Public Class SerialPluginTests
    Implements IClassFixture(Of SerialDevice)

    Private ReadOnly Device As SerialDevice
    ''' <summary>
    ''' Port, speed, data bits, parity and stop bits, in the same order as the saved fields.
    ''' </summary>
    Private Shared ReadOnly Boxes As String() = {"cb_ComPort_SER", "cb_BPS_SER", "cb_DataBits_SER", "cb_Parity_SER", "cb_StopBits_SER"}

    Public Sub New(ByVal Device As SerialDevice)
        Me.Device = Device
    End Sub

    ''' <summary>
    ''' Settings for 9600 baud, 8 data bits, no parity and 1 stop bit on the given port.
    ''' </summary>
    Private Shared Function Saved(ByVal Port As String) As GameDashPlugin.InterfaceAssignments
        Return New GameDashPlugin.InterfaceAssignments With {._ComPort = Port, ._BitsPerSec = "9600", ._DataBits = "8", ._ParityBits = "None", ._StopBits = "1"}
    End Function

    ''' <summary>
    ''' Reads the five boxes' texts in Boxes order.
    ''' </summary>
    Private Shared Function BoxTexts(ByVal Settings As Control) As String()
        Return Boxes.Select(Function(Name) Find(Of ComboBox)(Settings, Name).Text).ToArray()
    End Function

    <Fact>
    Public Sub SettingsWindowListsPortsAndLoadsSavedFile()
        Dim Cfg As String = Path.Combine(InterfaceFolder(11), "GameDash_Interface11_Serial.cfg")
        Dim Serial = Plugin(Of GameDashPlugin)(11)
        Dim Settings As Control = Serial.GetSettingsWindow_GameDash()
        Dim Ports As ComboBox = Find(Of ComboBox)(Settings, "cb_ComPort_SER")
        ' The port list begins with "-" and then holds the system's port names in the order the
        ' system gives them. The test expects the socat link among them.
        Assert.Equal({"-"}.Concat(SerialPort.GetPortNames()), Ports.Items.Cast(Of String)())
        Assert.Contains(SerialDevice.PortName, Ports.Items.Cast(Of String)())
        ' Without a saved file, every box shows "-" and Save is disabled.
        Assert.All(BoxTexts(Settings), Sub(Text) Assert.Equal("-", Text))
        Assert.False(Find(Of Button)(Settings, "btn_Save").Enabled)

        SaveSettings(Cfg, Saved(SerialDevice.PortName))
        ' Reloading after the file is written fills the same control with the saved choices and
        ' enables Save.
        Serial.GetSettingsWindow_GameDash()
        Assert.Equal({SerialDevice.PortName, "9600", "8", "None", "1"}, BoxTexts(Settings))
        Assert.True(Find(Of Button)(Settings, "btn_Save").Enabled)

        ' A cut-off XML file resets every box to "-" instead of keeping the values just loaded.
        File.WriteAllText(Cfg, "<InterfaceAssignments><_ComPort>")
        Serial.GetSettingsWindow_GameDash()
        Assert.All(BoxTexts(Settings), Sub(Text) Assert.Equal("-", Text))
        Assert.False(Find(Of Button)(Settings, "btn_Save").Enabled)
    End Sub

    <Fact>
    Public Sub SaveWaitsForAllFiveBoxesAndReplacesTheFolder()
        Dim Folder As String = InterfaceFolder(12)
        ' A LastUsed file and a stale Network file are placed in the folder beforehand, to see
        ' which of them the save keeps.
        File.WriteAllText(Path.Combine(Folder, "GameDash_Interface12_LastUsed.cfg"), "Serial")
        File.WriteAllText(Path.Combine(Folder, "GameDash_Interface12_Network.cfg"), "old")
        Dim Settings As Control = Plugin(Of GameDashPlugin)(12).GetSettingsWindow_GameDash()
        ' The trailing space in the speed matches the list item exactly, and the value is saved
        ' with it.
        Dim Chosen As String() = {SerialDevice.PortName, "250000 ", "7", "Even", "2"}
        For Index As Integer = 0 To 4
            Assert.False(Find(Of Button)(Settings, "btn_Save").Enabled)
            Find(Of ComboBox)(Settings, Boxes(Index)).SelectedItem = Chosen(Index)
        Next
        Assert.True(Find(Of Button)(Settings, "btn_Save").Enabled)

        Click(Settings, "btn_Save")
        Dim Written = LoadSettings(Of GameDashPlugin.InterfaceAssignments)(Path.Combine(Folder, "GameDash_Interface12_Serial.cfg"))
        Assert.Equal(Chosen, {Written._ComPort, Written._BitsPerSec, Written._DataBits, Written._ParityBits, Written._StopBits})
        ' After the save, only the LastUsed file and the new Serial file remain, so the old
        ' Network file was removed. OrderBy keeps the comparison independent of listing order.
        Assert.Equal({"GameDash_Interface12_LastUsed.cfg", "GameDash_Interface12_Serial.cfg"}, Directory.GetFiles(Folder).Select(Function(F) Path.GetFileName(F)).OrderBy(Function(F) F))

        ' On first use the interface has no folder yet.
        Settings = Plugin(Of GameDashPlugin)(15).GetSettingsWindow_GameDash()
        ' Interface 15 gets no folder until the save. InterfaceFolder only creates the folder, so
        ' the file found there shows that the save created it.
        For Index As Integer = 0 To 4
            Find(Of ComboBox)(Settings, Boxes(Index)).SelectedItem = Chosen(Index)
        Next
        Click(Settings, "btn_Save")
        Assert.True(File.Exists(Path.Combine(InterfaceFolder(15), "GameDash_Interface15_Serial.cfg")))
    End Sub

    <Fact>
    Public Sub ComWorkerRefusesABadRateAndAMissingPort()
        ' A speed that is not a number makes OpenPort return False rather than throw.
        Dim Worker As New ComWorker With {.PortName = SerialDevice.PortName, .BaudRate = "fast"}
        Assert.False(Worker.OpenPort())
        ' A port that does not exist also fails to open, and WriteData then reports failure
        ' instead of writing.
        Worker = New ComWorker With {.PortName = "/dev/ttyUSB_missing", .BaudRate = "9600"}
        Assert.False(Worker.OpenPort())
        Assert.False(Worker.WriteData("Speed=42;"))
    End Sub

    <Fact>
    Public Sub GameWritesEachOutputToTheSavedPortUntilItEnds()
        SaveSettings(Path.Combine(InterfaceFolder(13), "GameDash_Interface13_Serial.cfg"), Saved(SerialDevice.PortName))
        Dim Serial = Plugin(Of GameDashPlugin)(13)
        Serial.GetSettingsWindow_GameDash()
        Serial.GameStart_GameDash()
        Serial.SetValues_GameDash("Speed=42;")
        Serial.SetValues_GameDash("Gear=3;")
        ' A serial line keeps no message boundaries, so both outputs arrive as one string, read
        ' together after Received's wait.
        Assert.Equal("Speed=42;Gear=3;", Device.Received())
        Serial.GameEnd_GameDash()
        Serial.SetValues_GameDash("Gear=4;")
        ' After GameEnd, nothing more reaches the device.
        Assert.Equal("", Device.Received())
    End Sub

    <Fact>
    Public Sub GameWithAMissingPortSendsNothing()
        SaveSettings(Path.Combine(InterfaceFolder(14), "GameDash_Interface14_Serial.cfg"), Saved("/dev/ttyUSB_missing"))
        Dim Serial = Plugin(Of GameDashPlugin)(14)
        Serial.GetSettingsWindow_GameDash()
        ' GameStart with a port that cannot be opened does not throw, and SetValues then writes
        ' nothing to the shared device.
        Serial.GameStart_GameDash()
        Serial.SetValues_GameDash("Speed=42;")
        Assert.Equal("", Device.Received())
    End Sub
End Class
