Public Class FRM_About

    Private Sub FRM_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' "MSG" holds the Version and Copyright captions, "ABOUT" the window title.
        language_change(FRM_Main.language, "MSG")
        language_change(FRM_Main.language, "ABOUT")
        Lbl_Version.Text = My.Application.Info.Version.ToString
        Lbl_Copyright.Text = My.Application.Info.Copyright
        Txt_Disclaimer.Text = disclaimer(FRM_Main.language)
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Me.Close()
    End Sub

    Private Sub FRM_About_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs however the window is closed, by the OK button or otherwise, so the main form is
        ' enabled again each time.
        FRM_Main.Enabled = True
    End Sub
End Class
