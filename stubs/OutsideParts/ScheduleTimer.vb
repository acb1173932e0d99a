' Stands in for the outside Schedule library: a timer that raises Elapsed at the scheduled times.
Namespace Schedule

    Public Class ScheduledEventArgs
        Inherits EventArgs
        Public ReadOnly EventTime As DateTime
        Public Sub New(ByVal eventTime As DateTime)
            Me.EventTime = eventTime
        End Sub
    End Class

    Public Class ExceptionEventArgs
        Inherits EventArgs
        Public ReadOnly [Error] As Exception
        Public ReadOnly EventTime As DateTime
        Public Sub New(ByVal [error] As Exception, ByVal eventTime As DateTime)
            Me.Error = [error]
            Me.EventTime = eventTime
        End Sub
    End Class

    Public Class ScheduleTimer
        Public Event Elapsed(ByVal sender As Object, ByVal e As ScheduledEventArgs)
        ' A handler that throws is reported here.
        Public Event [Error](ByVal sender As Object, ByVal e As ExceptionEventArgs)

        Private ReadOnly _next As New List(Of DateTime)
        Private ReadOnly _intervals As New List(Of TimeSpan)
        Private ReadOnly _timer As New System.Threading.Timer(AddressOf OnTick)

        ''' <summary>
        ''' Runs at start and then every interval (a start in the past runs at its next step), e.g.
        ''' a daily scan at a time of day, or definition updates every few hours from now.
        ''' </summary>
        Public Sub AddEvent(ByVal start As DateTime, ByVal interval As TimeSpan)
            SyncLock _next
                _next.Add(start)
                _intervals.Add(interval)
                Arm(DateTime.Now)
            End SyncLock
        End Sub

        Public Sub ClearJobs()
            SyncLock _next
                _next.Clear()
                _intervals.Clear()
                _timer.Change(-1, -1)
            End SyncLock
        End Sub

        ' Moves each time past now, then waits for the earliest.
        Private Sub Arm(ByVal now As DateTime)
            Dim first = DateTime.MaxValue
            For i = 0 To _next.Count - 1
                If _next(i) <= now Then _next(i) = _next(i).AddTicks(((now - _next(i)).Ticks \ _intervals(i).Ticks + 1) * _intervals(i).Ticks)
                If _next(i) < first Then first = _next(i)
            Next
            If _next.Count > 0 Then _timer.Change(CLng(Math.Max(0, (first - now).TotalMilliseconds)) + 1, -1)
        End Sub

        Private Sub OnTick(ByVal state As Object)
            Dim now = DateTime.Now
            Dim due As New List(Of DateTime)
            SyncLock _next
                For Each t In _next
                    If t <= now Then due.Add(t)
                Next
                Arm(now)
            End SyncLock
            For Each t In due
                Try
                    RaiseEvent Elapsed(Me, New ScheduledEventArgs(t))
                Catch ex As Exception
                    RaiseEvent [Error](Me, New ExceptionEventArgs(ex, t))
                End Try
            Next
        End Sub
    End Class

End Namespace
