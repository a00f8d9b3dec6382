Imports System.Net
Imports System.Net.Sockets

Namespace SolmeTix.Net
    ''' <summary>
    ''' SNTP client: one request to a server's UDP port 123.
    ''' </summary>
    Public Class getNTP
        Private Const NtpPort As Integer = 123
        Private Const TimeoutMilliseconds As Integer = 3000

        ''' <summary>
        ''' Returns the server's transmit time as local time; throws when no answer comes.
        ''' </summary>
        Public Function DoSocketNTPTime(ByVal server As String) As Date
            Dim request(47) As Byte
            ' LI 0, version 3, mode 3 (client)
            request(0) = &H1B
            Using udp As New UdpClient()
                udp.Client.ReceiveTimeout = TimeoutMilliseconds
                udp.Connect(server, NtpPort)
                udp.Send(request, request.Length)
                Dim remote As New IPEndPoint(IPAddress.Any, 0)
                Dim reply() As Byte = udp.Receive(remote)
                If reply.Length < 48 Then Throw New ApplicationException("Short NTP reply")
                ' Transmit timestamp: seconds and fraction since 1900-01-01, big-endian.
                Dim seconds As ULong = ReadUInt32(reply, 40)
                Dim fraction As ULong = ReadUInt32(reply, 44)
                Dim milliseconds As Double = seconds * 1000.0 + fraction * 1000.0 / 4294967296.0
                Return New DateTime(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddMilliseconds(milliseconds).ToLocalTime()
            End Using
        End Function

        Private Shared Function ReadUInt32(ByVal data() As Byte, ByVal offset As Integer) As ULong
            Return (CULng(data(offset)) << 24) Or (CULng(data(offset + 1)) << 16) Or (CULng(data(offset + 2)) << 8) Or CULng(data(offset + 3))
        End Function
    End Class
End Namespace
