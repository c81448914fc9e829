' Lets the user pick serial port settings (port, bits per second, data bits, parity, stop bits)
' for one numbered interface and keeps them as XML in a folder under local application data. The
' combo boxes and _InterfaceSettings are kept in step by LoadFormFromStructure, which copies
' object to form, and LoadStrutureFromForm, which copies form to object. Each combo change reruns
' CheckSaveButton, so Save is enabled only while no box reads "-". Saving writes the form to a
' .cfg file and reads it back into _InterfaceSettings; LoadSavedSettings reads a file into the
' form, or clears the form when the file is missing or unreadable.
Imports GameDashPlugin
Imports System.Xml.Serialization
Imports System.IO

Public Class UserControl_Settings

    ''' <summary>
    ''' Ends in a backslash so "Interface" &amp; N can be appended directly; for example, interface
    ''' 2 uses ...\GameDash\Interface2\.
    ''' </summary>
    Dim _SavePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GameDash\"

    ''' <summary>
    ''' Deserializing replaces this with a new object, so references taken earlier no longer see
    ''' later changes.
    ''' </summary>
    Public _InterfaceSettings As New InterfaceAssignments
    ''' <summary>
    ''' Every folder and file name is built from this, so it needs its value before Save is clicked
    ''' or a file is loaded.
    ''' </summary>
    Public _InterfaceNumber As Integer


    Private Sub LoadFormFromStructure()
        cb_ComPort_SER.SelectedItem = _InterfaceSettings._ComPort
        cb_BPS_SER.SelectedItem = _InterfaceSettings._BitsPerSec
        cb_DataBits_SER.SelectedItem = _InterfaceSettings._DataBits
        cb_Parity_SER.SelectedItem = _InterfaceSettings._ParityBits
        cb_StopBits_SER.SelectedItem = _InterfaceSettings._StopBits


    End Sub

    Public Sub LoadStrutureFromForm()

        ' Text is read rather than SelectedItem, so the stored values are strings as shown,
        ' including "-" after a reset.
        _InterfaceSettings._ComPort = cb_ComPort_SER.Text
        _InterfaceSettings._BitsPerSec = cb_BPS_SER.Text
        _InterfaceSettings._DataBits = cb_DataBits_SER.Text
        _InterfaceSettings._ParityBits = cb_Parity_SER.Text
        _InterfaceSettings._StopBits = cb_StopBits_SER.Text

    End Sub

    Public Sub ClearSettingsWindow()

        cb_ComPort_SER.SelectedItem = "-"
        cb_BPS_SER.SelectedItem = "-"
        cb_DataBits_SER.SelectedItem = "-"
        cb_Parity_SER.SelectedItem = "-"
        cb_StopBits_SER.SelectedItem = "-"
    End Sub

    Public Sub CheckSaveButton()

        Try
            ' All five boxes must differ from the "-" placeholder; one unset box keeps Save
            ' disabled.
            If cb_ComPort_SER.Text <> "-" And cb_BPS_SER.Text <> "-" And cb_DataBits_SER.Text <> "-" And cb_Parity_SER.Text <> "-" And cb_StopBits_SER.Text <> "-" Then
                btn_Save.Enabled = True
            Else
                btn_Save.Enabled = False
            End If
        Catch ex As Exception
        End Try


    End Sub

    Private Sub cb_ComPort_SER_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ComPort_SER.SelectedIndexChanged
        CheckSaveButton()
    End Sub

    Private Sub cb_BPS_SER_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_BPS_SER.SelectedIndexChanged
        CheckSaveButton()
    End Sub

    Private Sub cb_DataBits_SER_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_DataBits_SER.SelectedIndexChanged
        CheckSaveButton()
    End Sub

    Private Sub cb_Parity_SER_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Parity_SER.SelectedIndexChanged
        CheckSaveButton()
    End Sub

    Private Sub cb_StopBits_SER_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_StopBits_SER.SelectedIndexChanged
        CheckSaveButton()
    End Sub

    Private Sub Save_InterfaceAssignments(ByVal FileName As String)

        LoadStrutureFromForm()

        ' The file is opened for appending, and the click handler has already deleted any earlier
        ' copy of it, so only the new XML ends up in it.
        Dim SW As StreamWriter = New StreamWriter(FileName, True)
        SW.WriteLine(SerializeInterfaceAssignments)
        SW.Close()

    End Sub

    Private Sub UserControl_Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btn_Save_InterfaceSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Save.Click

        'first check and see if the directory exists
        If Directory.Exists(_SavePath & "Interface" & _InterfaceNumber) Then
            'if it does exist delete all files except the "LastUsed" file
            For Each foundFile As String In Directory.GetFiles(_SavePath & "Interface" & _InterfaceNumber)
                ' Only the LastUsed file is spared; with N = 1, GameDash_Interface1_LastUsed.cfg
                ' stays and every other file in Interface1, including an older save, is deleted.
                If Path.GetFileName(foundFile) <> "GameDash_Interface" & _InterfaceNumber & "_LastUsed.cfg" Then
                    File.Delete(foundFile)
                End If
            Next
        End If
        ' This creates the folder on the first save and has no effect if the folder already
        ' exists.
        Directory.CreateDirectory(_SavePath & "Interface" & _InterfaceNumber)

        'save the file to the apropriate location
        Save_InterfaceAssignments(_SavePath & "Interface" & _InterfaceNumber & "\GameDash_Interface" & _InterfaceNumber & "_" & _InterfaceName.Replace(" ", "") & ".cfg")

        'reload Interface assignments from disk
        Dim SR As StreamReader = New StreamReader(_SavePath & "Interface" & _InterfaceNumber & "\GameDash_Interface" & _InterfaceNumber & "_" & _InterfaceName.Replace(" ", "") & ".cfg")
        Dim Output As String = SR.ReadToEnd
        SR.Close()

        ' Reading the file back makes _InterfaceSettings match exactly what was written to disk.
        _InterfaceSettings = DeSerializeInterfaceAssignments(Output)
        MsgBox("Settings Saved!", MsgBoxStyle.Information, "Interface" & _InterfaceNumber)


    End Sub

    Public Sub LoadSavedSettings(ByVal FilePath As String)
        If File.Exists(FilePath) Then
            Try
                Dim SR As StreamReader = New StreamReader(FilePath)
                Dim Output As String = SR.ReadToEnd
                SR.Close()

                _InterfaceSettings = DeSerializeInterfaceAssignments(Output)
                LoadFormFromStructure()
            Catch ex As Exception
                ' A read or XML error is treated the same as a missing file.
                GoTo NoFile
            End Try
        Else
