Imports System.Math
Imports System.Threading

Module MOD_Timer
    Public Interval As Long
    Public timer_active As Boolean
    Private Declare Function QueryPerformanceCounter Lib "Kernel32" (ByRef X As Long) As Short
    Private Declare Function QueryPerformanceFrequency Lib "Kernel32" (ByRef X As Long) As Short
    ''' <summary>
    ''' Setting this ends acquisition_timer after its current cycle, and it also cuts short a long
    ''' sleep.
    ''' </summary>
    Public termination As Boolean = False
    Public break As Boolean = False
    ''' <summary>
    ''' Runs until termination, sending "$E" once per interval by sleeping through most of the wait
    ''' and then spinning on the performance counter for the rest.
    ''' </summary>
    Public Sub acquisition_timer()
        Dim act_timer As Long
        Dim timer As Long
        Dim IntervalTemp As Long = 0
        Dim IntervalTemp2 As Long
        Dim stop_time As Long
        Dim frequency As Long

        QueryPerformanceFrequency(frequency)

        Do
            ' While this is false, the loop only idles in 100 ms sleeps and sends nothing.
            If timer_active Then
                IntervalTemp = Interval
                ' This is kept unchanged so that a change to Interval during a long wait can be
                ' noticed.
                IntervalTemp2 = Interval
                If IntervalTemp < FRM_Main.min_sampling_rate Then
                    IntervalTemp = FRM_Main.min_sampling_rate
                End If
                ' Converts milliseconds to counter ticks. For example, at 10,000,000 ticks per
                ' second, 250 ms gives 2,500,000 ticks.
                stop_time = frequency * IntervalTemp / 1000
                QueryPerformanceCounter(timer)
                ' Turns the tick count into an absolute counter deadline.
                timer = timer + stop_time
                If IntervalTemp <= 500 Then
                    ' Sleeps one millisecond short, and the counter spin below ends on time.
                    Thread.Sleep(IntervalTemp - 1)
                Else
                    ' Sleeps in 500 ms steps, so for 1200 ms it sleeps 500 and 500, leaves 200,
                    ' and then sleeps 199.
                    Do
                        Thread.Sleep(500)
                        IntervalTemp = IntervalTemp - 500
                    Loop Until IntervalTemp < 500 Or Interval <> IntervalTemp2 Or termination = True
                    If IntervalTemp < 500 And IntervalTemp > 1 Then
                        Sleep(IntervalTemp - 1)
                    End If
                End If
                ' On the long path, if Interval changed or termination was set before the wait ran
                ' below 500, this cycle skips the spin and the send.
                If IntervalTemp <= 500 Then
                    Do
                        QueryPerformanceCounter(act_timer)
                    Loop Until act_timer > timer
                    ' While break is set, timing continues but nothing is sent.
                    If Not break Then Send_Device("$E")
                End If
            Else
                Thread.Sleep(100)
            End If
        Loop Until termination = True
    End Sub
End Module
