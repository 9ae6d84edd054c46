<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Dialog
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DLG_txt = New System.Windows.Forms.Label
        Me.Btn_OK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'DLG_txt
        '
        Me.DLG_txt.Location = New System.Drawing.Point(12, 12)
        Me.DLG_txt.Name = "DLG_txt"
        Me.DLG_txt.Size = New System.Drawing.Size(330, 80)
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(130, 100)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(95, 26)
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'FRM_Dialog
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 138)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.DLG_txt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FRM_Dialog"
        Me.Text = "OPM150"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DLG_txt As System.Windows.Forms.Label
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
End Class
