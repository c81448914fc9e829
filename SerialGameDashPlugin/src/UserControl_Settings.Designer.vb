<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControl_Settings
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grb_NETOutput1 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cb_StopBits_SER = New System.Windows.Forms.ComboBox()
        Me.cb_Parity_SER = New System.Windows.Forms.ComboBox()
        Me.cb_DataBits_SER = New System.Windows.Forms.ComboBox()
        Me.cb_BPS_SER = New System.Windows.Forms.ComboBox()
        Me.cb_ComPort_SER = New System.Windows.Forms.ComboBox()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.grb_NETOutput1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grb_NETOutput1
        '
        Me.grb_NETOutput1.BackColor = System.Drawing.Color.Transparent
        Me.grb_NETOutput1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.grb_NETOutput1.Controls.Add(Me.Label20)
        Me.grb_NETOutput1.Controls.Add(Me.Label19)
        Me.grb_NETOutput1.Controls.Add(Me.Label18)
        Me.grb_NETOutput1.Controls.Add(Me.Label17)
        Me.grb_NETOutput1.Controls.Add(Me.Label16)
        Me.grb_NETOutput1.Controls.Add(Me.cb_StopBits_SER)
        Me.grb_NETOutput1.Controls.Add(Me.cb_Parity_SER)
        Me.grb_NETOutput1.Controls.Add(Me.cb_DataBits_SER)
        Me.grb_NETOutput1.Controls.Add(Me.cb_BPS_SER)
        Me.grb_NETOutput1.Controls.Add(Me.cb_ComPort_SER)
        Me.grb_NETOutput1.Controls.Add(Me.btn_Save)
        Me.grb_NETOutput1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.grb_NETOutput1.ForeColor = System.Drawing.SystemColors.Control
        Me.grb_NETOutput1.Location = New System.Drawing.Point(0, 0)
        Me.grb_NETOutput1.Name = "grb_NETOutput1"
        Me.grb_NETOutput1.Size = New System.Drawing.Size(523, 90)
        Me.grb_NETOutput1.TabIndex = 273
        Me.grb_NETOutput1.TabStop = False
        Me.grb_NETOutput1.Text = "Serial Output"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(418, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 24)
        Me.Label20.TabIndex = 305
        Me.Label20.Text = "Stop Bits"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(325, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(85, 24)
        Me.Label19.TabIndex = 304
        Me.Label19.Text = "Parity"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(257, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 24)
        Me.Label18.TabIndex = 303
        Me.Label18.Text = "Data Bits"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(180, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(78, 24)
        Me.Label17.TabIndex = 302
        Me.Label17.Text = "BitsPerSec"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(101, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 24)
        Me.Label16.TabIndex = 301
        Me.Label16.Text = "ComPort"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cb_StopBits_SER
        '
        Me.cb_StopBits_SER.BackColor = System.Drawing.SystemColors.Window
        Me.cb_StopBits_SER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_StopBits_SER.FormattingEnabled = True
        Me.cb_StopBits_SER.Items.AddRange(New Object() {"-", "1", "1.5 ", "2"})
        Me.cb_StopBits_SER.Location = New System.Drawing.Point(418, 42)
        Me.cb_StopBits_SER.MaxDropDownItems = 25
        Me.cb_StopBits_SER.Name = "cb_StopBits_SER"
        Me.cb_StopBits_SER.Size = New System.Drawing.Size(85, 21)
        Me.cb_StopBits_SER.TabIndex = 300
        Me.cb_StopBits_SER.TabStop = False
        '
        'cb_Parity_SER
        '
        Me.cb_Parity_SER.AutoCompleteCustomSource.AddRange(New String() {"Even", "Odd", "None", "Mark", "Space"})
        Me.cb_Parity_SER.BackColor = System.Drawing.SystemColors.Window
        Me.cb_Parity_SER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Parity_SER.FormattingEnabled = True
        Me.cb_Parity_SER.Items.AddRange(New Object() {"-", "Even", "Odd", "None", "Mark", "Space"})
        Me.cb_Parity_SER.Location = New System.Drawing.Point(325, 42)
        Me.cb_Parity_SER.MaxDropDownItems = 25
        Me.cb_Parity_SER.Name = "cb_Parity_SER"
        Me.cb_Parity_SER.Size = New System.Drawing.Size(85, 21)
        Me.cb_Parity_SER.TabIndex = 299
        Me.cb_Parity_SER.TabStop = False
        '
        'cb_DataBits_SER
        '
        Me.cb_DataBits_SER.AutoCompleteCustomSource.AddRange(New String() {"4", "5", "6", "7", "8"})
        Me.cb_DataBits_SER.BackColor = System.Drawing.SystemColors.Window
        Me.cb_DataBits_SER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_DataBits_SER.FormattingEnabled = True
        Me.cb_DataBits_SER.Items.AddRange(New Object() {"-", "7", "8"})
        Me.cb_DataBits_SER.Location = New System.Drawing.Point(266, 42)
        Me.cb_DataBits_SER.MaxDropDownItems = 25
        Me.cb_DataBits_SER.Name = "cb_DataBits_SER"
        Me.cb_DataBits_SER.Size = New System.Drawing.Size(51, 21)
        Me.cb_DataBits_SER.TabIndex = 298
        Me.cb_DataBits_SER.TabStop = False
        '
        'cb_BPS_SER
        '
        Me.cb_BPS_SER.BackColor = System.Drawing.SystemColors.Window
        Me.cb_BPS_SER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_BPS_SER.FormattingEnabled = True
        Me.cb_BPS_SER.Items.AddRange(New Object() {"-", "9600", "14400", "19200", "28800", "31250", "38400", "57600", "115200", "230400", "250000 ", "460800", "500000 ", "921600"})
        Me.cb_BPS_SER.Location = New System.Drawing.Point(180, 42)
        Me.cb_BPS_SER.MaxDropDownItems = 25
        Me.cb_BPS_SER.Name = "cb_BPS_SER"
        Me.cb_BPS_SER.Size = New System.Drawing.Size(78, 21)
        Me.cb_BPS_SER.TabIndex = 297
        Me.cb_BPS_SER.TabStop = False
        '
        'cb_ComPort_SER
        '
        Me.cb_ComPort_SER.BackColor = System.Drawing.SystemColors.Window
        Me.cb_ComPort_SER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_ComPort_SER.FormattingEnabled = True
        Me.cb_ComPort_SER.Items.AddRange(New Object() {"-"})
        Me.cb_ComPort_SER.Location = New System.Drawing.Point(101, 42)
        Me.cb_ComPort_SER.MaxDropDownItems = 25
        Me.cb_ComPort_SER.Name = "cb_ComPort_SER"
        Me.cb_ComPort_SER.Size = New System.Drawing.Size(71, 21)
        Me.cb_ComPort_SER.TabIndex = 296
        Me.cb_ComPort_SER.TabStop = False
        '
        'btn_Save
        '
        Me.btn_Save.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_Save.Enabled = False
        Me.btn_Save.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btn_Save.ForeColor = System.Drawing.Color.Black
        Me.btn_Save.Location = New System.Drawing.Point(21, 28)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(60, 35)
        Me.btn_Save.TabIndex = 295
        Me.btn_Save.Text = "Save"
        Me.btn_Save.UseVisualStyleBackColor = False
        '
        'UserControl_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.grb_NETOutput1)
        Me.Name = "UserControl_Settings"
        Me.Size = New System.Drawing.Size(523, 90)
        Me.grb_NETOutput1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grb_NETOutput1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cb_StopBits_SER As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Parity_SER As System.Windows.Forms.ComboBox
    Friend WithEvents cb_DataBits_SER As System.Windows.Forms.ComboBox
    Friend WithEvents cb_BPS_SER As System.Windows.Forms.ComboBox
    Friend WithEvents cb_ComPort_SER As System.Windows.Forms.ComboBox

End Class
