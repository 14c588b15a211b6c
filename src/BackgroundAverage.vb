''' <summary>
''' Keeps a running mean of count samples, passing each new sample through a delay list before it
''' joins the averaging window. Once the delay list holds more than its length, its oldest sample
''' moves into the window, and the window then drops its own oldest sample beyond the averaging
''' length. With delay 4 and window 8, the first sample reaches the window on the fifth Add and the
''' window fills on the twelfth.
''' </summary>
Public Class BackgroundAverage
    Private CountsBuffer As New List(Of Integer)(600)
    Private CountsBufferLength As Integer = 8
    Private CountsDelayBuffer As New List(Of Integer)(120)
    Private CountsDelayBufferLength As Integer = 4

    ReadOnly Property SecondsRemaining As Integer
        Get
            Return CountsBufferLength - AverageLength
        End Get
    End Property

    ReadOnly Property AverageCountsPerSecond As Double
        Get
            Try
                ' Average throws on an empty list, so an empty window reports 0.
                Return CountsBuffer.Average
            Catch
                Return 0
            End Try
        End Get
    End Property

    ReadOnly Property AverageLength As Integer
        Get
            Return CountsBuffer.Count
        End Get
    End Property

    ReadOnly Property EstablishingBackground
        Get
            Return CountsBuffer.Count < CountsBufferLength
        End Get
    End Property

    Sub DiscardRecentSeconds()
        CountsDelayBuffer.Clear()
    End Sub

    Sub Clear()
        CountsDelayBuffer.Clear()
        CountsBuffer.Clear()
    End Sub

    Sub SetBackgroundAveraging(DelayTimeSecs As Integer, AveragingTime As Integer)
        CountsDelayBufferLength = DelayTimeSecs
        CountsBufferLength = AveragingTime
        Clear()
    End Sub

    Sub Add(newcounts As System.UInt32)
        CountsDelayBuffer.Add(CInt(newcounts))
        If CountsDelayBuffer.Count > CountsDelayBufferLength Then
            CountsBuffer.Add(CountsDelayBuffer.First)
            CountsDelayBuffer.Remove(CountsDelayBuffer.First)
            If CountsBuffer.Count > CountsBufferLength Then
                CountsBuffer.Remove(CountsBuffer.First)
            End If
        End If
    End Sub

End Class
