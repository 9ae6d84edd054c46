''' <summary>
''' Drives a measuring instrument over an FTDI D2XX USB serial link. It opens and configures the
''' port, sends short ASCII commands, polls incoming bytes and turns reply lines into updates on
''' FRM_Main and FRM_Info. OpenDevice and Read_Device each loop until termination is set. OpenDevice
''' reopens the port whenever ERR_Status is True, and Send_Device and CloseDevice set that flag when
''' the link fails or is closed. The Return_ methods each parse one reply line and share module
''' state: Return_OPMInfo sets the sensitivity multiplier that Return_LambdaCorrection folds into
''' Correction_factor, which Return_Measure divides every reading by.
''' </summary>
Module MOD_Communication

    ''' <summary>
    ''' Flag value 2 is the D2XX open-by-description option, so the string passed in is matched
    ''' against the device description rather than a serial number or index.
    ''' </summary>
    Public Declare Function FT_OpenByDescription Lib "FTD2XX.DLL" Alias "FT_OpenEx" (ByVal Description As String, ByVal lngFlags As Integer, ByRef lngHandle As Integer) As Integer
    Public Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngBaudRate As Integer) As Integer
    Public Declare Function FT_SetDataCharacteristics Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal byWordLength As Byte, ByVal byStopBits As Byte, ByVal byParity As Byte) As Integer
    Public Declare Function FT_SetFlowControl Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal intFlowControl As Integer, ByVal byXonChar As Byte, ByVal byXoffChar As Byte) As Integer
    Public Declare Function FT_SetTimeouts Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngReadTimeout As Integer, ByVal lngWriteTimeout As Integer) As Integer
    Public Declare Function FT_SetChars Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal byEventChar As Byte, ByVal byEventCharEnabled As Byte, ByVal byErrorChar As Byte, ByVal byErrorCharEnabled As Byte) As Integer
    Public Declare Function FT_ResetDevice Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Public Declare Function FT_Purge Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngMask As Integer) As Integer

    Public Declare Function FT_Close Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    ''' <summary>
    ''' The buffer is passed as a String, so callers write ASCII command text directly and pass its
    ''' character count as the size.
    ''' </summary>
    Public Declare Function FT_Write_String Lib "FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As Integer, ByVal lpvBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer

    Public Declare Function FT_GetQueueStatus Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lngRxBytes As Integer) As Integer

    Public Declare Function FT_Read_String Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As Integer, ByVal lpvBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer
    ''' <summary>
    ''' Byte overload of the same export; the first array element is passed by reference so the
    ''' library fills the array from there.
    ''' </summary>
    Public Declare Function FT_Read_Bytes Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As Integer, ByRef lpvBuffer As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer

    Public Declare Function FT_SetEventNotification Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngEventMask As Integer, ByVal lngEvent As Integer) As Integer

    Public Declare Function Sleep Lib "kernel32.dll" (ByVal lngMilliseconds As Integer) As Integer

    Private Declare Sub CopyMemoryPtr Lib "kernel32" Alias "RtlMoveMemory" (ByVal Destination As Long, ByVal Source As Long, ByVal Length As Long)

    ''' <summary>
    ''' Holds the result of the latest D2XX call in OpenDevice and Read_Device; OpenDevice uses it
    ''' to skip later setup steps once one fails.
    ''' </summary>
    Private FT_Status As Integer
    Public FT_Handle As Integer
    ''' <summary>
    ''' Filled by FT_GetQueueStatus with the number of bytes waiting in the receive queue.
    ''' </summary>
    Private FT_RxQ_Bytes As Integer = 0
    ''' <summary>
    ''' True means the port must be (re)opened. It starts True so the first pass of OpenDevice opens
    ''' the device, and Send_Device and CloseDevice set it again.
    ''' </summary>
    Private ERR_Status As Boolean = True
    ''' <summary>
    ''' DET_ERR and PWR_ERR remember an active fault so its message is shown only once, not for
    ''' every repeated fault line.
    ''' </summary>
    Public DET_ERR As Boolean = False
    Public PWR_ERR As Boolean = False
    Private FT_OK As Integer = 0  'FT_Status For FT_Open, FT_Close, FT_Read, FT_Write, FT_Purge
    Private FT_IO_ERROR As Integer = 4 'FT_Status For FT_Open, FT_Close, FT_Read, FT_Write, FT_Purge
    Private FT_PURGE_RX As Integer = 1 ' DWORD for input buffer
    Private FT_PURGE_TX As Integer = 2 ' DWORD for output buffer
    Private Const FT_In_Buffer_Size As Integer = 1048576
    ''' <summary>
    ''' VB array bounds are inclusive, so the upper index is the size minus one, giving exactly
    ''' 1048576 bytes.
    ''' </summary>
    Private Const FT_In_Buffer_Index As Integer = 1048575

    Public FT_In_Buffer(FT_In_Buffer_Index) As Byte

    Dim acquisition_break As Boolean = False
    ''' <summary>
    ''' Sample counter for the start-up phase of averaging in Return_Measure; average_old below
    ''' carries the previous average between calls.
    ''' </summary>
    Public acquisition_init As Integer = 0
    Public buffer As String

    Dim average_old As Double = 0

    ''' <summary>
    ''' Set elsewhere to stop the OpenDevice and Read_Device loops.
    ''' </summary>
    Public termination As Boolean
    ''' <summary>
    ''' Divisor applied to every reading in Return_Measure; set only by Return_LambdaCorrection.
    ''' </summary>
    Public Correction_factor As Double

    ''' <summary>
    ''' Runs until termination is set. The outer loop checks ERR_Status once a second; the inner
    ''' loop retries the open-and-configure sequence every 100 ms until it succeeds, then sends the
    ''' start-up commands.
    ''' </summary>
    Public Sub OpenDevice()
        Dim LED As Integer
        Dim Status As Integer

        Do 'Waite for Device
            If ERR_Status Then
                Do 'start of Opening status
                    ' Reset on each attempt; it becomes False only after every configuration step
                    ' passes.
                    ERR_Status = True 'for open Try

                    FT_Status = FT_OpenByDescription("OPM150", 2, FT_Handle)
                    ' Status 0 reports that the device could not be opened at all; later steps
                    ' report 1 to 5 by which call failed.
                    If FT_Status <> FT_OK Then
                        LED = 1
                        Status = 0
                    End If

                    If FT_Status = FT_OK Then
                        ' Each step runs only if all earlier ones succeeded. On failure it records
                        ' its step number, closes the handle and forces FT_Status to FT_IO_ERROR,
                        ' so the rest are skipped and the inner loop tries again.
                        If FT_SetBaudRate(FT_Handle, 115200) <> FT_OK Then
                            Status = 1
                            LED = 1
                            CloseDevice()
                            FT_Status = FT_IO_ERROR
                        End If
                    End If

                    If FT_Status = FT_OK Then
                        'Data format
                        If FT_SetDataCharacteristics(FT_Handle, 8, 0, 0) <> FT_OK Then '8 data bits, 1 stop bit, no parity
                            Status = 2
                            LED = 1
                            CloseDevice()
                            FT_Status = FT_IO_ERROR
                        End If
                    End If

                    If FT_Status = FT_OK Then
                        'Flowcontrol
                        If FT_SetFlowControl(FT_Handle, 0, 0, 0) <> FT_OK Then 'kein Hardware flowcontrol
                            Status = 3
                            LED = 1
                            CloseDevice()
                            FT_Status = FT_IO_ERROR
                        End If
                    End If

                    If FT_Status = FT_OK Then
                        'Timeouts for Read & Write
                        If FT_SetTimeouts(FT_Handle, 1000, 0) <> FT_OK Then
                            Status = 4
                            LED = 1
                            CloseDevice()
                            FT_Status = FT_IO_ERROR
                        End If
                    End If

                    If FT_Status = FT_OK Then
                        ' Sets an event character and enables it; the error character is left
                        ' disabled.
                        If FT_SetChars(FT_Handle, 126, 1, 0, 0) <> FT_OK Then
                            Status = 5
                            LED = 1
                            CloseDevice()
                            FT_Status = FT_IO_ERROR
                        End If
                    End If


                    ' Status 6 with LED 2 is the only success report from this loop. The device is
                    ' reset and both buffers purged so no stale bytes reach Read_Device.
                    If FT_Status = FT_OK Then
                        Status = 6
                        LED = 2
                        ERR_Status = False
                        FT_Status = FT_ResetDevice(FT_Handle)
                        FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
                    End If

                    ' The form is updated on every attempt, success or failure, with the status of
                    ' the last step reached.
                    System.Threading.Thread.Sleep(100)
                    Status_return(LED, Status)
                    ' Checked inside the retry loop so a missing device does not block shutdown.
                    If termination Then
                        CloseDevice()
                        Exit Sub
                    End If
                Loop While FT_Status <> FT_OK
                ' Start-up commands are sent with pauses so the device can answer each before the
                ' next; the longer wait follows "$I".
                Send_Device("$U")
                Sleep(100)
                Send_Device("V?")
                Sleep(100)
                Send_Device("B?")
                Sleep(100)
                Send_Device("$F")
                Sleep(100)
                Send_Device("$I")
                Sleep(500)
                ' Restores the last stored wavelength from the user's registry settings; the third
                ' argument "500" is returned when no value has been stored.
                Send_Wavelength(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Lambda", "500"))
            End If
            System.Threading.Thread.Sleep(1000)
        Loop While Not termination
        CloseDevice()
    End Sub

    ''' <summary>
    ''' Invoke runs updateframe on the form's UI thread, since the callers run outside it. On Error
    ''' Resume Next makes the call do nothing if the form is not open.
    ''' </summary>
    Private Sub Status_return(ByVal LED As Integer, ByVal Status As Integer)
        On Error Resume Next
        Dim O_frm_Main As FRM_Main = My.Application.OpenForms("FRM_Main")

        O_frm_Main.Invoke(New FRM_Main.setcallback_Conn(AddressOf O_frm_Main.updateframe), New Object() {LED, Status})

    End Sub

    Public Sub CloseDevice()
        ' "$T" is sent before the handle is closed, while it can still carry data.
        Send_Device("$T")

        Dim LED As Integer
        Dim Status As Integer

        ' Both outcomes turn the LED to state 1; only the status tells a failed close (8) from a
        ' normal one (6).
        If FT_Close(FT_Handle) <> FT_OK Then
            Status = 8
            LED = 1
        Else
            Status = 6
            LED = 1
        End If

        ' Makes OpenDevice's outer loop open the device again on its next pass unless termination
        ' is set.
        ERR_Status = True

        Status_return(LED, Status)

    End Sub

    ''' <summary>
    ''' Writes the command text with no line ending added. A failed write reports status 8 and sets
    ''' ERR_Status, which is how a lost connection triggers a reopen in OpenDevice.
    ''' </summary>
    Public Sub Send_Device(ByVal string_to_send As String)
        On Error Resume Next

        Dim State As Integer
        Dim LED As Integer
        Dim BytesWritten As Integer
        Dim Status As Integer = 0

        State = FT_Write_String(FT_Handle, string_to_send, Len(string_to_send), BytesWritten)

        If State <> FT_OK Then
            Status = 8
            LED = 1
            ' The failed handle is closed before OpenDevice opens a new one.
            FT_Close(FT_Handle)
            ERR_Status = True
            Status_return(LED, Status)
        End If

    End Sub


    ''' <summary>
    ''' Sends "L" followed by four digits, one character per write with 10 ms gaps. Three-digit
    ''' values are padded, so "500" goes out as "0", "5", "0", "0".
    ''' </summary>
    Public Sub Send_Wavelength(ByVal Wavelength As String)


        ' Set here and cleared by Return_LambdaCorrection once the device's correction reply has
        ' been parsed.
        break = True

        Send_Device("L")

        If Len(Wavelength) = 3 Then Wavelength = "0" & Wavelength

        Sleep(10)

        For i = 1 To 4
            Sleep(10)
            Send_Device(Mid(Wavelength, i, 1))

        Next

    End Sub

    ''' <summary>
    ''' Polls the receive queue about every millisecond until termination. When bytes are waiting,
    ''' it reads one byte at a time into a local line and hands the line to updatemeasure on the UI
    ''' thread.
    ''' </summary>
    Public Sub Read_Device()

        On Error Resume Next


        Dim O_frm_Main As FRM_Main = My.Application.OpenForms("FRM_Main")

        Dim State As Integer

        Dim byte_wrong As Boolean
        Dim ende As Boolean
        ' This local shadows the module-level buffer, so the public field is not changed here.
        Dim buffer As String
        Dim BytesReturned As Integer


        Do
            ende = False
            byte_wrong = False

            'Anzahl der auszulesenden Byte ermitteln
            buffer = ""

            FT_Status = FT_GetQueueStatus(FT_Handle, FT_RxQ_Bytes)

            If FT_RxQ_Bytes > 0 Then

                ' If more bytes are queued than the form's limit, both device buffers are purged
                ' and the form is told with code 5; reading then continues on whatever arrives
                ' next.
                If FT_RxQ_Bytes > FRM_Main.max_inputbuffer Then
                    FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
                    O_frm_Main.Invoke(New FRM_Main.setcallback_Buff_error(AddressOf O_frm_Main.buffer_error), New Object() {5})
                End If

                Dim one_byte As String

                Do
                    ' A fresh one-space string is needed each time because the read overwrites its
                    ' contents in place.
                    one_byte = Space(1)

                    '8 Bit Lesen
                    State = FT_Read_String(FT_Handle, one_byte, 1, BytesReturned)

                    If State = FT_OK Then
                        ' A read that returns no byte, or a byte of value 255, ends the line
                        ' early. Trim drops space characters, while the carriage return is kept in
                        ' the line.
                        If BytesReturned > 0 And Asc(one_byte) < 255 Then
                            buffer = buffer & Trim(one_byte)
                        Else 'Wenn keine Daten zu lesen waren, dann raus
                            byte_wrong = True
                        End If
                    Else 'Wenn das Lesen fehlschlug , dann raus
                        ' A failed read ends the line, and whatever was collected is still passed
                        ' on.
                        ende = True
                    End If

                Loop Until Asc(one_byte) = &HD Or byte_wrong Or ende



                'Wert auslesen



                O_frm_Main.Invoke(New FRM_Main.setcallback_measure(AddressOf O_frm_Main.updatemeasure), New Object() {buffer})

            End If


            System.Threading.Thread.Sleep(1)

        Loop Until termination
    End Sub

    ''' <summary>
    ''' Matches a gain reply "V1" to "V5" followed by LF and CR, with or without "OK" before them.
    ''' It checks the matching menu item only, rewrites the label suffix and stores the step in
    ''' FRM_Main.gain. Any other text changes nothing.
    ''' </summary>
    Public Sub Return_Gain(ByVal Gain As String)
        Select Case Gain
            Case "V1" & vbLf & vbCr, "V1" & "OK" & vbLf & vbCr

                FRM_Main.Stufe1ToolStripMenuItem.Checked = True
                FRM_Main.Stufe2ToolStripMenuItem.Checked = False
                FRM_Main.Stufe3ToolStripMenuItem.Checked = False
                FRM_Main.Stufe4ToolStripMenuItem.Checked = False
                FRM_Main.Stufe5ToolStripMenuItem.Checked = False
                ' Keeps the label up to and including "=" and appends the factor; for "Gain = x
                ' 10", Left keeps "Gain =" and the result is "Gain = x 1". A label with no "=" has
                ' IndexOf -1, so only " x 1" remains.
                FRM_Main.GainToolStripStatusLabel.Text = Left(FRM_Main.GainToolStripStatusLabel.Text, FRM_Main.GainToolStripStatusLabel.Text.IndexOf("=") + 1) & " x 1"
                FRM_Main.gain = 1
            Case "V2" & vbLf & vbCr, "V2" & "OK" & vbLf & vbCr

                FRM_Main.Stufe1ToolStripMenuItem.Checked = False
                FRM_Main.Stufe2ToolStripMenuItem.Checked = True
                FRM_Main.Stufe3ToolStripMenuItem.Checked = False
                FRM_Main.Stufe4ToolStripMenuItem.Checked = False
                FRM_Main.Stufe5ToolStripMenuItem.Checked = False
                FRM_Main.GainToolStripStatusLabel.Text = Left(FRM_Main.GainToolStripStatusLabel.Text, FRM_Main.GainToolStripStatusLabel.Text.IndexOf("=") + 1) & " x 10"
                FRM_Main.gain = 2
            Case "V3" & vbLf & vbCr, "V3" & "OK" & vbLf & vbCr

                FRM_Main.Stufe1ToolStripMenuItem.Checked = False
                FRM_Main.Stufe2ToolStripMenuItem.Checked = False
                FRM_Main.Stufe3ToolStripMenuItem.Checked = True
                FRM_Main.Stufe4ToolStripMenuItem.Checked = False
                FRM_Main.Stufe5ToolStripMenuItem.Checked = False
                FRM_Main.GainToolStripStatusLabel.Text = Left(FRM_Main.GainToolStripStatusLabel.Text, FRM_Main.GainToolStripStatusLabel.Text.IndexOf("=") + 1) & " x 100"
                FRM_Main.gain = 3
            Case "V4" & vbLf & vbCr, "V4" & "OK" & vbLf & vbCr

                FRM_Main.Stufe1ToolStripMenuItem.Checked = False
                FRM_Main.Stufe2ToolStripMenuItem.Checked = False
                FRM_Main.Stufe3ToolStripMenuItem.Checked = False
                FRM_Main.Stufe4ToolStripMenuItem.Checked = True
                FRM_Main.Stufe5ToolStripMenuItem.Checked = False
                FRM_Main.GainToolStripStatusLabel.Text = Left(FRM_Main.GainToolStripStatusLabel.Text, FRM_Main.GainToolStripStatusLabel.Text.IndexOf("=") + 1) & " x 1000"
                FRM_Main.gain = 4
            Case "V5" & vbLf & vbCr, "V5" & "OK" & vbLf & vbCr

                FRM_Main.Stufe1ToolStripMenuItem.Checked = False
                FRM_Main.Stufe2ToolStripMenuItem.Checked = False
                FRM_Main.Stufe3ToolStripMenuItem.Checked = False
                FRM_Main.Stufe4ToolStripMenuItem.Checked = False
                FRM_Main.Stufe5ToolStripMenuItem.Checked = True
                FRM_Main.GainToolStripStatusLabel.Text = Left(FRM_Main.GainToolStripStatusLabel.Text, FRM_Main.GainToolStripStatusLabel.Text.IndexOf("=") + 1) & " x 10.000"
                FRM_Main.gain = 5
        End Select


    End Sub

    ''' <summary>
    ''' Parses one reading, drives the level bar and autogain, applies correction and filter
    ''' factors, scales to nano units, optionally averages and converts to dBm, then updates the
    ''' graph and the numeric display.
    ''' </summary>
    Public Sub Return_Measure(ByVal Amplitude As String)

        On Error Resume Next

        Dim dezimal As Integer
        Dim measure_unit As String = "nA"
        Dim device_power As Double
        Dim power_number As Double
        Dim filter_value_sum As Double
        Dim unitprefix As String


        ' The reply is one leading character, the number, a two-character unit and two trailing
        ' characters. For "+12.5nA" plus two end characters (length 9), the unit is characters 6
        ' to 7, "nA", and the number is characters 2 to 5, "12.5".
        unitprefix = Mid(Amplitude, Len(Amplitude) - 3, 2)
        device_power = FRM_Main.double_parser(Mid(Amplitude, 2, Len(Amplitude) - 5))

        'Progress Bar set value

        If FRM_Main.Stufe1ToolStripMenuItem.Checked = True Then FRM_Main.LevelToolStripProgressBar.Value = device_power / 122.85
        ' The bar value is the reading divided by a per-step constant; only the checked step's
        ' line applies, and steps 1 and 4, and 2 and 5, use the same divisor.
        If FRM_Main.Stufe2ToolStripMenuItem.Checked = True Then FRM_Main.LevelToolStripProgressBar.Value = device_power / 12.285
        If FRM_Main.Stufe3ToolStripMenuItem.Checked = True Then FRM_Main.LevelToolStripProgressBar.Value = device_power / 1.2285
        If FRM_Main.Stufe4ToolStripMenuItem.Checked = True Then FRM_Main.LevelToolStripProgressBar.Value = device_power / 122.85
        If FRM_Main.Stufe5ToolStripMenuItem.Checked = True Then FRM_Main.LevelToolStripProgressBar.Value = device_power / 12.285

        'Autogain when is left (autogain active)
        If FRM_Main.LevelToolStripProgressBar.Value > FRM_Main.Autogain_up_threshold Then FRM_Main.LevelToolStripProgressBar.ForeColor = Color.Red
        ' Above the upper threshold the bar turns red, and with autogain on the device is asked
        ' for one step lower, for example "V2" when gain is 3. FRM_Main.gain itself changes only
        ' when Return_Gain handles the device's reply.
        If FRM_Main.LevelToolStripProgressBar.Value > FRM_Main.Autogain_up_threshold Then
            If FRM_Main.Autogain = True Then
                If FRM_Main.gain > 1 Then
                    Send_Device("V" & CStr(FRM_Main.gain - 1))
                End If
            End If
        End If

        'Autogain when is right (autogain active)
        If FRM_Main.LevelToolStripProgressBar.Value < FRM_Main.Autogain_down_threshold Then FRM_Main.LevelToolStripProgressBar.ForeColor = Color.Red
        ' Below the lower threshold the request goes one step higher, capped at 5. A value exactly
        ' on a threshold leaves the bar colour unchanged.
        If FRM_Main.LevelToolStripProgressBar.Value < FRM_Main.Autogain_down_threshold Then
            If FRM_Main.Autogain = True Then
                If FRM_Main.gain < 5 Then
                    Send_Device("V" & CStr(FRM_Main.gain + 1))
                End If
            End If
        End If

        'Autogain when is in between (autogain active)
        If FRM_Main.LevelToolStripProgressBar.Value < FRM_Main.Autogain_up_threshold And FRM_Main.LevelToolStripProgressBar.Value > FRM_Main.Autogain_down_threshold Then FRM_Main.LevelToolStripProgressBar.ForeColor = Color.DarkBlue

        'Filter calc
        If FRM_Main.WavelengthToolStripTextBox.Text <> "" Then
            ' Outside the form's wavelength range or with an empty box, no filter correction is
            ' applied (factor 1).
            If CInt(FRM_Main.WavelengthToolStripTextBox.Text) < FRM_Main.min_wavelength Or CInt(FRM_Main.WavelengthToolStripTextBox.Text) > FRM_Main.max_wavelength Then
                filter_value_sum = 1
            Else
                filter_value_sum = 1

                For i = 0 To 5
                    ' Each enabled row (column 0 = 1) multiplies in the value for this wavelength.
                    ' Column 1 holds the row's start wavelength and values begin at column 3 in
                    ' steps of 10; for 550 with start 400, the column is 150 / 10 + 3 = 18.
                    If (FRM_Main.Filter_array(i, 0) = 1) Then filter_value_sum = filter_value_sum * FRM_Main.Filter_array(i, CInt((CInt(FRM_Main.WavelengthToolStripTextBox.Text) - FRM_Main.Filter_array(i, 1)) / 10 + 3))
                Next
                Math.Round(filter_value_sum, 6)
            End If
        Else
            filter_value_sum = 1
        End If


        ' Choose units ... in A
        If unitprefix = "uA" Then
            ' Only microamp readings are checked: the first two characters of the detector name
            ' select a limit, and a reading above it shows message 11 and sets timer_active to
            ' False. The check uses the raw value, before correction.
            Dim detect_typ As String = Left(FRM_Main.detector_name, 2)
            If (detect_typ = "I1" Or detect_typ = "F1" Or detect_typ = "F4" Or detect_typ = "F5") And device_power > 1000 Then
                ERROR_Messages(FRM_Main.language, 11)
                timer_active = False
            End If

            If (detect_typ = "S1" Or detect_typ = "S2" Or detect_typ = "S4") And device_power > 1200 Then
                ERROR_Messages(FRM_Main.language, 11)
                timer_active = False
            End If

            If (detect_typ = "I2" Or detect_typ = "FD") And device_power > 3000 Then
                ERROR_Messages(FRM_Main.language, 11)
                timer_active = False
            End If

            If (detect_typ = "I3" Or detect_typ = "FA") And device_power > 7000 Then
                ERROR_Messages(FRM_Main.language, 11)
                timer_active = False
            End If
            If (detect_typ = "G1" Or detect_typ = "G2" Or detect_typ = "F2" Or detect_typ = "F3") And device_power > 8000 Then
                ERROR_Messages(FRM_Main.language, 11)
                timer_active = False
            End If
        End If
        ' unit in Watt

        device_power = device_power / (Correction_factor * filter_value_sum)

        If unitprefix = "nW" Or unitprefix = "nA" Then device_power = device_power

        ' After division by Correction_factor times the filter product, these lines bring the
        ' value to nano units, so 2.5 uW becomes 2500.
        If unitprefix = "uW" Or unitprefix = "uA" Then device_power *= 1000

        If unitprefix = "mW" Or unitprefix = "mA" Then device_power *= 1000000

        If unitprefix = "W" Or unitprefix = "A" Then device_power *= 1000000000


        If FRM_Main.averaging_mode Then
            'Average count of samples

            If acquisition_init < FRM_Main.average_samples Then
                ' Start-up phase: a running mean over the samples so far. With a counter of 3, an
                ' old mean of 10 and a new value of 16, the result is (2 × 10 + 16) / 3 = 12.
                power_number = ((acquisition_init - 1) * average_old + device_power) / acquisition_init
                acquisition_init += 1

            Else
                ' After start-up, an exponential average: with 10 samples, 0.9 of the old average
                ' plus 0.1 of the new value.
                power_number = ((FRM_Main.average_samples - 1) / FRM_Main.average_samples) * average_old + device_power / FRM_Main.average_samples

            End If

            device_power = power_number
            average_old = power_number
        End If

        If FRM_Main.Units = 1 Then
            ' Converts nW to dBm with 1 mW as reference: 1,000,000 nW gives 0 dBm and 1000 nW
            ' gives -30 dBm.
            device_power = 10 * Math.Log10(device_power / 1000000)
        End If

        ' The graph receives the value before any unit prefix is chosen, so it is in nW or in dBm.
        If FRM_Main.zg1.Visible Then
            FRM_Main.redraw_graph(device_power)
        End If

        If FRM_Main.lbl_powerdisplay.Visible Then

            Dim dezimalsystem As Double
            Dim device_power_temp As Double

            If device_power > 0 Then
                dezimalsystem = Math.Log10(device_power)
            Else
                dezimalsystem = 0
            End If

            ' dezimal is the count of integer digits of the nW value. For 12345 nW, Log10 is about
            ' 4.09, giving 5, which is shown as 12.35µW. Zero or negative power gives 0, and below
            ' 0.1 nW the count is negative; both are shown in nW.
            dezimal = CInt(Math.Floor(dezimalsystem) + 1)

            ' In watt mode each group of three digits moves up one prefix: 12345 nW (5 digits) is
            ' divided by 1000 and shown as 12.35µW.
            If FRM_Main.Units = 0 Then
                Select Case dezimal
                    Case Is <= 3
                        device_power_temp = device_power
                        measure_unit = "nW"
                    Case 4, 5, 6
                        device_power_temp = device_power / 1000
                        measure_unit = "µW"
                    Case 7, 8, 9
                        device_power_temp = device_power / 1000000
                        measure_unit = "mW"
                    Case 10, 11, 12
                        device_power_temp = device_power / 1000000000
                        measure_unit = "W"
                    Case 13, 14, 15
                        device_power_temp = device_power / 1000000000000
                        measure_unit = "kW"
                End Select
            Else
                device_power_temp = device_power
                measure_unit = "dBm"
            End If

            ' A dBm value beyond ±1000, as from the logarithm of zero, is replaced by a fixed
            ' symbol, with "- " before it on the negative side and two spaces otherwise.
            If measure_unit = "dBm" And (device_power > 1000 Or device_power < -1000) Then

                If device_power < -1000 Then
                    FRM_Main.lbl_powerdisplay.Text = "- "
                Else
                    FRM_Main.lbl_powerdisplay.Text = "  "
                End If
                FRM_Main.lbl_powerdisplay.Text += ChrW(&H221E) & " " & measure_unit

                FRM_Main.SetSize_LCD()
            Else
                FRM_Main.lbl_powerdisplay.Text = CStr(Math.Round(device_power_temp, 2)) & measure_unit

                FRM_Main.SetSize_LCD()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles one information line by its prefix. The multiplier is reset to 1 on every call, so
    ''' it keeps a non-default value only when the line is a detector line that sets it.
    ''' </summary>
    Public Sub Return_OPMInfo(ByVal Info As String)
        FRM_Main.DetectorSensitivityMultiplier = 1


        If Left(Info, 3) = "TZA" Then
            FRM_Info.Lbl_Info_Device.Text = Info
        End If

        If Left(Info, 3) = "OPM" Then
            FRM_Info.Lbl_Info_Device.Text = Info
        End If

        If Left(Info, 7) = "Serial:" Then
            ' Takes a fixed-width five-character serial number after "Serial:".
            FRM_Info.Lbl_Info_Serial.Text = Mid(Info, 8, 5)
        End If

        If Left(Info, 20) = "DateofManufacturing:" Then
            FRM_Info.Lbl_Info_DOF.Text = Mid(Info, 21, 10)
        End If


        If Left(Info, 9) = "Detector:" Then 'Se ditector ingresa 
            ' Fixed layout: six name characters start at position 10, and the range follows. For
            ' "Detector:ABCDEF400nm-1100nm", the name is "ABCDEF", the minimum is "400" (up to the
            ' first "nm") and the maximum is "1100" (between "-" and the "nm" searched from
            ' position 24).
            FRM_Main.detector_name = Mid(Info, 10, 6)
            FRM_Main.min_wavelength_Detector = Mid(Info, 16, InStr(Info, "nm") - 16)
            FRM_Main.max_wavelength_Detector = Mid(Info, InStr(Info, "-") + 1, InStr(24, Info, "nm") - InStr(Info, "-") - 1)

            FRM_Info.Lbl_Info_Det.Text = Mid(Info, 10, 6) & " " & FRM_Main.min_wavelength_Detector & "nm - " & FRM_Main.max_wavelength_Detector & "nm"


            ' When the name starts with U to Z, its second character gives a power of ten: letters
            ' A to Z give 10^1 to 10^26 (C gives 1000), and digits 0 to 9 give 10^0 to 10^-9 (3
            ' gives 0.001).
            If Asc(Mid(Info, 10, 1)) >= 85 And Asc(Mid(Info, 10, 1)) <= 90 Then
                If Asc(Mid(Info, 11, 1)) >= 65 And Asc(Mid(Info, 11, 1)) <= 90 Then
                    FRM_Main.DetectorSensitivityMultiplier = Math.Pow(10, Asc(Mid(Info, 11, 1)) - 64)
                End If
                If Asc(Mid(Info, 11, 1)) >= 48 And Asc(Mid(Info, 11, 1)) <= 57 Then
                    FRM_Main.DetectorSensitivityMultiplier = Math.Pow(10, -(Asc(Mid(Info, 11, 1)) - 48))
                End If
            End If

            ' Runs after the detector range is stored, so the check uses the new limits.
            FRM_Main.check_minmax_wavelength()

        End If

    End Sub

    ''' <summary>
    ''' Takes five characters from position 4 as the correction value and multiplies in the
    ''' multiplier from the latest Return_OPMInfo call. The product is the divisor for every later
    ''' reading in Return_Measure.
    ''' </summary>
    Public Sub Return_LambdaCorrection(ByVal Correction As String)

        Correction = Mid(Correction, 4, 5)

        Correction_factor = FRM_Main.double_parser(Correction)
        Correction_factor = Correction_factor * FRM_Main.DetectorSensitivityMultiplier

        break = False

    End Sub

    ''' <summary>
    ''' "DETERR" greys out the controls and shows message 3 only on the change into the fault.
    ''' "DETOK" repeats the "$I" request and the stored wavelength, restores the controls and shows
    ''' message 6.
    ''' </summary>
    Public Sub Return_Detektor_Error(ByVal Err As String)

        If Left(Err, 6) = "DETERR" Then
            If Not DET_ERR Then
                ERROR_Messages(FRM_Main.language, 3)
            End If
            FRM_Main.grey_out(0)
            DET_ERR = True
        End If

        If Left(Err, 5) = "DETOK" Then
            Send_Device("$I")
            Sleep(300)
            Send_Wavelength(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Lambda", "500"))
            FRM_Main.grey_out(1)
            ERROR_Messages(FRM_Main.language, 6)
            DET_ERR = False
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the detector handler, with message 12 on entering the fault. Recovery sends
    ''' "$I" again but does not resend the wavelength and shows no message.
    ''' </summary>
    Public Sub Return_Power_Error(ByVal Err As String)
        If Left(Err, 6) = "PWRERR" Then
            If Not PWR_ERR Then
                ERROR_Messages(FRM_Main.language, 12)
            End If
            FRM_Main.grey_out(0)
            PWR_ERR = True
        End If

        If Left(Err, 5) = "PWROK" Then
            Send_Device("$I")
            Sleep(300)
            FRM_Main.grey_out(1)
            PWR_ERR = False
        End If

    End Sub



End Module
