' Edits one option for a numbered interface, whether virtual output is shown, and keeps it in an
' InterfaceAssignments structure stored as XML under the local application data folder. Saving
' empties the interface folder except its LastUsed file, writes the structure to a file named
' after the interface number and GameDashPlugin._InterfaceName, then reads that file back into
' _InterfaceSettings. LoadSavedSettings fills the checkbox from a file, and if the file is missing
' or unreadable it resets the form and structure to defaults. _InterfaceSettings must be assigned
' before anything copies the form into it.
Imports System.IO
Imports System.Xml.Serialization
Public Class UserControl_Settings
    Public VirtualWindow As New frm_VirtualOutput
    ''' <summary>
    ''' Ends with a backslash, so appending "Interface" and the number gives, for interface 2,
    ''' ...\GameDash\Interface2.
    ''' </summary>
    Dim _SavePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GameDash\"
    Public _InterfaceSettings As GameDashPlugin.InterfaceAssignments = Nothing
    Public _InterfaceNumber As Integer
    Private Sub LoadFormFromStructure()
        chk_EnableVirtualOutput.Checked = _InterfaceSettings._ShowOutput
    End Sub
    Public Sub LoadStrutureFromForm()
        _InterfaceSettings._ShowOutput = chk_EnableVirtualOutput.Checked
    End Sub
    Public Sub ClearSettingsWindow()
        chk_EnableVirtualOutput.Checked = False
    End Sub
    ''' <summary>
    ''' Unchecking also deletes the saved files for this interface. Any failure while deleting is
    ''' swallowed, which can leave some files in place.
    ''' </summary>
    Public Sub CheckSaveButton()
        Try
            If chk_EnableVirtualOutput.Checked = True Then
                btn_Save.Enabled = True
            Else
                btn_Save.Enabled = False
                Dim DirectoryName As String = _SavePath & "Interface" & _InterfaceNumber
                If Directory.Exists(DirectoryName) Then
                    For Each _File As String In Directory.GetFiles(DirectoryName)
                        ' For interface 3 this keeps only GameDash_Interface3_LastUsed.cfg.
                        If Not Path.GetFileName(_File) = "GameDash_Interface" & _InterfaceNumber & "_LastUsed.cfg" Then
                            File.Delete(_File)
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub chk_EnableVirtualOutput_CheckedChanged(sender As Object, e As EventArgs) Handles chk_EnableVirtualOutput.CheckedChanged
        CheckSaveButton()
    End Sub
    Private Sub Save_InterfaceAssignments(FileName As String)
        LoadStrutureFromForm()
        ' Opens the file in append mode. The folder is cleared before each save, so the file
        ' normally starts out empty.
        Dim Writer As New StreamWriter(FileName, True)
        Writer.WriteLine(SerializeInterfaceAssignments)
        Writer.Close()
    End Sub
    Private Sub UserControl_Settings_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
    Private Sub btn_Save_InterfaceSettings_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        Dim DirectoryName As String = _SavePath & "Interface" & _InterfaceNumber
        If Directory.Exists(DirectoryName) Then
            For Each _File As String In Directory.GetFiles(DirectoryName)
                If Not Path.GetFileName(_File) = "GameDash_Interface" & _InterfaceNumber & "_LastUsed.cfg" Then
                    File.Delete(_File)
                End If
            Next
        End If
        ' Creates the folder on the first save and does nothing if it already exists.
        Directory.CreateDirectory(DirectoryName)
        Save_InterfaceAssignments(_SavePath & "Interface" & _InterfaceNumber & "\" & "GameDash_Interface" & _InterfaceNumber & "_" & GameDashPlugin._InterfaceName.Replace(" ", "") & ".cfg")
        ' Reading the file back means _InterfaceSettings holds the parsed copy, so a save that
        ' fails to round-trip throws here before the message appears.
        Dim _Reader As New IO.StreamReader(_SavePath & "Interface" & _InterfaceNumber & "\" & "GameDash_Interface" & _InterfaceNumber & "_" & GameDashPlugin._InterfaceName.Replace(" ", "") & ".cfg")
        Dim _Data As String = _Reader.ReadToEnd
        _Reader.Close()
        _InterfaceSettings = DeSerializeInterfaceAssignments(_Data)
        MsgBox("Settings Saved!", MsgBoxStyle.Information, "Interface" & _InterfaceNumber)
    End Sub
    Public Sub LoadSavedSettings(FilePath As String)
        If File.Exists(FilePath) Then
            Try
                Dim _Reader As New IO.StreamReader(FilePath)
                Dim _Data As String = _Reader.ReadToEnd
                _Reader.Close()
                _InterfaceSettings = DeSerializeInterfaceAssignments(_Data)
                LoadFormFromStructure()
                ' On success this skips the reset below. A read or parse error falls through to
                ' it.
                Exit Sub
            Catch ex As Exception

            End Try
        End If
        ResetSettingsWindow()
    End Sub
    Private Sub btn_Reset_Click(sender As Object, e As EventArgs)
        ResetSettingsWindow()
    End Sub
    Private Sub ResetSettingsWindow()
        ClearSettingsWindow()
        ' The cleared form is copied into the structure, so _ShowOutput becomes False.
        ' CheckSaveButton then disables Save and removes the saved files.
        LoadStrutureFromForm()
        CheckSaveButton()
    End Sub
    Private Function SerializeInterfaceAssignments() As String
        Dim Writer As New StringWriter()
        Dim s As New XmlSerializer(GetType(GameDashPlugin.InterfaceAssignments))
        s.Serialize(Writer, _InterfaceSettings)
        Dim x As String = Writer.ToString
        Writer.Close()
        Return x
    End Function
    ''' <summary>
    ''' Declared without a return type, so it returns Object and the caller's assignment converts
    ''' it.
    ''' </summary>
    Private Function DeSerializeInterfaceAssignments(InputString As String)
        Dim s As New XmlSerializer(GetType(GameDashPlugin.InterfaceAssignments))
        Dim Reader As New StringReader(InputString)
        Dim x As GameDashPlugin.InterfaceAssignments = s.Deserialize(Reader)
        Reader.Close()
        Return x
    End Function

    Private Sub btn_ShowVirtualWindow_Click(sender As Object, e As EventArgs) Handles btn_ShowVirtualWindow.Click
        VirtualWindow.Show()
        ' Forces full opacity every time the window is shown.
        VirtualWindow.Opacity = 1
        VirtualWindow.BringToFront()
    End Sub
End Class
