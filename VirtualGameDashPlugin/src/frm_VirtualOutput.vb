Public Class frm_VirtualOutput

    Private Sub frm_VirtualOutput_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The close box only hides the window, so "Show Virtual Window" can show it again; it sets
        ' Opacity back to 1.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Opacity = 0
            Me.Hide()
        End If
    End Sub

End Class
