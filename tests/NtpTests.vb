Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Xunit

''' <summary>
''' The NTP plugin (004_briviTix) against an SNTP responder that the test runs on 127.0.0.1:123.
''' </summary>
<Collection("cwd")>
Public Class NtpTests
    ''' <summary>
    ''' Half a second past the whole second tests the fractional part of the timestamp as well as
    ''' the seconds.
    ''' </summary>
    Private Shared ReadOnly ServerTime As New DateTime(2026, 3, 4, 5, 6, 7, 500, DateTimeKind.Utc)

    ''' <summary>
    ''' Answers one request with ServerTime as the transmit timestamp.
    ''' </summary>
    Private Shared Function StartResponder() As Thread
        ' The socket is bound before the thread starts, so a request cannot arrive before anything
        ' listens.
        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 123))
        Dim t As New Thread(Sub()
                                Dim remote As New IPEndPoint(IPAddress.Any, 0)
                                ' With a five-second timeout, the thread ends even if no request
                                ' comes, and Finally closes the socket either way.
                                udp.Client.ReceiveTimeout = 5000
                                Try
                                    udp.Receive(remote)
                                    ' A 48-byte SNTP reply; only byte 0 and the transmit timestamp
                                    ' in bytes 40 to 47 are filled in.
                                    Dim reply(47) As Byte
                                    reply(0) = &H1C
                                    ' NTP counts from its epoch in UTC: whole seconds go in bytes
                                    ' 40 to 43, and the fraction times 2^32 in bytes 44 to 47, so
                                    ' 500 ms gives a fraction of 2147483648.
                                    Dim ms As Double = (ServerTime - New DateTime(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalMilliseconds
                                    Dim seconds As ULong = CULng(Math.Floor(ms / 1000))
                                    Dim fraction As ULong = CULng((ms / 1000 - seconds) * 4294967296.0)
                                    For i As Integer = 0 To 3
                                        ' Shifts of 24, 16, 8 and 0 put the most significant byte
                                        ' first, which is network order.
                                        reply(40 + i) = CByte((seconds >> (24 - 8 * i)) And &HFF)
                                        reply(44 + i) = CByte((fraction >> (24 - 8 * i)) And &HFF)
                                    Next
                                    udp.Send(reply, reply.Length, remote)
                                Finally
                                    udp.Close()
                                End Try
                            End Sub)
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub DoSocketNTPTimeReturnsTheServersTimeOrThrows()
        Dim t As Thread = StartResponder()
        Dim got As Date = New briviTix.SolmeTix.Net.getNTP().DoSocketNTPTime("127.0.0.1")
        t.Join()
        ' The result is in local time; the 1 ms tolerance absorbs rounding of the fraction.
        Assert.Equal(ServerTime.ToLocalTime(), got, TimeSpan.FromMilliseconds(1))

        ' Nothing answers on 127.0.0.2.
        Assert.ThrowsAny(Of Exception)(Function() New briviTix.SolmeTix.Net.getNTP().DoSocketNTPTime("127.0.0.2"))
    End Sub

    <Fact>
    Public Sub SynchronizeFromTheMenuShowsSuccess()
        Using New RunFolder()
            Dim s As New briviTix.Settings
            ' The server address is read from the settings file when the menu is clicked, so
            ' rewriting the file below changes the next click.
            s.strNtpUrl = "127.0.0.1"
            s.SettingWrite()
            Dim host As New TestHost
            Dim plugin As New briviTix.PluginNTP.PluginNTP
            plugin.Host = host
            Dim menu As ToolStripMenuItem = plugin.Init()

            Dim t As Thread = StartResponder()
            menu.DropDownItems(0).PerformClick()
            t.Join()
            Assert.Equal({New briviTix.Language().MessageSucceed}, host.Messages)

            s.strNtpUrl = "127.0.0.2"
            s.SettingWrite()
            menu.DropDownItems(0).PerformClick()
            ' A failed synchronisation goes to Alerts, not to Messages.
            Assert.Single(host.Alerts)
        End Using
    End Sub
End Class
