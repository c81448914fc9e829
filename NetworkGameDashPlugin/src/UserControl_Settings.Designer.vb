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
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.Label230 = New System.Windows.Forms.Label()
        Me.Label229 = New System.Windows.Forms.Label()
        Me.txt_Port = New System.Windows.Forms.TextBox()
        Me.txt_IPAddress4 = New System.Windows.Forms.TextBox()
        Me.txt_IPAddress3 = New System.Windows.Forms.TextBox()
        Me.txt_IPAddress2 = New System.Windows.Forms.TextBox()
        Me.txt_IPAddress1 = New System.Windows.Forms.TextBox()
        Me.grb_NETOutput1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grb_NETOutput1
        '
        Me.grb_NETOutput1.BackColor = System.Drawing.Color.Transparent
        Me.grb_NETOutput1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.grb_NETOutput1.Controls.Add(Me.btn_Save)
        Me.grb_NETOutput1.Controls.Add(Me.Label230)
        Me.grb_NETOutput1.Controls.Add(Me.Label229)
        Me.grb_NETOutput1.Controls.Add(Me.txt_Port)
        Me.grb_NETOutput1.Controls.Add(Me.txt_IPAddress4)
        Me.grb_NETOutput1.Controls.Add(Me.txt_IPAddress3)
        Me.grb_NETOutput1.Controls.Add(Me.txt_IPAddress2)
        Me.grb_NETOutput1.Controls.Add(Me.txt_IPAddress1)
        Me.grb_NETOutput1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.grb_NETOutput1.ForeColor = System.Drawing.SystemColors.Control
        Me.grb_NETOutput1.Location = New System.Drawing.Point(0, 0)
        Me.grb_NETOutput1.Name = "grb_NETOutput1"
        Me.grb_NETOutput1.Size = New System.Drawing.Size(523, 90)
        Me.grb_NETOutput1.TabIndex = 273
        Me.grb_NETOutput1.TabStop = False
        Me.grb_NETOutput1.Text = "Network Output"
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
        'Label230
        '
        Me.Label230.BackColor = System.Drawing.Color.Transparent
        Me.Label230.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label230.Location = New System.Drawing.Point(382, 28)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(36, 24)
        Me.Label230.TabIndex = 294
        Me.Label230.Text = "Port"
        Me.Label230.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label229
        '
        Me.Label229.BackColor = System.Drawing.Color.Transparent
        Me.Label229.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label229.Location = New System.Drawing.Point(97, 28)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(75, 24)
        Me.Label229.TabIndex = 293
        Me.Label229.Text = "IP Address"
        Me.Label229.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txt_Port
        '
        Me.txt_Port.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txt_Port.Location = New System.Drawing.Point(423, 36)
        Me.txt_Port.Name = "txt_Port"
        Me.txt_Port.Size = New System.Drawing.Size(63, 20)
        Me.txt_Port.TabIndex = 292
        '
        'txt_IPAddress4
        '
        Me.txt_IPAddress4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txt_IPAddress4.Location = New System.Drawing.Point(334, 37)
        Me.txt_IPAddress4.Name = "txt_IPAddress4"
        Me.txt_IPAddress4.Size = New System.Drawing.Size(41, 20)
        Me.txt_IPAddress4.TabIndex = 291
        '
        'txt_IPAddress3
        '
        Me.txt_IPAddress3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txt_IPAddress3.Location = New System.Drawing.Point(282, 37)
        Me.txt_IPAddress3.Name = "txt_IPAddress3"
        Me.txt_IPAddress3.Size = New System.Drawing.Size(41, 20)
        Me.txt_IPAddress3.TabIndex = 290
        '
        'txt_IPAddress2
        '
        Me.txt_IPAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txt_IPAddress2.Location = New System.Drawing.Point(230, 37)
        Me.txt_IPAddress2.Name = "txt_IPAddress2"
        Me.txt_IPAddress2.Size = New System.Drawing.Size(41, 20)
        Me.txt_IPAddress2.TabIndex = 289
        '
        'txt_IPAddress1
        '
        Me.txt_IPAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txt_IPAddress1.Location = New System.Drawing.Point(178, 37)
        Me.txt_IPAddress1.Name = "txt_IPAddress1"
        Me.txt_IPAddress1.Size = New System.Drawing.Size(41, 20)
        Me.txt_IPAddress1.TabIndex = 288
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
        Me.grb_NETOutput1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grb_NETOutput1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents Label230 As System.Windows.Forms.Label
    Friend WithEvents Label229 As System.Windows.Forms.Label
    Friend WithEvents txt_Port As System.Windows.Forms.TextBox
    Friend WithEvents txt_IPAddress4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_IPAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_IPAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_IPAddress1 As System.Windows.Forms.TextBox

End Class
