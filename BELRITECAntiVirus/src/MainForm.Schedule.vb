Partial Friend Class MainForm

    ' The scan periods the schedule list offers; "Starting from" repeats daily from its date.
    Private Shared ReadOnly SchedulePeriods As New Dictionary(Of String, TimeSpan) From {
        {"Hourly", TimeSpan.FromHours(1)}, {"Daily", TimeSpan.FromDays(1)}, {"Every 2 days", TimeSpan.FromDays(2)},
        {"Every 3 days", TimeSpan.FromDays(3)}, {"Weekly", TimeSpan.FromDays(7)}, {"Every 2 weeks", TimeSpan.FromDays(14)},
        {"Monthly", TimeSpan.FromDays(30)}, {"Starting from", TimeSpan.FromDays(1)}}

    ' The definition updates run on a timer of their own, so each event tells its job.
    Friend WithEvents seUpdateTimer As New Schedule.ScheduleTimer

    ''' <summary>
    ''' Sets the schedule timers from the saved settings: the complete system scan from its start
    ''' date at its time of day, repeating by its period, and the definition updates every
    ''' DefinitionUpdates minutes from now.
    ''' </summary>
    Private Sub LoadSchedulerSettings()
        seScheduleTimer.ClearJobs()
        seUpdateTimer.ClearJobs()
        Dim period As TimeSpan, timeOfDay As Date
        If SchedulePeriods.TryGetValue(My.Settings.CompleteSystemScanPeriod, period) Then
            Date.TryParse(My.Settings.CompleteSystemScanTime, timeOfDay)
            seScheduleTimer.AddEvent(My.Settings.CompleteSystemScanStartingFrom.Date + timeOfDay.TimeOfDay, period)
        End If
        If My.Settings.DefinitionUpdates > 0 Then seUpdateTimer.AddEvent(Now, TimeSpan.FromMinutes(My.Settings.DefinitionUpdates))
    End Sub

    Private Sub ApplySchedule()
        LoadSchedulerSettings()
    End Sub

End Class
