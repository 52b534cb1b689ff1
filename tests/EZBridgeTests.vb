Public Class EZBridgeTests
    ' Connect shows the bridge's revision and toggles the button; a wrong address leaves "Connect".
    <Fact>
    Public Sub ConnectAndDisconnect()
        Dim form = StartOnBridge()
        Assert.Equal("Connected to EZBridge Rev. 1.0", Connection(form))
        Assert.Equal("Disconnect", Ctl(form, "Button_ConnecttoCommDevice").Text)
        Click(form, "Button_ConnecttoCommDevice")
        Assert.Equal("Connect", Ctl(form, "Button_ConnecttoCommDevice").Text)
        ' Nothing listens on port 1 in these tests, so the second connect must fail and leave the
        ' button unchanged.
        Ctl(form, "Field_EZBridgePort").Text = "1"
        Click(form, "Button_ConnecttoCommDevice")
        Assert.Contains(Messages, Function(m) m.StartsWith("Could not connect"))
        Assert.Equal("Connect", Ctl(form, "Button_ConnecttoCommDevice").Text)
        form.Close()
    End Sub

    ' Over the EZBridge: the module's firmware, then an output toggled on.
    <Fact>
    Public Sub EZIOFirmwareAndOutputThroughBridge()
        Dim form = StartOnBridge()
        Ctl(form, "field_EZIOModuleID1").Text = "11.22.33"
        WaitFor(Function() Ctl(form, "LabelEZIOFirmware1").Text.StartsWith("Connected v"), 10, "firmware")
        Click(form, "Activate03")
        WaitFor(Function() Ctl(form, "Activate03").Text = "Off", 10, "output 3 on")
        Assert.Equal("On", Ctl(form, "Activate01").Text)
        Assert.Equal("11.22.33", IO.File.ReadAllText("EZIOID"))
        form.Close()
    End Sub

    ' A module that does not answer is retried, then given up with every state machine idle.
    <Fact>
    Public Sub SilentModuleTimesOut()
        Dim form = StartOnBridge()
        Dim attempts As New List(Of String)
        ' Every status text is recorded as it changes, because by the end the status bar is back
        ' to ready and the retry counts would otherwise be lost.
        AddHandler CType(Ctl(form, "StatusStrip1"), StatusStrip).Items("ToolStrip_MessageBar").TextChanged, Sub(s, e) attempts.Add(Status(form))
        Ctl(form, "field_EZIOModuleID1").Text = "99.99.99"
        ' The limit is 30 seconds, longer than elsewhere, because the retries run before the
        ' timeout notice.
        WaitFor(Function() Messages.Contains("Insteon Message Timeout"), 30, "timeout")
        Assert.Contains("Attempt:2", attempts)
        Assert.Contains("Attempt:4", attempts)
        Assert.Equal("ready", Status(form))
        form.Close()
    End Sub

    ' Find EZBridge runs the finder and shows the address it wrote.
    <Fact>
    Public Sub FindBridgeFillsAddress()
        StartHosts()
        Dim form = Start()
        ' The finder program is copied from beside the test assembly into the working directory.
        ' The finder writes its answer file EZBridgeIP to that same directory.
        For Each file In {"FindEZBridge.exe"}
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(EZBridgeTests).Assembly.Location), file), file)
        Next
        Click(form, "Button_FindEZBridge")
        Assert.Equal("127.0.0.1", Ctl(form, "Field_EZBridgeIP").Text)
        form.Close()
    End Sub

    ' With logging on, the commands sent from the XML console and the answers are logged.
    <Fact>
    Public Sub XmlConsoleSendsEachCommandAndLogs()
        Dim form = StartOnBridge()
        CType(Ctl(form, "CheckBox_Logging"), CheckBox).Checked = True
        Ctl(form, "senddata").Text = "<command>GetRevision</command>" & vbCrLf & "<command>Bogus</command>"
        Click(form, "Button_SendXML")
        WaitFor(Function() Received(form).Contains("<Command>Bogus</Command><Status>Unknown command"), 10, "answers")
        Assert.Contains("TRUE", IO.File.ReadAllText("logging.cfg"))
        Assert.Contains("<command>Bogus</command>", IO.File.ReadAllText("log.txt"))
        form.Close()
    End Sub

    ' Passwords must match; once security is on, a settings command without the password is
    ' refused, other commands are not, and Set security unticked with the password turns it off.
    <Fact>
    Public Sub SecurityAndSettingsCommands()
        Dim form = StartOnBridge()
        Click(form, "SetLatLong")
        Assert.Contains(Messages, Function(m) m.StartsWith("Use the lookup command"))
        ' Different texts in the two password boxes must disable Set security and colour the first
        ' box red.
        Ctl(form, "Password1").Text = "abc"
        Ctl(form, "Password2").Text = "abd"
        Assert.False(Ctl(form, "SetSecurity").Enabled)
        Assert.Equal(Color.Red, Ctl(form, "Password1").BackColor)
        Ctl(form, "Password2").Text = "abc"
        CType(Ctl(form, "SecurityEnabled"), CheckBox).Checked = True
        Click(form, "SetSecurity")
        CType(Ctl(form, "TimeZoneSelection"), ComboBox).SelectedIndex = 1
        Click(form, "SetTimeZone")
        WaitFor(Function() Received(form).Contains("<Command>SetTimeZone</Command><Status>OK"), 10, "time zone set")
        Click(form, "EZBridgeListTimers")
        WaitFor(Function() Received(form).Contains("<Command>LstTimers</Command>"), 10, "timer list")
        Assert.DoesNotContain("Refused", Received(form))
        CType(Ctl(form, "SecurityEnabled"), CheckBox).Checked = False
        Click(form, "SetEZBridgeTime")
        WaitFor(Function() Received(form).Contains("<Command>SetClock</Command><Status>Refused"), 10, "refusal")
        Click(form, "SetSecurity")
        WaitFor(Function() Received(form).Contains("<Command>SetPasswd</Command><Status>OK"), 10, "security off")
        Click(form, "SetEZBridgeTime")
        WaitFor(Function() Received(form).Contains("<Command>SetClock</Command><Status>OK"), 10, "clock set")
        form.Close()
        ' A fresh form has no connection, so the NTP button must ask for one.
        form = Start()
        Click(form, "NTPServer")
        Assert.Contains("Connect to EZBridge First", Messages)
        form.Close()
    End Sub

    ' An address in the geocoder's file gives its latitude and longitude; another gives none.
    <Fact>
    Public Sub LookupLatitudeLongitude()
        StartHosts()
        Dim form = Start()
        Ctl(form, "Address").Text = "1 Main Street, Springfield"
        Click(form, "Lookup")
        Assert.Equal("39.7817", Ctl(form, "Latitude").Text)
        Assert.Equal("-89.6501", Ctl(form, "Longitude").Text)
        Ctl(form, "PLCAddress").Text = "Nowhere 5"
        Click(form, "PLCLookupAddress")
        ' An address missing from the file gets an empty ResultSet, and the latitude field stays
        ' empty.
        Assert.Equal("", Ctl(form, "SetPLCLatitude").Text)
        ' With the service unreachable, each lookup says that it failed.
        Dim serviceURL = My.MySettings.Default("GeocodeURL")
        My.MySettings.Default("GeocodeURL") = "http://127.0.0.1:1/geocode?location="
        Try
            Click(form, "Lookup")
            Click(form, "PLCLookupAddress")
        Finally
            My.MySettings.Default("GeocodeURL") = serviceURL
        End Try
        ' Each of the two lookup buttons must give its own failure message, making exactly two.
        Assert.Equal(2, Messages.Where(Function(m) m = "Failed to Obtain Latitude / Longitude Information").Count())
        form.Close()
    End Sub

    ' Two timers added and listed, one deleted by its record number.
    <Fact>
    Public Sub BridgeTimersAddListDelete()
        Dim form = StartOnBridge()
        Ctl(form, "EZBridgeTimerDeviceID").Text = "11.22.33"
        CType(Ctl(form, "EZBridgeTimerMonday"), CheckBox).Checked = True
        CType(Ctl(form, "EZBridgeTimerAbsHour"), NumericUpDown).Value = 7
        CType(Ctl(form, "EZBridgeTimerAbsMinute"), NumericUpDown).Value = 5
        Click(form, "EZBridgeAddTimer")
        CType(Ctl(form, "EZBridgeTimerSunsetM"), RadioButton).Checked = True
        CType(Ctl(form, "EZBridgeTimerRTHour"), NumericUpDown).Value = 1
        CType(Ctl(form, "EZBridgeTimerRTMinute"), NumericUpDown).Value = 30
        CType(Ctl(form, "EZBridgeTimerDeviceAction"), ComboBox).SelectedIndex = 1
        Click(form, "EZBridgeAddTimer")
        Pump(300)
        Dim list = CType(Ctl(form, "EZBridgeTimerList"), ListBox)
        Click(form, "EZBridgeListTimers")
        WaitFor(Function() list.Items.Count >= 2, 10, "timer list")
        ' Timers are listed in record order, so the two just added are the last two items, as with
        ' the macros.
        Dim first As String = list.Items(list.Items.Count - 2).ToString()
        Assert.Contains("<D>2</D><T>0705</T>", first)
        ' The relative 1 h 30 min before sunset appears as T-0130.
        Assert.Contains("<T>T-0130</T><M>11.22.33</M><C>C113C200</C>", list.Items(list.Items.Count - 1).ToString())
        Dim count As Integer = list.Items.Count
        list.SelectedIndex = count - 2
        Click(form, "EZBridgeDeleteTimer")
        Click(form, "EZBridgeListTimers")
        WaitFor(Function() list.Items.Count = count - 1, 10, "shorter list")
        Assert.DoesNotContain(first, list.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        form.Close()
    End Sub
End Class

Public Class EZBridgeFileTests
    ' The chosen .bin file is uploaded to the bridge's FTP service and the connection closed.
    <Fact>
    Public Sub UpgradeUploadsImage()
        Dim form = StartOnBridge()
        IO.File.WriteAllBytes("new.bin", New Byte(1499) {})
        FileToPick = IO.Path.GetFullPath("new.bin")
        Click(form, "UpgradeModule")
        WaitFor(Function() Messages.Any(Function(m) m.StartsWith("Update complete")), 15, "upload")
        Assert.Equal(1500, Bridge.ImageBytes)
        ' After the upload the form has dropped its bridge connection.
        Assert.Equal("Connect", Ctl(form, "Button_ConnecttoCommDevice").Text)
        ' A file smaller than one block is uploaded as well.
        IO.File.WriteAllBytes("small.bin", New Byte(199) {})
        FileToPick = IO.Path.GetFullPath("small.bin")
        Click(form, "UpgradeModule")
        ' Messages keeps the first upload's notice as well, so the second upload is known to be
        ' finished when the count reaches two.
        WaitFor(Function() Messages.Where(Function(m) m.StartsWith("Update complete")).Count() = 2, 15, "second upload")
        Assert.Equal(200, Bridge.ImageBytes)
        form.Close()
    End Sub

    ' A command file is opened into the send box, and the send box saved to a file.
    <Fact>
    Public Sub XmlConsoleOpensAndSavesCommandFiles()
        Dim form = Start()
        IO.File.WriteAllText("cmds.xml", "<command>LstTimers</command>")
        FileToPick = IO.Path.GetFullPath("cmds.xml")
        ' The file's text goes into the send box unchanged.
        Click(form, "Button_OpenFile")
        Assert.Equal("<command>LstTimers</command>", Ctl(form, "senddata").Text)
        Ctl(form, "senddata").Text = "<command>GetRevision</command>"
        FileToPick = IO.Path.GetFullPath("saved.xml")
        Click(form, "Button_SaveCommandFile")
        Assert.Equal("<command>GetRevision</command>", IO.File.ReadAllText("saved.xml"))
        form.Close()
    End Sub
End Class

Public Class ReceiveMsgTests
    ' The bridge's answers as ReceiveMsg parses them, written by a raw peer: a timer list split over
    ' two reads, an ACK whose ID bytes carry "0X", and a NAK that abandons the send.
    <Fact>
    Public Sub ParsesSplitListsAcksAndNaks()
        Dim peer As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 2324)
        peer.Start()
        Dim form = Start()
        Ctl(form, "Field_EZBridgeIP").Text = "127.0.0.1"
        Ctl(form, "Field_EZBridgePort").Text = "2324"
        Click(form, "Button_ConnecttoCommDevice")
        ' Accepted after the connect click, which is what makes the form dial in.
        Dim stream = peer.AcceptTcpClient().GetStream()
        Dim send = Sub(xml As String)
                       ' xml.Length serves as the byte count because ASCII gives one byte per
                       ' character.
                       stream.Write(System.Text.Encoding.ASCII.GetBytes(xml), 0, xml.Length)
                       Pump(300)
                   End Sub
        send("<Response><Command>GetRevision</Command><Parameter1>Revision 2.5</Parameter1></Response>")
        Assert.Equal("Connected to EZBridge Rev. 2.5", Connection(form))
        ' The timer list is cut in the middle of an element and sent in two writes with a pause
        ' between. The form must hold the first part until the closing tags arrive.
        send("<Response><Command>LstTimers</Command><Tr>4<D>2</D><T>0705</T></Tr><Tr>9<D>3")
        send("</D><T>0800</T></Tr></Response>")
        Dim list = CType(Ctl(form, "EZBridgeTimerList"), ListBox)
        ' Each <Tr> element becomes one list item verbatim, with its record number first.
        Assert.Equal({"<Tr>4<D>2</D><T>0705</T></Tr>", "<Tr>9<D>3</D><T>0800</T></Tr>"}, list.Items.Cast(Of String)())
        list.SelectedIndex = 1
        Click(form, "EZBridgeDeleteTimer")
        Dim buffer(1023) As Byte
        ' One read is enough here, because the form's DelTimer is the only thing sent since the
        ' connection opened.
        Dim got As String = System.Text.Encoding.ASCII.GetString(buffer, 0, stream.Read(buffer, 0, 1024))
        ' The record number is the one at the start of the selected item, 9, and not its position
        ' in the list.
        Assert.Contains("<record>9</record>", got)

        Ctl(form, "field_EZIOModuleID1").Text = "0A.1B.2C"
        ' Each ID byte in the ACK carries a 0X prefix, and the form must still show the ID as
        ' 0A.1B.2C.
        Dim ack As String = "<Response><Command>InsStdMsg</Command><Parameter3>0X0A</Parameter3><Parameter4>0X1B</Parameter4><Parameter5>0X2C</Parameter5>" &
            "<Parameter9>0X2B</Parameter9><Parameter10>0X28</Parameter10><Parameter11>0X00</Parameter11></Response>"
        send(ack)
        Assert.Contains("from ID:0A.1B.2C flags:2B cmd1:28 cmd2:0", Ctl(form, "ReceivedInsteonTraffic").Text)
        ' The flags byte becomes A0h, which the test treats as a NAK, and cmd1 becomes 2Bh. The
        ' order of the two Replace calls matters: swapped, the new 0X2B in Parameter10 would also
        ' turn into 0XA0.
        send(ack.Replace("0X2B", "0XA0").Replace("0X28", "0X2B"))
        WaitFor(Function() Messages.Any(Function(m) m.StartsWith("Error Sending Message")), 10, "NAK message")
        Assert.Equal("ready", Status(form))
        ' When the bridge closes the connection, the receiving thread ends.
        stream.Close()
        ' The receiving thread is read from the form's private Thread1 field by reflection.
        Dim receiver = CType(GetType(BelroVik.Form1).GetField("Thread1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), Threading.Thread)
        ' Once the peer's stream is closed, the form's read returns no data, and the thread must
        ' end within 5 seconds.
        WaitFor(Function() Not receiver.IsAlive, 5, "receiver to end")
        form.Close()
        peer.Stop()
    End Sub
End Class
