' Stand-in for FindEZBridge.exe, the finder of EZBridges on the network. It asks the EZBridge
' stand-in over UDP on this machine and writes the address that answered to the file EZBridgeIP in
' the working directory.
Imports System.Net
Imports System.Net.Sockets

Module FindEZBridge
    Sub Main()
        Using udp As New UdpClient()
            udp.Client.ReceiveTimeout = 3000
            Dim ask As Byte() = Text.Encoding.ASCII.GetBytes("FindEZBridge")
            udp.Send(ask, ask.Length, New IPEndPoint(IPAddress.Loopback, EZBridgeStandIn.DiscoveryPort))
            Dim from As New IPEndPoint(IPAddress.Any, 0)
            Try
                udp.Receive(from)
                IO.File.WriteAllText("EZBridgeIP", from.Address.ToString() & vbCrLf)
            Catch ex As SocketException
                Console.WriteLine("No EZBridge answered")
            End Try
        End Using
    End Sub
End Module
