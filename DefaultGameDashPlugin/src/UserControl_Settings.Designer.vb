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
        Me.SuspendLayout()
        '
        'grb_NETOutput1
        '
        Me.grb_NETOutput1.BackColor = System.Drawing.Color.Transparent
        Me.grb_NETOutput1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.grb_NETOutput1.ForeColor = System.Drawing.SystemColors.Control
        Me.grb_NETOutput1.Location = New System.Drawing.Point(0, 0)
        Me.grb_NETOutput1.Name = "grb_NETOutput1"
        Me.grb_NETOutput1.Size = New System.Drawing.Size(523, 90)
        Me.grb_NETOutput1.TabIndex = 0
        Me.grb_NETOutput1.TabStop = False
        Me.grb_NETOutput1.Text = "Default Output"
        '
        'UserControl_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.grb_NETOutput1)
        Me.Name = "UserControl_Settings"
        Me.Size = New System.Drawing.Size(523, 90)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grb_NETOutput1 As System.Windows.Forms.GroupBox

End Class
