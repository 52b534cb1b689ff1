' Stand-in for the geocoding web service that the program asks for the latitude and longitude of an
' address. It listens on http://127.0.0.1 at the port given on its command line and answers
' ?...&location=ADDRESS from addresses.txt beside it (address|latitude|longitude a line), with an
' empty ResultSet for an address it does not hold.
Imports System.Net

Public Class GeocoderStandIn
    Public Shared Sub Main(ByVal args() As String)
        Start(If(args.Length > 0, CInt(args(0)), 8080))
        Console.WriteLine("Geocoder stand-in on http://127.0.0.1:" & If(args.Length > 0, args(0), "8080") & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Shared Sub Start(ByVal port As Integer)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim places = IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(GeocoderStandIn).Assembly.Location), "addresses.txt")).
            Select(Function(line) line.Split("|"c)).Where(Function(f) f.Length = 3).ToDictionary(Function(f) f(0).ToLower(), Function(f) f)
        Dim serve As New Threading.Thread(
            Sub()
                While True
                    Dim context As HttpListenerContext = listener.GetContext()
                    Dim place As String() = Nothing
                    places.TryGetValue(If(context.Request.QueryString("location"), "").Trim().ToLower(), place)
                    Dim xml As String = "<?xml version=""1.0""?><ResultSet>" &
                        If(place Is Nothing, "", "<Result><Latitude>" & place(1) & "</Latitude><Longitude>" & place(2) & "</Longitude></Result>") & "</ResultSet>"
                    Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(xml)
                    context.Response.ContentType = "text/xml"
                    context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                    context.Response.Close()
                End While
            End Sub) With {.IsBackground = True}
        serve.Start()
    End Sub
End Class
