Partial Class FRM_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents RepeatModeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StopToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClearGraphToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TZAInfoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WavelengthToolStripLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents WavelengthToolStripTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents WavelengthUnitToolStripLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GraphToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DisplayToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbl_powerdisplay As System.Windows.Forms.Label
    Friend WithEvents AutogainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents zg1 As ZedGraph.ZedGraphControl
    Friend WithEvents ScrollModeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ScrollModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SamplingPeriodToolStripLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Filter1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter3ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter4ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Filter5ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SamplingPeriodToolStripTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents SamplingPeriodUnitToolStripLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents AveragingToolStripButton As System.Windows.Forms.ToolStripButton
End Class
