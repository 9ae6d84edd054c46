Partial Class FRM_Main
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_Main))
        Me.zg1 = New ZedGraph.ZedGraphControl
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ÖffnenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SpeichernToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DruckenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.KopierenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.LoggerModeToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.RepeatModeToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ScrollModeToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.StopToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ClearGraphToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.WavelengthToolStripLabel = New System.Windows.Forms.ToolStripLabel
        Me.WavelengthToolStripTextBox = New System.Windows.Forms.ToolStripTextBox
        Me.WavelengthUnitToolStripLabel = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.SamplingPeriodToolStripLabel = New System.Windows.Forms.ToolStripLabel
        Me.SamplingPeriodToolStripTextBox = New System.Windows.Forms.ToolStripTextBox
        Me.SamplingPeriodUnitToolStripLabel = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.GraphToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DisplayToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.AveragingToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ConnectionToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.FilterToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.GainToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.LevelToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernunterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SeiteEinrichtenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SeitenansichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ErfassungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EinzelsequenzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScrollModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WiederholungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VerstärkungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Stufe1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Stufe2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Stufe3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Stufe4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Stufe5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutogainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter3ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter4ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter5ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.NoFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Filter5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InhaltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TZAInfoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.lbl_powerdisplay = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'zg1
        '
        Me.zg1.EditButtons = System.Windows.Forms.MouseButtons.Left
        Me.zg1.Location = New System.Drawing.Point(3, 52)
        Me.zg1.Name = "zg1"
        Me.zg1.PanModifierKeys = System.Windows.Forms.Keys.Shift
        Me.zg1.ScrollGrace = 0
        Me.zg1.ScrollMaxX = 0
        Me.zg1.ScrollMaxY = 0
        Me.zg1.ScrollMaxY2 = 0
        Me.zg1.ScrollMinX = 0
        Me.zg1.ScrollMinY = 0
        Me.zg1.ScrollMinY2 = 0
        Me.zg1.Size = New System.Drawing.Size(652, 353)
        Me.zg1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripButton, Me.SpeichernToolStripButton, Me.DruckenToolStripButton, Me.toolStripSeparator, Me.KopierenToolStripButton, Me.toolStripSeparator1, Me.LoggerModeToolStripButton, Me.RepeatModeToolStripButton, Me.ScrollModeToolStripButton, Me.StopToolStripButton, Me.ClearGraphToolStripButton, Me.ToolStripSeparator9, Me.WavelengthToolStripLabel, Me.WavelengthToolStripTextBox, Me.WavelengthUnitToolStripLabel, Me.ToolStripSeparator12, Me.SamplingPeriodToolStripLabel, Me.SamplingPeriodToolStripTextBox, Me.SamplingPeriodUnitToolStripLabel, Me.ToolStripSeparator10, Me.GraphToolStripButton, Me.DisplayToolStripButton, Me.AveragingToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(655, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ÖffnenToolStripButton
        '
        Me.ÖffnenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ÖffnenToolStripButton.Image = CType(resources.GetObject("ÖffnenToolStripButton.Image"), System.Drawing.Image)
        Me.ÖffnenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ÖffnenToolStripButton.Name = "ÖffnenToolStripButton"
        Me.ÖffnenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ÖffnenToolStripButton.Text = "Ö&ffnen"
        '
        'SpeichernToolStripButton
        '
        Me.SpeichernToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SpeichernToolStripButton.Image = CType(resources.GetObject("SpeichernToolStripButton.Image"), System.Drawing.Image)
        Me.SpeichernToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernToolStripButton.Name = "SpeichernToolStripButton"
        Me.SpeichernToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SpeichernToolStripButton.Text = "&Speichern"
        '
        'DruckenToolStripButton
        '
        Me.DruckenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DruckenToolStripButton.Image = CType(resources.GetObject("DruckenToolStripButton.Image"), System.Drawing.Image)
        Me.DruckenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DruckenToolStripButton.Name = "DruckenToolStripButton"
        Me.DruckenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DruckenToolStripButton.Text = "&Drucken"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'KopierenToolStripButton
        '
        Me.KopierenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KopierenToolStripButton.Image = CType(resources.GetObject("KopierenToolStripButton.Image"), System.Drawing.Image)
        Me.KopierenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KopierenToolStripButton.Name = "KopierenToolStripButton"
        Me.KopierenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.KopierenToolStripButton.Text = "&Kopieren"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'LoggerModeToolStripButton
        '
        Me.LoggerModeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LoggerModeToolStripButton.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoggerModeToolStripButton.Image = CType(resources.GetObject("LoggerModeToolStripButton.Image"), System.Drawing.Image)
        Me.LoggerModeToolStripButton.ImageTransparentColor = System.Drawing.Color.White
        Me.LoggerModeToolStripButton.Name = "LoggerModeToolStripButton"
        Me.LoggerModeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.LoggerModeToolStripButton.Text = "Logging Mode"
        '
        'RepeatModeToolStripButton
        '
        Me.RepeatModeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RepeatModeToolStripButton.Image = CType(resources.GetObject("RepeatModeToolStripButton.Image"), System.Drawing.Image)
        Me.RepeatModeToolStripButton.ImageTransparentColor = System.Drawing.Color.White
        Me.RepeatModeToolStripButton.Name = "RepeatModeToolStripButton"
        Me.RepeatModeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.RepeatModeToolStripButton.Text = "Repeat Mode"
        '
        'ScrollModeToolStripButton
        '
        Me.ScrollModeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ScrollModeToolStripButton.Image = CType(resources.GetObject("ScrollModeToolStripButton.Image"), System.Drawing.Image)
        Me.ScrollModeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ScrollModeToolStripButton.Name = "ScrollModeToolStripButton"
        Me.ScrollModeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ScrollModeToolStripButton.Text = "ToolStripButton7"
        '
        'StopToolStripButton
        '
        Me.StopToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StopToolStripButton.Image = CType(resources.GetObject("StopToolStripButton.Image"), System.Drawing.Image)
        Me.StopToolStripButton.ImageTransparentColor = System.Drawing.Color.White
        Me.StopToolStripButton.Name = "StopToolStripButton"
        Me.StopToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StopToolStripButton.Text = "Stop"
        '
        'ClearGraphToolStripButton
        '
        Me.ClearGraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClearGraphToolStripButton.Image = CType(resources.GetObject("ClearGraphToolStripButton.Image"), System.Drawing.Image)
        Me.ClearGraphToolStripButton.ImageTransparentColor = System.Drawing.Color.White
        Me.ClearGraphToolStripButton.Name = "ClearGraphToolStripButton"
        Me.ClearGraphToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ClearGraphToolStripButton.Text = "Graph löschen"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'WavelengthToolStripLabel
        '
        Me.WavelengthToolStripLabel.Name = "WavelengthToolStripLabel"
        Me.WavelengthToolStripLabel.Size = New System.Drawing.Size(69, 22)
        Me.WavelengthToolStripLabel.Text = "Wavelength:"
        '
        'WavelengthToolStripTextBox
        '
        Me.WavelengthToolStripTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WavelengthToolStripTextBox.HideSelection = False
        Me.WavelengthToolStripTextBox.MaxLength = 4
        Me.WavelengthToolStripTextBox.Name = "WavelengthToolStripTextBox"
        Me.WavelengthToolStripTextBox.Size = New System.Drawing.Size(30, 25)
        Me.WavelengthToolStripTextBox.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'WavelengthUnitToolStripLabel
        '
        Me.WavelengthUnitToolStripLabel.Name = "WavelengthUnitToolStripLabel"
        Me.WavelengthUnitToolStripLabel.Size = New System.Drawing.Size(21, 22)
        Me.WavelengthUnitToolStripLabel.Text = "nm"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'SamplingPeriodToolStripLabel
        '
        Me.SamplingPeriodToolStripLabel.Name = "SamplingPeriodToolStripLabel"
        Me.SamplingPeriodToolStripLabel.Size = New System.Drawing.Size(82, 22)
        Me.SamplingPeriodToolStripLabel.Text = "Sampling Period"
        '
        'SamplingPeriodToolStripTextBox
        '
        Me.SamplingPeriodToolStripTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SamplingPeriodToolStripTextBox.HideSelection = False
        Me.SamplingPeriodToolStripTextBox.MaxLength = 6
        Me.SamplingPeriodToolStripTextBox.Name = "SamplingPeriodToolStripTextBox"
        Me.SamplingPeriodToolStripTextBox.Size = New System.Drawing.Size(50, 25)
        Me.SamplingPeriodToolStripTextBox.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SamplingPeriodUnitToolStripLabel
        '
        Me.SamplingPeriodUnitToolStripLabel.Name = "SamplingPeriodUnitToolStripLabel"
        Me.SamplingPeriodUnitToolStripLabel.Size = New System.Drawing.Size(20, 22)
        Me.SamplingPeriodUnitToolStripLabel.Text = "ms"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'GraphToolStripButton
        '
        Me.GraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GraphToolStripButton.Image = CType(resources.GetObject("GraphToolStripButton.Image"), System.Drawing.Image)
        Me.GraphToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraphToolStripButton.Name = "GraphToolStripButton"
        Me.GraphToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.GraphToolStripButton.Text = "Graph"
        '
        'DisplayToolStripButton
        '
        Me.DisplayToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DisplayToolStripButton.Image = CType(resources.GetObject("DisplayToolStripButton.Image"), System.Drawing.Image)
        Me.DisplayToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DisplayToolStripButton.Name = "DisplayToolStripButton"
        Me.DisplayToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DisplayToolStripButton.Text = "Display"
        '
        'AveragingToolStripButton
        '
        Me.AveragingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AveragingToolStripButton.Image = My.Resources.Resources.Average_off
        Me.AveragingToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AveragingToolStripButton.Name = "AveragingToolStripButton"
        Me.AveragingToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AveragingToolStripButton.Text = "ToolStripButton8"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectionToolStripStatusLabel, Me.FilterToolStripStatusLabel, Me.GainToolStripStatusLabel, Me.LevelToolStripProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 408)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(655, 25)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ConnectionToolStripStatusLabel
        '
        Me.ConnectionToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ConnectionToolStripStatusLabel.Image = CType(resources.GetObject("ConnectionToolStripStatusLabel.Image"), System.Drawing.Image)
        Me.ConnectionToolStripStatusLabel.Name = "ConnectionToolStripStatusLabel"
        Me.ConnectionToolStripStatusLabel.Size = New System.Drawing.Size(179, 20)
        Me.ConnectionToolStripStatusLabel.Spring = True
        Me.ConnectionToolStripStatusLabel.Text = "OPM150 not found"
        '
        'FilterToolStripStatusLabel
        '
        Me.FilterToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.FilterToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FilterToolStripStatusLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FilterToolStripStatusLabel.Name = "FilterToolStripStatusLabel"
        Me.FilterToolStripStatusLabel.Size = New System.Drawing.Size(179, 20)
        Me.FilterToolStripStatusLabel.Spring = True
        Me.FilterToolStripStatusLabel.Text = "Filter:"
        Me.FilterToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GainToolStripStatusLabel
        '
        Me.GainToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.GainToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GainToolStripStatusLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GainToolStripStatusLabel.Name = "GainToolStripStatusLabel"
        Me.GainToolStripStatusLabel.Size = New System.Drawing.Size(179, 20)
        Me.GainToolStripStatusLabel.Spring = True
        Me.GainToolStripStatusLabel.Text = "Gain"
        Me.GainToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LevelToolStripProgressBar
        '
        Me.LevelToolStripProgressBar.Name = "LevelToolStripProgressBar"
        Me.LevelToolStripProgressBar.Size = New System.Drawing.Size(100, 19)
        Me.LevelToolStripProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BearbeitenToolStripMenuItem, Me.ErfassungToolStripMenuItem, Me.VerstärkungToolStripMenuItem, Me.FilterToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(655, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.toolStripSeparator2, Me.SpeichernToolStripMenuItem, Me.SpeichernunterToolStripMenuItem, Me.ExportierenToolStripMenuItem, Me.toolStripSeparator3, Me.DruckenToolStripMenuItem, Me.SeiteEinrichtenToolStripMenuItem, Me.SeitenansichtToolStripMenuItem, Me.toolStripSeparator4, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.DateiToolStripMenuItem.Text = "&File"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Image = CType(resources.GetObject("ÖffnenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ÖffnenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ÖffnenToolStripMenuItem.Text = "O&pen"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(151, 6)
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Image = CType(resources.GetObject("SpeichernToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SpeichernToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SpeichernToolStripMenuItem.Text = "&Save"
        '
        'SpeichernunterToolStripMenuItem
        '
        Me.SpeichernunterToolStripMenuItem.Name = "SpeichernunterToolStripMenuItem"
        Me.SpeichernunterToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SpeichernunterToolStripMenuItem.Text = "Save &as"
        '
        'ExportierenToolStripMenuItem
        '
        Me.ExportierenToolStripMenuItem.Name = "ExportierenToolStripMenuItem"
        Me.ExportierenToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ExportierenToolStripMenuItem.Text = "Export"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(151, 6)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Image = CType(resources.GetObject("DruckenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DruckenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.DruckenToolStripMenuItem.Text = "&Print"
        '
        'SeiteEinrichtenToolStripMenuItem
        '
        Me.SeiteEinrichtenToolStripMenuItem.Name = "SeiteEinrichtenToolStripMenuItem"
        Me.SeiteEinrichtenToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SeiteEinrichtenToolStripMenuItem.Text = "Page setup"
        '
        'SeitenansichtToolStripMenuItem
        '
        Me.SeitenansichtToolStripMenuItem.Image = CType(resources.GetObject("SeitenansichtToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SeitenansichtToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SeitenansichtToolStripMenuItem.Name = "SeitenansichtToolStripMenuItem"
        Me.SeitenansichtToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SeitenansichtToolStripMenuItem.Text = "&Preview"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(151, 6)
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.BeendenToolStripMenuItem.Text = "&Exit"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripSeparator5, Me.KopierenToolStripMenuItem, Me.toolStripSeparator6, Me.EinstellungenToolStripMenuItem})
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        Me.BearbeitenToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.BearbeitenToolStripMenuItem.Text = "&Edit"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(149, 6)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Image = CType(resources.GetObject("KopierenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.KopierenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.KopierenToolStripMenuItem.Text = "&Copy"
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(149, 6)
        '
        'EinstellungenToolStripMenuItem
        '
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        Me.EinstellungenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EinstellungenToolStripMenuItem.Text = "Preferences"
        '
        'ErfassungToolStripMenuItem
        '
        Me.ErfassungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EinzelsequenzToolStripMenuItem, Me.ScrollModeToolStripMenuItem, Me.WiederholungToolStripMenuItem, Me.ToolStripSeparator8, Me.StopToolStripMenuItem, Me.LöschenToolStripMenuItem})
        Me.ErfassungToolStripMenuItem.Name = "ErfassungToolStripMenuItem"
        Me.ErfassungToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.ErfassungToolStripMenuItem.Text = "Acquisition"
        '
        'EinzelsequenzToolStripMenuItem
        '
        Me.EinzelsequenzToolStripMenuItem.Name = "EinzelsequenzToolStripMenuItem"
        Me.EinzelsequenzToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.EinzelsequenzToolStripMenuItem.Text = "Logger Mode"
        '
        'ScrollModeToolStripMenuItem
        '
        Me.ScrollModeToolStripMenuItem.Name = "ScrollModeToolStripMenuItem"
        Me.ScrollModeToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ScrollModeToolStripMenuItem.Text = "Scroll Mode"
        '
        'WiederholungToolStripMenuItem
        '
        Me.WiederholungToolStripMenuItem.Name = "WiederholungToolStripMenuItem"
        Me.WiederholungToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.WiederholungToolStripMenuItem.Text = "Repeat Mode"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(146, 6)
        '
        'StopToolStripMenuItem
        '
        Me.StopToolStripMenuItem.Name = "StopToolStripMenuItem"
        Me.StopToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.StopToolStripMenuItem.Text = "Stop"
        '
        'LöschenToolStripMenuItem
        '
        Me.LöschenToolStripMenuItem.Name = "LöschenToolStripMenuItem"
        Me.LöschenToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.LöschenToolStripMenuItem.Text = "Clear Graph"
        '
        'VerstärkungToolStripMenuItem
        '
        Me.VerstärkungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Stufe1ToolStripMenuItem, Me.Stufe2ToolStripMenuItem, Me.Stufe3ToolStripMenuItem, Me.Stufe4ToolStripMenuItem, Me.Stufe5ToolStripMenuItem, Me.AutogainToolStripMenuItem})
        Me.VerstärkungToolStripMenuItem.Name = "VerstärkungToolStripMenuItem"
        Me.VerstärkungToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.VerstärkungToolStripMenuItem.Text = "Gain"
        '
        'Stufe1ToolStripMenuItem
        '
        Me.Stufe1ToolStripMenuItem.Name = "Stufe1ToolStripMenuItem"
        Me.Stufe1ToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.Stufe1ToolStripMenuItem.Text = "Level 1"
        '
        'Stufe2ToolStripMenuItem
        '
        Me.Stufe2ToolStripMenuItem.Name = "Stufe2ToolStripMenuItem"
        Me.Stufe2ToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.Stufe2ToolStripMenuItem.Text = "Level 2"
        '
        'Stufe3ToolStripMenuItem
        '
        Me.Stufe3ToolStripMenuItem.Name = "Stufe3ToolStripMenuItem"
        Me.Stufe3ToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.Stufe3ToolStripMenuItem.Text = "Level 3"
        '
        'Stufe4ToolStripMenuItem
        '
        Me.Stufe4ToolStripMenuItem.Name = "Stufe4ToolStripMenuItem"
        Me.Stufe4ToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.Stufe4ToolStripMenuItem.Text = "Level 4"
        '
        'Stufe5ToolStripMenuItem
        '
        Me.Stufe5ToolStripMenuItem.Name = "Stufe5ToolStripMenuItem"
        Me.Stufe5ToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.Stufe5ToolStripMenuItem.Text = "Level 5"
        '
        'AutogainToolStripMenuItem
        '
        Me.AutogainToolStripMenuItem.Name = "AutogainToolStripMenuItem"
        Me.AutogainToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.AutogainToolStripMenuItem.Text = "Auto gain"
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadFilterToolStripMenuItem, Me.DeleteFilterToolStripMenuItem, Me.ToolStripSeparator11, Me.NoFilterToolStripMenuItem, Me.Filter1ToolStripMenuItem, Me.Filter2ToolStripMenuItem, Me.Filter3ToolStripMenuItem, Me.Filter4ToolStripMenuItem, Me.Filter5ToolStripMenuItem})
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.FilterToolStripMenuItem.Text = "Filter"
        '
        'LoadFilterToolStripMenuItem
        '
        Me.LoadFilterToolStripMenuItem.Name = "LoadFilterToolStripMenuItem"
        Me.LoadFilterToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.LoadFilterToolStripMenuItem.Text = "Load Filter"
        '
        'DeleteFilterToolStripMenuItem
        '
        Me.DeleteFilterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Filter1ToolStripMenuItem1, Me.Filter2ToolStripMenuItem1, Me.Filter3ToolStripMenuItem1, Me.Filter4ToolStripMenuItem1, Me.Filter5ToolStripMenuItem1})
        Me.DeleteFilterToolStripMenuItem.Name = "DeleteFilterToolStripMenuItem"
        Me.DeleteFilterToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.DeleteFilterToolStripMenuItem.Text = "Delete Filter"
        '
        'Filter1ToolStripMenuItem1
        '
        Me.Filter1ToolStripMenuItem1.Name = "Filter1ToolStripMenuItem1"
        Me.Filter1ToolStripMenuItem1.Size = New System.Drawing.Size(115, 22)
        Me.Filter1ToolStripMenuItem1.Text = "Filter1"
        Me.Filter1ToolStripMenuItem1.Visible = False
        '
        'Filter2ToolStripMenuItem1
        '
        Me.Filter2ToolStripMenuItem1.Name = "Filter2ToolStripMenuItem1"
        Me.Filter2ToolStripMenuItem1.Size = New System.Drawing.Size(115, 22)
        Me.Filter2ToolStripMenuItem1.Text = "Filter2"
        Me.Filter2ToolStripMenuItem1.Visible = False
        '
        'Filter3ToolStripMenuItem1
        '
        Me.Filter3ToolStripMenuItem1.Name = "Filter3ToolStripMenuItem1"
        Me.Filter3ToolStripMenuItem1.Size = New System.Drawing.Size(115, 22)
        Me.Filter3ToolStripMenuItem1.Text = "Filter3"
        Me.Filter3ToolStripMenuItem1.Visible = False
        '
        'Filter4ToolStripMenuItem1
        '
        Me.Filter4ToolStripMenuItem1.Name = "Filter4ToolStripMenuItem1"
        Me.Filter4ToolStripMenuItem1.Size = New System.Drawing.Size(115, 22)
        Me.Filter4ToolStripMenuItem1.Text = "Filter4"
        Me.Filter4ToolStripMenuItem1.Visible = False
        '
        'Filter5ToolStripMenuItem1
        '
        Me.Filter5ToolStripMenuItem1.Name = "Filter5ToolStripMenuItem1"
        Me.Filter5ToolStripMenuItem1.Size = New System.Drawing.Size(115, 22)
        Me.Filter5ToolStripMenuItem1.Text = "Filter5"
        Me.Filter5ToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(140, 6)
        '
        'NoFilterToolStripMenuItem
        '
        Me.NoFilterToolStripMenuItem.Name = "NoFilterToolStripMenuItem"
        Me.NoFilterToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.NoFilterToolStripMenuItem.Text = "No Filter"
        '
        'Filter1ToolStripMenuItem
        '
        Me.Filter1ToolStripMenuItem.Name = "Filter1ToolStripMenuItem"
        Me.Filter1ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.Filter1ToolStripMenuItem.Text = "Filter1"
        Me.Filter1ToolStripMenuItem.Visible = False
        '
        'Filter2ToolStripMenuItem
        '
        Me.Filter2ToolStripMenuItem.Name = "Filter2ToolStripMenuItem"
        Me.Filter2ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.Filter2ToolStripMenuItem.Text = "Filter2"
        Me.Filter2ToolStripMenuItem.Visible = False
        '
        'Filter3ToolStripMenuItem
        '
        Me.Filter3ToolStripMenuItem.Name = "Filter3ToolStripMenuItem"
        Me.Filter3ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.Filter3ToolStripMenuItem.Text = "Filter3"
        Me.Filter3ToolStripMenuItem.Visible = False
        '
        'Filter4ToolStripMenuItem
        '
        Me.Filter4ToolStripMenuItem.Name = "Filter4ToolStripMenuItem"
        Me.Filter4ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.Filter4ToolStripMenuItem.Text = "Filter4"
        Me.Filter4ToolStripMenuItem.Visible = False
        '
        'Filter5ToolStripMenuItem
        '
        Me.Filter5ToolStripMenuItem.Name = "Filter5ToolStripMenuItem"
        Me.Filter5ToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.Filter5ToolStripMenuItem.Text = "Filter5"
        Me.Filter5ToolStripMenuItem.Visible = False
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InhaltToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SuchenToolStripMenuItem, Me.toolStripSeparator7, Me.InfoToolStripMenuItem, Me.TZAInfoToolStripMenuItem1})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HilfeToolStripMenuItem.Text = "&Help"
        '
        'InhaltToolStripMenuItem
        '
        Me.InhaltToolStripMenuItem.Enabled = False
        Me.InhaltToolStripMenuItem.Name = "InhaltToolStripMenuItem"
        Me.InhaltToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.InhaltToolStripMenuItem.Text = "C&ontents"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Enabled = False
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'SuchenToolStripMenuItem
        '
        Me.SuchenToolStripMenuItem.Enabled = False
        Me.SuchenToolStripMenuItem.Name = "SuchenToolStripMenuItem"
        Me.SuchenToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.SuchenToolStripMenuItem.Text = "&Search"
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Size = New System.Drawing.Size(127, 6)
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.InfoToolStripMenuItem.Text = "Inf&o..."
        '
        'TZAInfoToolStripMenuItem1
        '
        Me.TZAInfoToolStripMenuItem1.Name = "TZAInfoToolStripMenuItem1"
        Me.TZAInfoToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.TZAInfoToolStripMenuItem1.Text = "OPM Info"
        '
        'lbl_powerdisplay
        '
        Me.lbl_powerdisplay.AutoSize = True
        Me.lbl_powerdisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_powerdisplay.Location = New System.Drawing.Point(266, 167)
        Me.lbl_powerdisplay.Name = "lbl_powerdisplay"
        Me.lbl_powerdisplay.Size = New System.Drawing.Size(168, 73)
        Me.lbl_powerdisplay.TabIndex = 4
        Me.lbl_powerdisplay.Text = "        "
        Me.lbl_powerdisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_powerdisplay.Visible = False
        '
        'FRM_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 433)
        Me.Controls.Add(Me.lbl_powerdisplay)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.zg1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FRM_Main"
        Me.Text = "OPM150"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
