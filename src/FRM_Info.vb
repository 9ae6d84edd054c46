Public Class FRM_Info

    Private Sub FRM_Info_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        language_change(FRM_Main.language, "INFO")
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Me.Close()
    End Sub

    Private Sub FRM_Info_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Return_OPMInfo fills this instance; it is only hidden, so opening it again shows the
        ' meter's values.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
        FRM_Main.Enabled = True
    End Sub
End Class
