<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_VirtualOutput
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.lbl_Output = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_Output
        '
        Me.lbl_Output.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Output.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_Output.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Output.Name = "lbl_Output"
        Me.lbl_Output.Size = New System.Drawing.Size(400, 100)
        Me.lbl_Output.TabIndex = 0
        Me.lbl_Output.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_VirtualOutput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 100)
        Me.Controls.Add(Me.lbl_Output)
        Me.Name = "frm_VirtualOutput"
        Me.Text = "Virtual Output"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Output As System.Windows.Forms.Label

End Class
