<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_MScale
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_MScale))
        Me.Lbl_Min = New System.Windows.Forms.Label
        Me.Lbl_Max = New System.Windows.Forms.Label
        Me.Txt_MScale_Min = New System.Windows.Forms.TextBox
        Me.Txt_MScale_Max = New System.Windows.Forms.TextBox
        Me.Combo_MScale = New System.Windows.Forms.ComboBox
        Me.Btn_OK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Lbl_Min
        '
        Me.Lbl_Min.AutoSize = True
        Me.Lbl_Min.Location = New System.Drawing.Point(11, 21)
        Me.Lbl_Min.Name = "Lbl_Min"
        Me.Lbl_Min.Size = New System.Drawing.Size(24, 13)
        Me.Lbl_Min.TabIndex = 0
        Me.Lbl_Min.Text = "Min"
        '
        'Lbl_Max
        '
        Me.Lbl_Max.AutoSize = True
        Me.Lbl_Max.Location = New System.Drawing.Point(11, 59)
        Me.Lbl_Max.Name = "Lbl_Max"
        Me.Lbl_Max.Size = New System.Drawing.Size(27, 13)
        Me.Lbl_Max.TabIndex = 1
        Me.Lbl_Max.Text = "Max"
        '
        'Txt_MScale_Min
        '
        Me.Txt_MScale_Min.Location = New System.Drawing.Point(55, 18)
        Me.Txt_MScale_Min.Name = "Txt_MScale_Min"
        Me.Txt_MScale_Min.Size = New System.Drawing.Size(69, 20)
        Me.Txt_MScale_Min.TabIndex = 1
        '
        'Txt_MScale_Max
        '
        Me.Txt_MScale_Max.Location = New System.Drawing.Point(55, 56)
        Me.Txt_MScale_Max.Name = "Txt_MScale_Max"
        Me.Txt_MScale_Max.Size = New System.Drawing.Size(68, 20)
        Me.Txt_MScale_Max.TabIndex = 3
        '
        'Combo_MScale
        '
        Me.Combo_MScale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_MScale.FormattingEnabled = True
        Me.Combo_MScale.Items.AddRange(New Object() {"nW", "µW", "mW"})
        Me.Combo_MScale.Location = New System.Drawing.Point(151, 17)
        Me.Combo_MScale.Name = "Combo_MScale"
        Me.Combo_MScale.Size = New System.Drawing.Size(61, 21)
        Me.Combo_MScale.TabIndex = 2
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(68, 112)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(95, 26)
        Me.Btn_OK.TabIndex = 4
        Me.Btn_OK.Text = "Finished"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'FRM_MScale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(233, 150)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Combo_MScale)
        Me.Controls.Add(Me.Txt_MScale_Max)
        Me.Controls.Add(Me.Txt_MScale_Min)
        Me.Controls.Add(Me.Lbl_Max)
        Me.Controls.Add(Me.Lbl_Min)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FRM_MScale"
        Me.Text = "Y-Axis"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Min As System.Windows.Forms.Label
    Friend WithEvents Lbl_Max As System.Windows.Forms.Label
    Friend WithEvents Txt_MScale_Min As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MScale_Max As System.Windows.Forms.TextBox
    Friend WithEvents Combo_MScale As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
End Class
