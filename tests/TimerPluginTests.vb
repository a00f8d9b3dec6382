Imports Xunit

''' <summary>
''' The noodle timer (002_lanreBex) and stopwatch (006_brisaRix) plugins, driven through their menus.
''' </summary>
<Collection("cwd")>
Public Class TimerPluginTests
    <Fact>
    Public Sub NoodleTimerRingsThreeMinutesAfterItStarts()
        Using New RunFolder()
            Dim host As New TestHost
            Dim plugin As New lanreBex.PluginNoodle.PluginNoodle
            ' The host is set before Init, since the plugin reports its messages through it.
            plugin.Host = host
            Dim menu As ToolStripMenuItem = plugin.Init()

            plugin.Clock(2026, 1, 1, 5, 12, 0, 0)
            menu.PerformClick()
            ' The last two arguments go from 0,0 to 2,59: nothing may ring before 3,0.
            plugin.Clock(2026, 1, 1, 5, 12, 2, 59)
            Assert.Empty(host.Messages)
            plugin.Clock(2026, 1, 1, 5, 12, 3, 0)
            ' One message after both the 3,0 and 3,1 ticks means the timer rings once and does not
            ' repeat.
            plugin.Clock(2026, 1, 1, 5, 12, 3, 1)
            Assert.Single(host.Messages)
            plugin.ResultMessage("Noodle")
        End Using
    End Sub

    Private Shared Function OpenStopwatches() As List(Of Form)
        Dim found As New List(Of Form)
        For Each f As Form In Application.OpenForms
            ' Stopwatch windows are found by their type among all open forms.
            If TypeOf f Is brisaRix.STW Then found.Add(f)
        Next
        Return found
    End Function

    <Fact>
    Public Sub StopwatchOpensOnceAndReopensWhereItClosed()
        Using New RunFolder()
            Dim plugin As New brisaRix.PluginSTW.PluginSTW
            plugin.Host = New TestHost
            Dim menu As ToolStripMenuItem = plugin.Init()

            menu.PerformClick()
            ' A second click must reuse the open window rather than open another.
            menu.PerformClick()
            Assert.Single(OpenStopwatches())

            Dim stw As Form = OpenStopwatches()(0)
            ' The window is moved before closing, so the reopen at the next click must restore
            ' (120,90).
            stw.Location = New Point(120, 90)
            stw.Close()
            Assert.Empty(OpenStopwatches())

            menu.PerformClick()
            Assert.Equal(New Point(120, 90), OpenStopwatches()(0).Location)
            OpenStopwatches()(0).Close()
        End Using
    End Sub
End Class
