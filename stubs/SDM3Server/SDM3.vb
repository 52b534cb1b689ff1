' Stand-in for the SDM3 server, the Windows COM server that drives a PLC over USB. CreateObject
' finds it by its ProgId when this DLL lies beside App.exe. Its events reach the program as a COM
' server's do: through the interop's ISDM3Events_EventProvider, which advises sinks on this object's
' connection point. SendINSTEON goes to the module stand-ins of modules.txt; SendText answers the
' PLC's text commands from the clock, location and timers that it keeps.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports SDM3Server

<ProgId("SDM3Server.SDM3")>
Public Class SDM3StandIn
    Implements SDM3, IConnectionPointContainer, IConnectionPoint

    Private ReadOnly sinks As New Dictionary(Of Integer, ISDM3Events)
    Private nextCookie As Integer = 1
    Private provider As ISDM3Events_Event
    Private clockOffset As TimeSpan = TimeSpan.Zero
    Private latitude As Double = 40.0, longitude As Double = -75.0
    Private ReadOnly timers As New SortedDictionary(Of Integer, String)
    Private nextTimer As Integer = 1

    ''' <summary>The event provider that the runtime makes for a COM object, named by ComEventInterface.</summary>
    Private Function Events() As ISDM3Events_Event
        If provider Is Nothing Then
            Dim comEvents = CType(System.Attribute.GetCustomAttribute(GetType(ISDM3Events_Event), GetType(ComEventInterfaceAttribute)), ComEventInterfaceAttribute)
            provider = CType(Activator.CreateInstance(comEvents.EventProvider, New Object() {Me}), ISDM3Events_Event)
        End If
        Return provider
    End Function

    Public Custom Event OnText As ISDM3Events_OnTextEventHandler Implements ISDM3Events_Event.OnText
        AddHandler(ByVal value As ISDM3Events_OnTextEventHandler)
            AddHandler Events().OnText, value
        End AddHandler
        RemoveHandler(ByVal value As ISDM3Events_OnTextEventHandler)
            RemoveHandler Events().OnText, value
        End RemoveHandler
        RaiseEvent(ByVal Text As String)
            Raise(Sub(sink) sink.OnText(Text))
        End RaiseEvent
    End Event

    Public Custom Event OnINSTEON As ISDM3Events_OnINSTEONEventHandler Implements ISDM3Events_Event.OnINSTEON
        AddHandler(ByVal value As ISDM3Events_OnINSTEONEventHandler)
            AddHandler Events().OnINSTEON, value
        End AddHandler
        RemoveHandler(ByVal value As ISDM3Events_OnINSTEONEventHandler)
            RemoveHandler Events().OnINSTEON, value
        End RemoveHandler
        RaiseEvent(ByVal eventID As Short, ByVal fromID As String, ByVal toID As String, ByVal flags As Short, ByVal cmd1 As Short, ByVal cmd2 As Short, ByVal extendedData As String)
            Raise(Sub(sink) sink.OnINSTEON(eventID, fromID, toID, flags, cmd1, cmd2, extendedData))
        End RaiseEvent
    End Event

    ''' <summary>Calls every advised sink off the caller's thread, after a short delay.</summary>
    Private Sub Raise(ByVal callSink As Action(Of ISDM3Events))
        Threading.Tasks.Task.Delay(30).ContinueWith(Sub(t)
                                                        Dim advised As ISDM3Events()
                                                        SyncLock sinks
                                                            advised = sinks.Values.ToArray()
                                                        End SyncLock
                                                        For Each sink In advised
                                                            callSink(sink)
                                                        Next
                                                    End Sub)
    End Sub

    Public Function SendINSTEON(ByVal toID As String, ByVal cmd1 As Short, ByVal cmd2 As Short, ByVal extendedData As String, ByVal hops As Short) As Boolean Implements SDM3.SendINSTEON
        InsteonModules.Send(toID, cmd1, cmd2, Sub(from, c1, c2) RaiseEvent OnINSTEON(0, from, "01.02.03", &H2B, CShort(c1), CShort(c2), ""))
        Return True
    End Function

    Public Function SendText(ByVal Text As String) As Boolean Implements SDM3.SendText
        Dim name As String = Text.Split("="c)(0)
        Dim value As String = If(Text.Contains("="), Text.Substring(Text.IndexOf("=") + 1), "")
        SyncLock timers
            Select Case name
                Case "getClock" : value = (Date.Now + clockOffset).ToString()
                Case "setClock" : clockOffset = Date.Parse(value) - Date.Now
                Case "getFirmware" : value = "PLC firmware 1.0"
                Case "setLatLong"
                    latitude = Double.Parse(value.Split(","c)(0), CultureInfo.InvariantCulture)
                    longitude = Double.Parse(value.Split(","c)(1), CultureInfo.InvariantCulture)
                Case "getlatlong" : value = latitude.ToString(CultureInfo.InvariantCulture) & "," & longitude.ToString(CultureInfo.InvariantCulture)
                Case "getsunrise" : value = SunTime(True).ToShortTimeString()
                Case "getsunset" : value = SunTime(False).ToShortTimeString()
                Case "addTimer"
                    timers(nextTimer) = value
                    value = CStr(nextTimer)
                    nextTimer += 1
                Case "listTimers"
                    RaiseEvent OnText("listTimers" & String.Concat(timers.Select(Function(t) "timer " & t.Key & "," & t.Value & ",")) & "endlist")
                    Return True
                Case "deleteTimer" : value = If(timers.Remove(CInt(Val(value))), "OK", "no such timer")
                Case "downloadCoreApp" : timers.Clear()
                Case "sendHardReset" : value = "OK"
                Case Else : value = "unknown command"
            End Select
        End SyncLock
        RaiseEvent OnText(name & "=" & value)
        Return True
    End Function

    ''' <summary>Today's local sunrise or sunset at the stored place (the usual solar-position approximation).</summary>
    Private Function SunTime(ByVal rising As Boolean) As Date
        Dim day As Integer = Date.Today.DayOfYear
        Dim gamma As Double = 2 * Math.PI / 365 * (day - 1)
        Dim eqtime As Double = 229.18 * (0.000075 + 0.001868 * Math.Cos(gamma) - 0.032077 * Math.Sin(gamma) - 0.014615 * Math.Cos(2 * gamma) - 0.040849 * Math.Sin(2 * gamma))
        Dim decl As Double = 0.006918 - 0.399912 * Math.Cos(gamma) + 0.070257 * Math.Sin(gamma) - 0.006758 * Math.Cos(2 * gamma) + 0.000907 * Math.Sin(2 * gamma)
        Dim lat As Double = latitude * Math.PI / 180
        Dim cosHa As Double = Math.Cos(90.833 * Math.PI / 180) / (Math.Cos(lat) * Math.Cos(decl)) - Math.Tan(lat) * Math.Tan(decl)
        Dim ha As Double = Math.Acos(Math.Max(-1, Math.Min(1, cosHa))) * 180 / Math.PI
        Dim utcMinutes As Double = 720 - 4 * (longitude + If(rising, ha, -ha)) - eqtime
        Return Date.SpecifyKind(Date.UtcNow.Date.AddMinutes(utcMinutes), DateTimeKind.Utc).ToLocalTime()
    End Function

    ''' <summary>
    ''' Every interface ID gets this same connection point in this stub, whereas a COM connection
    ''' point container returns CONNECT_E_NOCONNECTION for an interface it does not source.
    ''' </summary>
    Public Sub FindConnectionPoint(ByRef riid As Guid, ByRef ppCP As IConnectionPoint) Implements IConnectionPointContainer.FindConnectionPoint
        ppCP = Me
    End Sub

    Public Sub EnumConnectionPoints(ByRef ppEnum As IEnumConnectionPoints) Implements IConnectionPointContainer.EnumConnectionPoints
        Throw New NotImplementedException()
    End Sub

    Public Sub Advise(ByVal pUnkSink As Object, ByRef pdwCookie As Integer) Implements IConnectionPoint.Advise
        SyncLock sinks
            pdwCookie = nextCookie
            sinks(nextCookie) = CType(pUnkSink, ISDM3Events)
            nextCookie += 1
        End SyncLock
    End Sub

    Public Sub Unadvise(ByVal dwCookie As Integer) Implements IConnectionPoint.Unadvise
        SyncLock sinks
            sinks.Remove(dwCookie)
        End SyncLock
    End Sub

    Public Sub GetConnectionInterface(ByRef pIID As Guid) Implements IConnectionPoint.GetConnectionInterface
        pIID = GetType(ISDM3Events).GUID
    End Sub

    Public Sub GetConnectionPointContainer(ByRef ppCPC As IConnectionPointContainer) Implements IConnectionPoint.GetConnectionPointContainer
        ppCPC = Me
    End Sub

    Public Sub EnumConnections(ByRef ppEnum As IEnumConnections) Implements IConnectionPoint.EnumConnections
        Throw New NotImplementedException()
    End Sub
End Class