NoFile:
            ResetSettingsWindow()
        End If

    End Sub

    Private Sub btn_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResetSettingsWindow()
    End Sub

    Private Sub ResetSettingsWindow()
        ClearSettingsWindow()
        ' Runs after ClearSettingsWindow so the structure takes the cleared values;
        ' CheckSaveButton then disables Save.
        LoadStrutureFromForm()
        CheckSaveButton()
    End Sub

    Private Function SerializeInterfaceAssignments() As String

        Dim strOutput As StringWriter = New StringWriter
        ' Both this function and DeSerializeInterfaceAssignments build the serializer for
        ' InterfaceAssignments, which lets saved files be read back.
        Dim x As XmlSerializer = New XmlSerializer(GetType(InterfaceAssignments))
        x.Serialize(strOutput, _InterfaceSettings)

        SerializeInterfaceAssignments = strOutput.ToString
        strOutput.Close()

    End Function

    Private Function DeSerializeInterfaceAssignments(ByVal InputString As String) As Object

        Dim x As XmlSerializer = New XmlSerializer(GetType(InterfaceAssignments))
        Dim strInput As StringReader = New StringReader(InputString)

        ' Throws if the text is not valid XML for InterfaceAssignments; LoadSavedSettings catches
        ' this, but the save handler does not.
        DeSerializeInterfaceAssignments = DirectCast(x.Deserialize(strInput), InterfaceAssignments)
        strInput.Close()


    End Function

End Class
