' Edits, saves and reloads the address and port settings for one numbered interface, keeping them
' in _InterfaceSettings and on disk as XML. Keystrokes are filtered to digits, and each text
' change is range-checked before the Save button state is recomputed. Save copies the boxes into
' the structure, rewrites the interface folder's settings file, then reads it back into
' _InterfaceSettings. LoadSavedSettings goes the other way, from file to structure to boxes, and
' falls back to a blank form when the file is missing or unreadable.
Imports System.IO

Public Class UserControl_Settings

    ''' <summary>
    ''' Ends in a backslash so that appending "Interface" and the number gives the per-interface
    ''' folder, e.g. ...\GameDash\Interface2.
    ''' </summary>
    Private _SavePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GameDash\"

    Public _InterfaceSettings As New GameDashPlugin.InterfaceAssignments
    ''' <summary>
    ''' Part of every folder and file name built below, so it must be set before Save or a load path
    ''' is built; left unset it is 0 and gives "Interface0".
    ''' </summary>
    Public _InterfaceNumber As Integer                 'Interface Number for matrix "Interface" + UserControlNumber.ToString

    ''' <summary>
    ''' Each Text assignment raises that box's TextChanged handler, so loaded values go through the
    ''' same range check and the Save button state is recomputed.
    ''' </summary>
    Private Sub LoadFormFromStructure()

        txt_IPAddress1.Text = _InterfaceSettings._IPAddress1
        txt_IPAddress2.Text = _InterfaceSettings._IPAddress2
        txt_IPAddress3.Text = _InterfaceSettings._IPAddress3
        txt_IPAddress4.Text = _InterfaceSettings._IPAddress4
        txt_Port.Text = _InterfaceSettings._Port

    End Sub
    ''' <summary>
    ''' Serialization reads the structure, not the boxes, so this must run before every write;
    ''' ResetSettingsWindow also uses it to blank the structure after clearing.
    ''' </summary>
    Public Sub LoadStrutureFromForm()

        _InterfaceSettings._IPAddress1 = txt_IPAddress1.Text
        _InterfaceSettings._IPAddress2 = txt_IPAddress2.Text
        _InterfaceSettings._IPAddress3 = txt_IPAddress3.Text
        _InterfaceSettings._IPAddress4 = txt_IPAddress4.Text
        _InterfaceSettings._Port = txt_Port.Text

    End Sub
    ''' <summary>
    ''' Clearing raises TextChanged; CInt("") throws there, the handler sets the text to "" again
    ''' and Save ends up disabled.
    ''' </summary>
    Public Sub ClearSettingsWindow()

        txt_IPAddress1.Text = ""
        txt_IPAddress2.Text = ""
        txt_IPAddress3.Text = ""
        txt_IPAddress4.Text = ""
        txt_Port.Text = ""

    End Sub
    Public Sub CheckSaveButton()

        Try
            ' All five boxes must be non-empty to enable Save; any empty one disables it.
            If Not txt_IPAddress1.Text = "" And Not txt_IPAddress2.Text = "" And Not txt_IPAddress3.Text = "" And Not txt_IPAddress4.Text = "" And Not txt_Port.Text = "" Then
                btn_Save.Enabled = True
            Else
                btn_Save.Enabled = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Digits pass through with Handled left False, space is swallowed, and other printable
    ''' characters are swallowed too; codes below 32, such as backspace (8) and Ctrl+V (22), are let
    ''' through, so pasted text still needs the TextChanged check.
    ''' </summary>
    Private Sub txt_IPAddress1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_IPAddress1.KeyPress
        ' Numbers only
        Select Case e.KeyChar
            ' Empty case body: digits are accepted.
            Case Chr(Keys.D0) To Chr(Keys.D9)                    ' Chr(Keys.D0) to Chr(Keys.D9) are ASCII values 48 to 57 (8 is backspace)
            Case Chr(Keys.Space)                                 ' Space not allowed
                e.Handled = True
            Case Else
                ' Space (32) was already caught above, so only codes under 32 get past this test.
                If AscW(e.KeyChar) > Keys.Space Then   ' Ignore control keys
                    e.Handled = True
                End If
        End Select
    End Sub
    Private Sub txt_IPAddress2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_IPAddress2.KeyPress
        ' Numbers only
        Select Case e.KeyChar
            Case Chr(Keys.D0) To Chr(Keys.D9)                    ' Chr(Keys.D0) to Chr(Keys.D9) are ASCII values 48 to 57 (8 is backspace)
            Case Chr(Keys.Space)                                 ' Space not allowed
                e.Handled = True
            Case Else
                If AscW(e.KeyChar) > Keys.Space Then   ' Ignore control keys
                    e.Handled = True
                End If
        End Select
    End Sub
    Private Sub txt_IPAddress3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_IPAddress3.KeyPress
        ' Numbers only
        Select Case e.KeyChar
            Case Chr(Keys.D0) To Chr(Keys.D9)                    ' Chr(Keys.D0) to Chr(Keys.D9) are ASCII values 48 to 57 (8 is backspace)
            Case Chr(Keys.Space)                                 ' Space not allowed
                e.Handled = True
            Case Else
                If AscW(e.KeyChar) > Keys.Space Then   ' Ignore control keys
                    e.Handled = True
                End If
        End Select
    End Sub
    Private Sub txt_IPAddress4_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_IPAddress4.KeyPress
        ' Numbers only
        Select Case e.KeyChar
            Case Chr(Keys.D0) To Chr(Keys.D9)                    ' Chr(Keys.D0) to Chr(Keys.D9) are ASCII values 48 to 57 (8 is backspace)
            Case Chr(Keys.Space)                                 ' Space not allowed
                e.Handled = True
            Case Else
                If AscW(e.KeyChar) > Keys.Space Then   ' Ignore control keys
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' CInt parses the box; a value over 255 drops the last character, e.g. typing 6 after "25"
    ''' gives "256" and then "25". That assignment raises this handler again, so a pasted "2560"
    ''' shrinks to "256" and then to "25". Empty or non-numeric text makes CInt throw, and the catch
    ''' blanks the box.
    ''' </summary>
    Private Sub txt_IPAddress1_TextChanged(sender As Object, e As System.EventArgs) Handles txt_IPAddress1.TextChanged
        Try
            If CInt(txt_IPAddress1.Text) > 255 Then
                txt_IPAddress1.Text = Mid(txt_IPAddress1.Text, 1, txt_IPAddress1.Text.Length - 1)
                ' Assigning Text moves the caret to the start; without this the next digit would
                ' be typed in front of the others.
                txt_IPAddress1.SelectionStart = txt_IPAddress1.Text.Length
            End If
        Catch ex As Exception
            txt_IPAddress1.Text = ""
        End Try
        CheckSaveButton()
    End Sub
    ''' <summary>
    ''' Same clamp as the first octet box.
    ''' </summary>
    Private Sub txt_IPAddress2_TextChanged(sender As Object, e As System.EventArgs) Handles txt_IPAddress2.TextChanged
        Try
            If CInt(txt_IPAddress2.Text) > 255 Then
                txt_IPAddress2.Text = Mid(txt_IPAddress2.Text, 1, txt_IPAddress2.Text.Length - 1)
                txt_IPAddress2.SelectionStart = txt_IPAddress2.Text.Length
            End If
        Catch ex As Exception
            txt_IPAddress2.Text = ""
        End Try
        CheckSaveButton()
    End Sub
    ''' <summary>
    ''' Same clamp as the first octet box.
    ''' </summary>
    Private Sub txt_IPAddress3_TextChanged(sender As Object, e As System.EventArgs) Handles txt_IPAddress3.TextChanged
        Try
            If CInt(txt_IPAddress3.Text) > 255 Then
                txt_IPAddress3.Text = Mid(txt_IPAddress3.Text, 1, txt_IPAddress3.Text.Length - 1)
                txt_IPAddress3.SelectionStart = txt_IPAddress3.Text.Length
            End If
        Catch ex As Exception
            txt_IPAddress3.Text = ""
        End Try
        CheckSaveButton()
    End Sub
    ''' <summary>
    ''' Same clamp as the first octet box.
    ''' </summary>
    Private Sub txt_IPAddress4_TextChanged(sender As Object, e As System.EventArgs) Handles txt_IPAddress4.TextChanged
        Try
            If CInt(txt_IPAddress4.Text) > 255 Then
                txt_IPAddress4.Text = Mid(txt_IPAddress4.Text, 1, txt_IPAddress4.Text.Length - 1)
                txt_IPAddress4.SelectionStart = txt_IPAddress4.Text.Length
            End If
        Catch ex As Exception
            txt_IPAddress4.Text = ""
        End Try
        CheckSaveButton()
    End Sub

    Private Sub txt_Port_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Port.KeyPress
        ' Numbers only
        Select Case e.KeyChar
            Case Chr(Keys.D0) To Chr(Keys.D9)                    ' Chr(Keys.D0) to Chr(Keys.D9) are ASCII values 48 to 57 (8 is backspace)
            Case Chr(Keys.Space)                                 ' Space not allowed
                e.Handled = True
            Case Else
                If AscW(e.KeyChar) > Keys.Space Then   ' Ignore control keys
                    e.Handled = True
                End If
        End Select
    End Sub
    Private Sub txt_Port_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Port.TextChanged
        Try
            ' Same trimming against the port limit: "65536" becomes "6553".
            If CInt(txt_Port.Text) > 65535 Then
                txt_Port.Text = Mid(txt_Port.Text, 1, txt_Port.Text.Length - 1)
                txt_Port.SelectionStart = txt_Port.Text.Length
            End If
        Catch ex As Exception
            txt_Port.Text = ""
        End Try
        CheckSaveButton()
    End Sub

    ''' <summary>
    ''' Refreshes the structure from the boxes first, so the file always matches what is on screen,
    ''' then writes the XML followed by a line break.
    ''' </summary>
    Private Sub Save_InterfaceAssignments(ByVal FileName As String)

        LoadStrutureFromForm()
        ' Append mode relies on the Save click deleting the old Network file first; otherwise a
        ' second XML document would follow the first and the read-back in the Save click would fail.
        Dim sw As New StreamWriter(FileName, True)
        sw.WriteLine(SerializeInterfaceAssignments)
        sw.Close()

    End Sub

    Private Sub UserControl_Settings_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Clears the interface folder, writes the settings file, then reloads it, so
    ''' _InterfaceSettings becomes the object read back from disk rather than the one built from the
    ''' form.
    ''' </summary>
    Private Sub btn_Save_InterfaceSettings_Click(sender As System.Object, e As System.EventArgs) Handles btn_Save.Click

        Dim filecontents As String                                       'File Input contents

        Dim InterfaceDir As String = _SavePath & "Interface" & _InterfaceNumber
        If Directory.Exists(InterfaceDir) Then
            ' Deletes every file except the LastUsed cfg, so a file left under an earlier
            ' interface name is removed and the append below starts on an empty file.
            For Each fi As String In Directory.GetFiles(InterfaceDir)
                ' Plain string equality, so a file name that differs from this one only in letter
                ' case is deleted too.
                If Not Path.GetFileName(fi) = "GameDash_" & "Interface" & _InterfaceNumber & "_LastUsed.cfg" Then
                    File.Delete(fi)
                End If
            Next
        End If
        ' Creates the folder on first save and does nothing if it already exists.
        Directory.CreateDirectory(InterfaceDir)

        ' Spaces are stripped from the interface name, e.g. number 2 with name "My Rig" gives
        ' Interface2\GameDash_Interface2_MyRig.cfg; the read below builds the same path and must
        ' stay in step with it.
        Save_InterfaceAssignments(_SavePath & "Interface" & _InterfaceNumber & "\" & "GameDash_" & "Interface" & _InterfaceNumber & "_" & GameDashPlugin._InterfaceName.Replace(" ", "") & ".cfg")                      'Save Interface Settings

        Dim sr As New IO.StreamReader(_SavePath & "Interface" & _InterfaceNumber & "\" & "GameDash_" & "Interface" & _InterfaceNumber & "_" & GameDashPlugin._InterfaceName.Replace(" ", "") & ".cfg")
        filecontents = sr.ReadToEnd
        sr.Close()

        _InterfaceSettings = DeSerializeInterfaceAssignments(filecontents)

        MsgBox("Settings Saved!", MsgBoxStyle.Information, "Interface" & _InterfaceNumber)

    End Sub

    ''' <summary>
    ''' A missing file, or any failure while reading or deserializing, leaves blank boxes, a blank
    ''' structure and a disabled Save button.
    ''' </summary>
    Public Sub LoadSavedSettings(ByVal FilePath As String)

        If Not File.Exists(FilePath) Then
            ResetSettingsWindow()
        Else
            Try
                Dim sr As New IO.StreamReader(FilePath)     ' Open settings input file
                Dim filecontents As String = sr.ReadToEnd
                sr.Close()

                _InterfaceSettings = DeSerializeInterfaceAssignments(filecontents)

                LoadFormFromStructure()
            Catch ex As Exception
                ResetSettingsWindow()
            End Try
        End If

    End Sub

    Private Sub btn_Reset_Click(sender As System.Object, e As System.EventArgs)
        ResetSettingsWindow()
    End Sub
    ''' <summary>
    ''' Order matters: the boxes are cleared before the structure copies their now-empty text. The
    ''' explicit CheckSaveButton covers the case where every box was already empty and no
    ''' TextChanged fired.
    ''' </summary>
    Private Sub ResetSettingsWindow()

        ClearSettingsWindow()
        LoadStrutureFromForm()
        CheckSaveButton()

    End Sub

