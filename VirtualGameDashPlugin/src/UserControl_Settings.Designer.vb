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
        Me.chk_EnableVirtualOutput = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_ShowVirtualWindow = New System.Windows.Forms.Button()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.grb_NETOutput1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grb_NETOutput1
        '
        Me.grb_NETOutput1.BackColor = System.Drawing.Color.Transparent
        Me.grb_NETOutput1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.grb_NETOutput1.Controls.Add(Me.chk_EnableVirtualOutput)
        Me.grb_NETOutput1.Controls.Add(Me.Label1)
        Me.grb_NETOutput1.Controls.Add(Me.btn_ShowVirtualWindow)
        Me.grb_NETOutput1.Controls.Add(Me.btn_Save)
        Me.grb_NETOutput1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.grb_NETOutput1.ForeColor = System.Drawing.SystemColors.Control
        Me.grb_NETOutput1.Location = New System.Drawing.Point(0, 0)
        Me.grb_NETOutput1.MaximumSize = New System.Drawing.Size(523, 90)
        Me.grb_NETOutput1.MinimumSize = New System.Drawing.Size(523, 90)
        Me.grb_NETOutput1.Name = "grb_NETOutput1"
        Me.grb_NETOutput1.Size = New System.Drawing.Size(523, 90)
        Me.grb_NETOutput1.TabIndex = 273
        Me.grb_NETOutput1.TabStop = False
        Me.grb_NETOutput1.Text = "Virtual Output"
        '
        'chk_EnableVirtualOutput
        '
        Me.chk_EnableVirtualOutput.AutoSize = True
        Me.chk_EnableVirtualOutput.Location = New System.Drawing.Point(332, 41)
        Me.chk_EnableVirtualOutput.Name = "chk_EnableVirtualOutput"
        Me.chk_EnableVirtualOutput.Size = New System.Drawing.Size(15, 14)
        Me.chk_EnableVirtualOutput.TabIndex = 296
        Me.chk_EnableVirtualOutput.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(95, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(231, 25)
        Me.Label1.TabIndex = 298
        Me.Label1.Text = "Show Virtual Window on Game Launch"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btn_ShowVirtualWindow
        '
        Me.btn_ShowVirtualWindow.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ShowVirtualWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btn_ShowVirtualWindow.ForeColor = System.Drawing.Color.Black
        Me.btn_ShowVirtualWindow.Location = New System.Drawing.Point(366, 34)
        Me.btn_ShowVirtualWindow.Name = "btn_ShowVirtualWindow"
        Me.btn_ShowVirtualWindow.Size = New System.Drawing.Size(139, 23)
        Me.btn_ShowVirtualWindow.TabIndex = 297
        Me.btn_ShowVirtualWindow.Text = "Show Virtual Window"
        Me.btn_ShowVirtualWindow.UseVisualStyleBackColor = False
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
        Me.grb_NETOutput1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grb_NETOutput1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents chk_EnableVirtualOutput As System.Windows.Forms.CheckBox
    Friend WithEvents btn_ShowVirtualWindow As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
