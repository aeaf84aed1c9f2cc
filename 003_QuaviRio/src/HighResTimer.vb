Public Class HighResTimer
    Private isPerfCounterSupported As Boolean = False
    Private timerFrequency As Long = 0
    Public Declare Function QueryPerformanceCounter Lib "Kernel32.dll" (ByRef count As Long) As Boolean
    Public Declare Function QueryPerformanceFrequency Lib "Kernel32.dll" (ByRef timerFrequency As Long) As Boolean
    Public Declare Function timeBeginPeriod Lib "winmm.dll" (ByRef period As UInteger) As UInteger
    Public Declare Function timeEndPeriod Lib "winmm.dll" (ByRef period As UInteger) As UInteger

    Public Sub New()
        ' check if performance counter is supported and get the frequency
        Dim result As Boolean = False
        Try
            result = QueryPerformanceFrequency(timerFrequency)
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            ' Without kernel32 (not Windows) the DateTime default below is used.
        End Try
        If result AndAlso timerFrequency <> 1000 Then
            isPerfCounterSupported = True
        Else
            ' default to DateTime
            timerFrequency = 1000
        End If
    End Sub
    Public ReadOnly Property Frequency() As Long
        Get
            Return timerFrequency
        End Get
    End Property
    Public ReadOnly Property Value() As Long
        Get
            Dim tickCount As Long = 0
            If isPerfCounterSupported Then
                QueryPerformanceCounter(tickCount)
                Return tickCount
            End If
            ' in this case using DateTime is probably good
            ' enough, since we can't get better resolution
            Return Environment.TickCount
        End Get
    End Property

    Public Sub Test()
        Dim i As Integer
        Dim HRT As New HighResTimer()
        Dim startTime, endTime, measuredTime As Long
        startTime = HRT.Value
        Dim timeToSpendInOperation As Long

        ' Time spent in operation.
        For i = 0 To 9999
            i += 1
            i -= 1
        Next i

        endTime = HRT.Value
        measuredTime = endTime - startTime
        ' the measured time is in "counts" at a rate of HRT.Frequency per second.
        ' Now normalize to scale of 1000= one second. (or use whatever units you need)
        timeToSpendInOperation = CType((measuredTime * 10000 / HRT.Frequency), Long)
        MessageBox.Show("Time Spent in operation (tenths of ms) " + timeToSpendInOperation.ToString() + _
          vbLf & "Counter Value At Start: " + startTime.ToString() + vbLf & _
          "Counter Value At End : " + endTime.ToString() + vbLf & _
          "Counter Frequency : " + HRT.Frequency.ToString())
    End Sub
End Class
