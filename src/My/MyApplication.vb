Namespace My
    ' The program's own part of My.Application: FRM_Main is the form it starts with.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.OPM150.FRM_Main
        End Sub
    End Class
End Namespace