#Region "XML Serializing"

    ''' <summary>
    ''' Serializes _InterfaceSettings with XmlSerializer into an in-memory string; the text boxes
    ''' are not read here.
    ''' </summary>
    Private Function SerializeInterfaceAssignments() As String
        Dim sw As New StringWriter
        Dim x As New Xml.Serialization.XmlSerializer(GetType(GameDashPlugin.InterfaceAssignments))
        x.Serialize(sw, _InterfaceSettings)
        SerializeInterfaceAssignments = sw.ToString
        sw.Close()
    End Function
    ''' <summary>
    ''' Declared as Object but always returns an InterfaceAssignments. DTDs are prohibited and the
    ''' resolver is cleared, so a DTD in the input raises an error and no external resources are
    ''' fetched; malformed XML throws from Deserialize.
    ''' </summary>
    Private Function DeSerializeInterfaceAssignments(ByVal InputString As String) As Object
        Dim x As New Xml.Serialization.XmlSerializer(GetType(GameDashPlugin.InterfaceAssignments))
        Dim sr As New StringReader(InputString)
        Dim xs As New Xml.XmlReaderSettings
        xs.DtdProcessing = Xml.DtdProcessing.Prohibit
        xs.XmlResolver = Nothing
        Dim xr As Xml.XmlReader = Xml.XmlReader.Create(sr, xs)
        DeSerializeInterfaceAssignments = DirectCast(x.Deserialize(xr), GameDashPlugin.InterfaceAssignments)
        xr.Close()
        sr.Close()
    End Function

#End Region

End Class
