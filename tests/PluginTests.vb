Imports Xunit

''' <summary>
''' The time signal (003_garvoRia) and alarm (007_telneFen) plugins, driven as the host drives them.
''' </summary>
<Collection("cwd")>
Public Class PluginTests
    <Fact>
    Public Sub TimeSignalSavedOnIsCheckedAndChimesOnceAtTheHour()
        Using New RunFolder()
            Dim s As New garvoRia.Settings
            s.flgTimeSignal = True
            s.SettingWrite()
            Dim host As New TestHost
            Dim plugin As New garvoRia.PluginTimeSignal.PluginTimeSignal
            plugin.Host = host
            Assert.True(plugin.Init().Checked)

            ' The host passes year, month, intWeek, day, hour, minute and second; 14:59:59 is
            ' before the hour, so nothing chimes.
            plugin.Clock(2026, 1, 1, 5, 14, 59, 59)
            Assert.Empty(host.Messages)
            ' 15:00:00 chimes. Once ResultMessage has acknowledged it, 15:00:01 and 15:00:30 add
            ' nothing, leaving one message in all.
            plugin.Clock(2026, 1, 1, 5, 15, 0, 0)
            plugin.ResultMessage("TimeSignal")
            plugin.Clock(2026, 1, 1, 5, 15, 0, 1)
            plugin.Clock(2026, 1, 1, 5, 15, 0, 30)
            Assert.Equal({"15時になりました"}, host.Messages)

            ' At midnight the break time, five seconds back, lies in the day before.
            Dim midnight As New garvoRia.PluginTimeSignal.PluginTimeSignal
            midnight.Host = host
            ' A fresh plugin called first at 0:00:02 still chimes for hour 0.
            midnight.Clock(2026, 1, 4, 6, 0, 0, 2)
            Assert.Equal({"15時になりました", "0時になりました"}, host.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub OneTimeAlarmRingsInItsWindowAndSwitchesOff()
        Using New RunFolder()
            Dim s As New telneFen.Settings
            s.AlarmSettings(1).strAlarm = "07:30:00"
            s.AlarmSettings(1).flgAlarm = True
            s.SettingWrite()
            Dim host As New TestHost
            Dim plugin As New telneFen.PluginAlarm.PluginAlarm
            plugin.Host = host

            ' One second before 07:30:00 nothing rings; 07:30:03 still lies in the alarm's window
            ' and rings.
            plugin.Clock(2026, 1, 1, 5, 7, 29, 59)
            Assert.Empty(host.Messages)
            plugin.Clock(2026, 1, 1, 5, 7, 30, 3)
            Assert.Single(host.Messages)
            ' A one-time alarm clears its own flag in the saved settings once it has rung.
            Assert.False(New telneFen.Settings().SettingRead().AlarmSettings(1).flgAlarm)
            plugin.ResultMessage("Alarm")
        End Using
    End Sub

    <Fact>
    Public Sub EveryDayAlarmRingsAfterAOneTimeAlarm()
        Using New RunFolder()
            Dim s As New telneFen.Settings
            s.AlarmSettings(1).strAlarm = "07:30:00"
            s.AlarmSettings(1).flgAlarm = True
            s.AlarmSettings(2).strAlarm = "07:31:00"
            s.AlarmSettings(2).flgAlarm = True
            s.AlarmSettings(2).flgEveryday = True
            s.SettingWrite()
            Dim host As New TestHost
            Dim plugin As New telneFen.PluginAlarm.PluginAlarm
            plugin.Host = host

            ' Each second of 07:30 is passed, as the host would pass it, before 07:31:00; the
            ' every-day alarm must still ring afterwards, making two messages.
            For second As Integer = 0 To 59
                plugin.Clock(2026, 1, 1, 5, 7, 30, second)
            Next
            plugin.Clock(2026, 1, 1, 5, 7, 31, 0)
            Assert.Equal(2, host.Messages.Count)
            plugin.ResultMessage("Alarm")
        End Using
    End Sub

    ''' <summary>
    ''' Makes the protected key handlers callable so the test can type into the form.
    ''' </summary>
    Private Class KeyedInputTime
        Inherits telneFen.InputTime
        Public Sub Press(ByVal ParamArray keys() As Keys)
            For Each k As Keys In keys
                OnKeyDown(New KeyEventArgs(k))
                OnKeyUp(New KeyEventArgs(k))
            Next
        End Sub
    End Class

    <Fact>
    Public Sub InputTimeBuildsTheTimeAndRefusesHour25()
        Dim f As New KeyedInputTime
        f.strAlarm = "00:00:00"
        f.Show()
        ' The digits fill HH:MM from the left: 0, 7, 3, 5 give 07:35, and Enter stores it with 00
        ' seconds.
        f.Press(Keys.D0, Keys.D7, Keys.D3, Keys.D5, Keys.Enter)
        Assert.Equal("07:35:00", f.strAlarm)

        ' Clear, the Delete key, sets the time back to 00:00.
        Dim c As New KeyedInputTime
        c.strAlarm = "07:35:00"
        c.Show()
        c.Press(Keys.Delete, Keys.Enter)
        Assert.Equal("00:00:00", c.strAlarm)

        Dim g As New KeyedInputTime
        g.strAlarm = "00:00:00"
        g.Show()
        ' The refusal is a message box.
        Dim closer As Timer = StartModalCloser()
        ' Hour 25 is refused: a message box appears, strAlarm keeps its value and the form stays
        ' open.
        g.Press(Keys.D2, Keys.D5, Keys.D0, Keys.D0, Keys.Enter)
        closer.Stop()
        Assert.Equal("00:00:00", g.strAlarm)
        Assert.False(g.IsDisposed)
        g.Close()
    End Sub
End Class
