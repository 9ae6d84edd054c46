Public Class FRM_Dialog

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Me.Close()
    End Sub

    Private Sub FRM_Dialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' ERROR_Messages disabled the main window while the message is shown.
        FRM_Main.Enabled = True
    End Sub
End Class
