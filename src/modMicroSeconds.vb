Imports System.Diagnostics.Stopwatch

Public Module modMicroSeconds

    '' /// <summary>
    '' /// Stops program execution during the specified number of microseconds
    '' /// </summary>
    '' /// <param name="usec">Number of microseconds to stop program execution</param>
    Public Sub delay_usec(ByVal usec As Double)
        ' Converts microseconds to Stopwatch ticks: at a 10 MHz Frequency, 50 us is 500 ticks. The
        ' loop busy-waits, keeping the calling thread occupied.
        Dim the_end_ticks As Long = CLng(Frequency * usec / 1000000)

        Dim second As Stopwatch = Stopwatch.StartNew()
        While second.ElapsedTicks < the_end_ticks
            System.Threading.Thread.SpinWait(10)
        End While
        second.[Stop]()

    End Sub

End Module
