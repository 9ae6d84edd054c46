' Main window class for a measuring program: it declares the window's menus, toolbar and
' status-bar controls, the parameters for gain, averaging, wavelength range and display, and the
' form's disposal. The controls are fields raised with WithEvents, so handler methods can bind to
' their events. The public fields expose acquisition and display settings to other code. The
' private fields hold scroll, repeat and loop state for the window itself.
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FRM_Main
    Inherits System.Windows.Forms.Form

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' WithEvents allows methods with a Handles clause to receive these controls' events. Friend
  ''' makes each control reachable from anywhere in the same assembly, not only from this form.
  ''' </summary>
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents ÖffnenToolStripButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents SpeichernToolStripButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents DruckenToolStripButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents KopierenToolStripButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
  Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SpeichernunterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SeitenansichtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents InhaltToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ConnectionToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents VerstärkungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents GainToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents Stufe1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Stufe2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Stufe3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Stufe4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Stufe5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ErfassungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents EinzelsequenzToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents WiederholungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents StopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents LöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SeiteEinrichtenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ExportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Friend WithEvents LevelToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
  Friend WithEvents LoggerModeToolStripButton As System.Windows.Forms.ToolStripButton

#Region "Deklarationen"
  ''' <summary>
  ''' Visual Basic array bounds are inclusive, so this holds 7 rows by 205 columns, indexed 0 to 6
  ''' and 0 to 204.
  ''' </summary>
  Public Filter_array(6, 204) As Double
  Public repeat_xwidth As Integer
  Public begin_zero As Boolean
  Public time_delay As Integer 'time_delay is used for different purposes
  Public delay_display As Integer
#Region "Parameters"
  Public Autogain As Boolean = True 'Autogain on or off
  Public gain As Integer  'logarithmic gain steps 1,2,3,4,5...
  Public average_samples As Integer 'number of samples for averages
  Public averaging_mode As Boolean = False
  Public language As String 'language save via ini-file
  ''' <summary>
  ''' The two scaling flags start in opposite states, autoscale on and manual scale off.
  ''' </summary>
  Public context_menue_autoscale As Boolean = True 'shall the x-axis be autoscaled or do the fix rule?
  Public context_menue_manuellscale As Boolean = False
  Public detector_name As String 'name of the detector
  'the wavelength range shall be variable, but restricted by the physical sensitivity of each used detector
  Public min_wavelength As Integer = 0 'min-wavelength range displayed wiht grating 1
  ''' <summary>
  ''' With the defaults, the displayed range runs from 0 to 1600.
  ''' </summary>
  Public max_wavelength As Integer = 1600 'max-wavelength range displayed with grating 1
  ''' <summary>
  ''' The detector limits both start at 0. They describe an empty range until they are assigned.
  ''' </summary>
  Public min_wavelength_Detector As Integer = 0 'min-wavelength reange given by the detector specs
  Public max_wavelength_Detector As Integer = 0 'max-wavelength reange given by the detector specs
  Public DetectorSensitivityMultiplier As Double
  Public Units As Integer 'stores which unit will be displayed (radian et al)
#End Region
#End Region
#Region "local variables"
  ''' <summary>
  ''' A Dim at class level declares a Private field, so none of these fields are visible outside the
  ''' form.
  ''' </summary>
  Dim Modus_scroll As Boolean 'scroll on or off
  Dim File_Path As String
  ''' <summary>
  ''' This initializer is evaluated when the instance is created, before the body of New runs
  ''' InitializeComponent. It therefore records the client width at that moment, not any size
  ''' applied by the later call.
  ''' </summary>
  Dim Form_width_init As Long = Me.ClientSize.Width
  Dim Device_Comm_Status As Integer 'returns the result of communiation (debug variable)
  Dim context_menue_show_val As Boolean = True
  Dim Modus_repeat As Boolean 'controls single-sweep or repeat sweep
  ''' <summary>
  ''' The filter count starts at 1 rather than 0.
  ''' </summary>
  Dim Filter_counter As Integer = 1 'filter_counter variable store the numer of the filters
  Dim interval_loop_set As Integer
  Dim interval_loop_counter As Integer
  Dim interval_loop_block As Boolean = False
#End Region
#Region "Global Constants"
  ''' <summary>
  ''' These settings are Public mutable fields, not Const declarations, so any code holding the form
  ''' can change them at runtime.
  ''' </summary>
  Public min_sampling_rate As Integer = 30  'minimal sampling rate for graph mode
  Public min_graph_width As Integer = 10 'minimal graph x-width
  Public max_inputbuffer As Integer = 1000
  ''' <summary>
  ''' The alert level equals max_inputbuffer (1000), and the disarm level is half of that (500).
  ''' This gives two separate levels rather than one switching point.
  ''' </summary>
  Public threshold_inputbuffer_alert As Integer = 1000
  Public threshold_inputbuffer_disarm As Integer = 500
  Public default_wavelength As Integer = 500
  Public default_samplingrate_graph As Integer = 100
  Public default_samplingrate_LCD As Integer = 100
  Public default_graph_width As Integer = 10
  ''' <summary>
  ''' The upper threshold of 90 and the lower threshold of 8 leave a wide band between them where
  ''' neither limit is crossed.
  ''' </summary>
  Public Autogain_up_threshold As Integer = 90
  Public Autogain_down_threshold As Integer = 8
#End Region

  ''' <summary>
  ''' All field initializers in this class, including Form_width_init, run before
  ''' InitializeComponent is called here.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
  End Sub

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The disposing flag is True only on an explicit Dispose call. On that path the component
    ' container is released, and only when it was created. The Nothing check avoids a null
    ' reference when the form holds no components.
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    ' The base Form is disposed on both paths, whatever the value of disposing, so its own window
    ' resources are released even when the component container is skipped.
    MyBase.Dispose(disposing)
  End Sub
End Class
