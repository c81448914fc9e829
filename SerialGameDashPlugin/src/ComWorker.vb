' Wraps one SerialPort whose settings are kept as strings and are only parsed and applied when
' OpenPort runs, so property changes take effect on the next open. Callers set the properties,
' call OpenPort, send text with WriteData and finish with ClosePort. Failures come back as False
' rather than as exceptions. Incoming text is passed on through the MsgRecieved event.
Imports System.IO.Ports

Public Class ComWorker
    Public Event MsgRecieved(ByVal msg As String)

    ''' <summary>
    ''' Settings are held as text and parsed in OpenPort. A value that Int32.Parse or Enum.Parse
    ''' cannot read makes OpenPort return False.
    ''' </summary>
    Private _baudRate As String = "115200"
    Private _parity As String = "None"
    Private _stopBits As String = "1"
    Private _dataBits As String = "8"
    Private _portName As String = "4123"

    Private comPort As SerialPort = New SerialPort()
    Private write As Boolean = True


    Public Property BaudRate() As String
        Set(ByVal value As String)
            _baudRate = value
        End Set
        Get
            Return _baudRate
        End Get
    End Property


    Public Property Parity() As String
        Set(ByVal value As String)
            _parity = value
        End Set
        Get
            Return _parity
        End Get
    End Property

    Public Property StopBits() As String
        Set(ByVal value As String)
            _stopBits = value
        End Set
        Get
            Return _stopBits
        End Get
    End Property

    Public Property DataBits() As String
        Set(ByVal value As String)
            _dataBits = value
        End Set
        Get
            Return _dataBits
        End Get
    End Property

    Public Property PortName() As String
        Set(ByVal value As String)
            _portName = value
        End Set
        Get
            Return _portName
        End Get
    End Property

    Public Function OpenPort() As Boolean
        Try
            ' Closing first means a second call reapplies any changed settings instead of failing
            ' on a port that is already open.
            If comPort.IsOpen = True Then
                comPort.Close()
            End If
            comPort.BaudRate = Int32.Parse(_baudRate)
            comPort.DataBits = Int32.Parse(_dataBits)
            ' Enum.Parse accepts either a member name or its number, so the default "1" becomes
            ' StopBits.One.
            comPort.StopBits = DirectCast([Enum].Parse(GetType(System.IO.Ports.StopBits), _stopBits), System.IO.Ports.StopBits)
            comPort.Parity = DirectCast([Enum].Parse(GetType(System.IO.Ports.Parity), _parity), System.IO.Ports.Parity)
            comPort.PortName = _portName
            comPort.Open()
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    Public Sub ClosePort()
        If comPort.IsOpen = True Then
            comPort.Close()
        End If
    End Sub

    Public Function WriteData(ByVal msg As String) As Boolean
        comPort.Encoding = System.Text.Encoding.Default
        Try
            ' A closed port is reopened with the settings it last had, not re-parsed from the
            ' properties.
            If comPort.IsOpen = False Then
                comPort.Open()
            End If

            comPort.Write(msg)
            Return True

        Catch ex As System.Exception
            Return False
        End Try
    End Function

    Public Sub comPort_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        Try
            ' ReadExisting returns whatever is buffered so far, so one message may arrive split
            ' across several events.
            Dim msg As String = comPort.ReadExisting()
            RaiseEvent MsgRecieved(msg)

        Catch ex As System.Exception
        End Try
    End Sub
End Class
