' Stand-in for Microsoft SQL Server (not the real server).
' SQL Server Browser on UDP: answers instance queries (CLNT_UCAST_INST 0x04) for ANY instance name,
' and instance listings (CLNT_BCAST_EX 0x02 / CLNT_UCAST_EX 0x03), with the stand-in's TCP port, so
' a data source "<machine>\<instance>" reaches it.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class Browser
    Private ReadOnly _udp As UdpClient
    Private ReadOnly _tcpPort As Integer
    Private ReadOnly _serverName As String

    Public Sub New(address As IPAddress, port As Integer, tcpPort As Integer, serverName As String)
        _udp = New UdpClient(New IPEndPoint(address, port))
        _tcpPort = tcpPort
        _serverName = serverName
    End Sub

    Public Sub Start()
        Dim t As New Threading.Thread(AddressOf Listen) With {.IsBackground = True, .Name = "browser"}
        t.Start()
    End Sub

    Private Function Entry(instance As String) As String
        Return "ServerName;" & _serverName & ";InstanceName;" & instance.ToUpperInvariant() & ";IsClustered;No;Version;11.0.3128.0;tcp;" & _tcpPort & ";;"
    End Function

    Private Sub Listen()
        Do
            Try
                Dim remote As New IPEndPoint(IPAddress.Any, 0)
                Dim req = _udp.Receive(remote)
                If req.Length = 0 Then Continue Do
                Dim text As String = Nothing
                Select Case req(0)
                    Case 2, 3
                        text = Entry("MSSQLSERVER") & Entry("DrabeDexNet")
                    Case 4
                        Dim name = Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd(ChrW(0))
                        text = Entry(If(name = "", "MSSQLSERVER", name))
                    Case &HF
                        ' CLNT_UCAST_DAC: no dedicated admin connection; answer with the same port
                        _udp.Send(New Byte() {5, 6, 0, 1, CByte(_tcpPort And &HFF), CByte(_tcpPort >> 8)}, 6, remote)
                End Select
                If text IsNot Nothing Then
                    Dim body = Encoding.ASCII.GetBytes(text)
                    Dim reply(body.Length + 2) As Byte
                    reply(0) = 5
                    reply(1) = CByte(body.Length And &HFF) : reply(2) = CByte(body.Length >> 8)
                    Buffer.BlockCopy(body, 0, reply, 3, body.Length)
                    _udp.Send(reply, reply.Length, remote)
                End If
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
                Exit Do
            End Try
        Loop
    End Sub
End Class
