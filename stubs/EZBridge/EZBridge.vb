' Stand-in for the EZBridge, a network device that cannot be had here. It listens on 127.0.0.1:
' TCP on the port given on its command line for the XML commands, FTP on port 21 for the upgrade
' image and UDP on DiscoveryPort for FindEZBridge.exe. It keeps timers, macros, the password and the
' settings it is sent, and passes SndIns to the module stand-ins of modules.txt.
Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

Public Class EZBridgeStandIn
    Public Const DiscoveryPort As Integer = 9761
    Private ReadOnly timers As New SortedDictionary(Of Integer, String)
    Private ReadOnly macros As New SortedDictionary(Of Integer, String)
    Private ReadOnly settings As New Dictionary(Of String, String)
    Private nextRecord As Integer = 1
    Private password As String = Nothing
    Public ImageBytes As Integer = -1

    Public Shared Sub Main(ByVal args() As String)
        Dim bridge As New EZBridgeStandIn()
        bridge.Start(If(args.Length > 0, CInt(args(0)), 23))
        Console.WriteLine("EZBridge stand-in on 127.0.0.1:" & If(args.Length > 0, args(0), "23"))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start(ByVal port As Integer)
        Dim tcp As New TcpListener(IPAddress.Loopback, port)
        tcp.Start()
        Background(Sub()
                       While True
                           Dim client As TcpClient = tcp.AcceptTcpClient()
                           Background(Sub() Serve(client.GetStream()))
                       End While
                   End Sub)
        Dim ftp As New TcpListener(IPAddress.Loopback, 21)
        ftp.Start()
        Background(Sub()
                       While True
                           Dim client As TcpClient = ftp.AcceptTcpClient()
                           Background(Sub() ServeFtp(client))
                       End While
                   End Sub)
        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, DiscoveryPort))
        Background(Sub()
                       While True
                           Dim from As New IPEndPoint(IPAddress.Any, 0)
                           udp.Receive(from)
                           Dim answer As Byte() = Encoding.ASCII.GetBytes("EZBridge")
                           udp.Send(answer, answer.Length, from)
                       End While
                   End Sub)
    End Sub

    Private Shared Sub Background(ByVal work As Threading.ThreadStart)
        Dim t As New Threading.Thread(work) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Serve(ByVal stream As NetworkStream)
        Dim buffer(4095) As Byte
        Dim pending As String = ""
        Dim write As Action(Of String) = Sub(text)
                                             Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
                                             SyncLock stream
                                                 stream.Write(bytes, 0, bytes.Length)
                                             End SyncLock
                                         End Sub
        Try
            While True
                Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
                If count = 0 Then Exit While
                pending &= Encoding.ASCII.GetString(buffer, 0, count)
                Dim m As Match = Regex.Match(pending, "<command>(.*?)</command>", RegexOptions.Singleline)
                While m.Success
                    Dim answer As String = Execute(m.Groups(1).Value, write)
                    If answer IsNot Nothing Then write(answer)
                    pending = pending.Substring(m.Index + m.Length)
                    m = Regex.Match(pending, "<command>(.*?)</command>", RegexOptions.Singleline)
                End While
            End While
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Function Value(ByVal body As String, ByVal tag As String) As String
        Dim m As Match = Regex.Match(body, "<" & tag & ">(.*?)</" & tag & ">", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Return If(m.Success, m.Groups(1).Value.Trim(), "")
    End Function

    Private Shared Function Response(ByVal name As String, ByVal content As String) As String
        Return "<Response><Command>" & name & "</Command>" & content & "</Response>"
    End Function

    ''' <summary>
    ''' Carries out one command and returns its answer; SndIns is answered later by the module.
    ''' </summary>
    Public Function Execute(ByVal body As String, ByVal write As Action(Of String)) As String
        Dim name As String = Regex.Match(body, "^\s*(\w+)").Groups(1).Value
        ' Once set, the password is asked of the four settings commands in <secpasswd> and of SetPasswd in <Password>.
        Dim asked As String = If(name = "SetPasswd", "Password", If({"SetLatLong", "SetTimeZone", "SetClock", "SetNTPServer"}.Contains(name), "secpasswd", Nothing))
        If password IsNot Nothing AndAlso asked IsNot Nothing AndAlso Value(body, asked) <> password Then
            Return Response(name, "<Status>Refused: password required</Status>")
        End If
        SyncLock timers
            Select Case name
                Case "GetRevision"
                    Return Response(name, "<Parameter1>Revision 1.0</Parameter1><Parameter2>Image " & ImageBytes & " bytes</Parameter2>")
                Case "SndIns"
                    Dim id As String = String.Join(".", {1, 2, 3}.Select(Function(i) Value(body, "parameter" & i).Substring(2).PadLeft(2, "0"c)))
                    InsteonModules.Send(id, Convert.ToInt32(Value(body, "parameter5"), 16), Convert.ToInt32(Value(body, "parameter6"), 16),
                        Sub(from, cmd1, cmd2) write(Response("InsStdMsg", "<Parameter1>0X02</Parameter1><Parameter2>0X50</Parameter2>" &
                            String.Concat(from.Split("."c).Select(Function(b, i) Param(i + 3, b))) & Param(6, "00") & Param(7, "00") & Param(8, "01") &
                            Param(9, "2B") & Param(10, cmd1.ToString("X2")) & Param(11, cmd2.ToString("X2")))))
                    Return Nothing
                Case "AddTimer", "AddMacro"
                    Dim list = If(name = "AddTimer", timers, macros)
                    list(nextRecord) = If(name = "AddTimer", "<D>" & Value(body, "days") & "</D><T>" & Value(body, "time") & "</T><M>" & Value(body, "moduleid") & "</M><C>" & Value(body, "cmd") & "</C>",
                        body.Substring(name.Length).Trim())
                    nextRecord += 1
                    Return Response(name, "<Status>OK</Status><Record>" & (nextRecord - 1) & "</Record>")
                Case "LstTimers", "LstMacros"
                    Dim tag As String = If(name = "LstTimers", "Tr", "MR")
                    Return Response(name, String.Concat((If(name = "LstTimers", timers, macros)).Select(Function(t) "<" & tag & ">" & t.Key & t.Value & "</" & tag & ">")))
                Case "DelTimer", "DelMacro"
                    Dim removed As Boolean = (If(name = "DelTimer", timers, macros)).Remove(CInt(Val(Value(body, "record"))))
                    Return Response(name, "<Status>" & If(removed, "OK", "No such record") & "</Status>")
                Case "SetPasswd"
                    password = If(Value(body, "State") = "ON", Value(body, "Password"), Nothing)
                    Return Response(name, "<Status>OK</Status>")
                Case "SetLatLong", "SetTimeZone", "SetClock", "SetNTPServer"
                    settings(name) = body.Substring(name.Length).Trim()
                    Return Response(name, "<Status>OK</Status>")
                Case Else
                    Return Response(name, "<Status>Unknown command</Status>")
            End Select
        End SyncLock
    End Function

    Private Shared Function Param(ByVal n As Integer, ByVal hex As String) As String
        Return "<Parameter" & n & ">0X" & hex & "</Parameter" & n & ">"
    End Function

    ''' <summary>
    ''' The bridge's FTP service: takes the STOR of the upgrade image in passive binary mode.
    ''' </summary>
    Private Sub ServeFtp(ByVal client As TcpClient)
        Dim reader As New IO.StreamReader(client.GetStream(), Encoding.ASCII)
        Dim writer As New IO.StreamWriter(client.GetStream(), Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
        Dim data As TcpListener = Nothing
        writer.WriteLine("220 EZBridge ready")
        Try
            While True
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit While
                Dim verb As String = line.Split(" "c)(0).ToUpper()
                Select Case verb
                    Case "USER" : writer.WriteLine("331 Password please")
                    Case "PASS" : writer.WriteLine("230 Logged in")
                    Case "PWD" : writer.WriteLine("257 ""/""")
                    Case "PASV"
                        data = New TcpListener(IPAddress.Loopback, 0)
                        data.Start()
                        Dim port As Integer = CType(data.LocalEndpoint, IPEndPoint).Port
                        writer.WriteLine("227 Entering Passive Mode (127,0,0,1," & (port \ 256) & "," & (port Mod 256) & ")")
                    Case "STOR"
                        writer.WriteLine("150 Ready for " & line.Substring(5))
                        Using conn As TcpClient = data.AcceptTcpClient(), received As New IO.MemoryStream()
                            conn.GetStream().CopyTo(received)
                            ImageBytes = CInt(received.Length)
                        End Using
                        data.Stop()
                        Console.WriteLine("Upgrade " & line.Substring(5) & " received: " & ImageBytes & " bytes")
                        writer.WriteLine("226 Transfer complete")
                    Case "QUIT"
                        writer.WriteLine("221 Bye")
                        Exit While
                    ' Every other verb gets 200 OK in this stub, an unrecognized one included,
                    ' whereas a standard FTP server answers an unrecognized command with 500 or
                    ' 502.
                    Case Else : writer.WriteLine("200 OK")
                End Select
            End While
        Catch ex As Exception
        End Try
        client.Close()
    End Sub
End Class
