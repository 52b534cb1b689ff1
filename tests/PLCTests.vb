''' <summary>
''' Drives the main form over the PLC connection and checks each feature end to end: clock and
''' firmware, location with sunrise and sunset, timers with the core app download, and a module job
''' that ends in a timeout. Each test starts with StartOnPLC and acts only through named controls.
''' Replies arrive while the window pumps messages, so results are awaited with WaitFor on control
''' text. Message box text is checked through Messages, which UI fills as it answers each box.
''' </summary>
Public Class PLCTests
    ' Connect to the PLC through CreateObject; set its clock from the PC, read clock and firmware back.
    <Fact>
    Public Sub ConnectClockAndFirmware()
        Dim form = StartOnPLC()
        ' Connecting relabels the connect button; clicking the same button later disconnects and
        ' turns the label back to "Connect".
        Assert.Equal("Disconnect", Ctl(form, "Button_ConnecttoCommDevice").Text)
        Click(form, "SetPLCTime")
        Click(form, "GetPLCTime")
        ' The clock label shows "-" until a reply arrives, so any other text means the read has
        ' finished.
        WaitFor(Function() Ctl(form, "PLCTimeValue").Text <> "-", 5, "PLC clock")
        ' The clock was just set from the PC, so the value read back must be within one minute of
        ' Date.Now.
        Assert.True(Math.Abs((Date.Parse(Ctl(form, "PLCTimeValue").Text) - Date.Now).TotalMinutes) < 1)
        Click(form, "GetPLCFirmware")
        WaitFor(Function() Ctl(form, "GetPLCFirmware").Text = "PLC firmware 1.0", 5, "firmware")
        Click(form, "Button_ConnecttoCommDevice")
        Assert.Equal("Connect", Ctl(form, "Button_ConnecttoCommDevice").Text)
        form.Close()
    End Sub

    ' A location needs both values; once set, sunrise, sunset and lat/long come back for it.
    <Fact>
    Public Sub LocationSunriseSunset()
        Dim form = StartOnPLC()
        Ctl(form, "SetPLCLongitude").Text = "-80.13"
        Click(form, "SetPLCLocation")
        ' With only the longitude filled, setting the location shows an error box, and its text is
        ' recorded in Messages when the box is answered.
        Assert.Contains(Messages, Function(m) m.StartsWith("Error: Lookup Address"))
        Ctl(form, "SetPLCLatitude").Text = "25.77"
        Click(form, "SetPLCLocation")
        Click(form, "GetPLCLatitudeLongitude")
        WaitFor(Function() Ctl(form, "PLCLongitude").Text = "Longitude: -80.13", 5, "lat/long")
        Assert.Equal("Latitude: 25.77", Ctl(form, "PLCLatitude").Text)
        Click(form, "PLCGetSunrise")
        Click(form, "PLCGetSunset")
        WaitFor(Function() Ctl(form, "PLCGetSunset").Text.StartsWith("Sunset: "), 5, "sunset")
        ' Substring(9) drops "Sunrise: " and Substring(8) drops "Sunset: ", leaving text that
        ' Date.Parse accepts.
        Dim sunrise = Date.Parse(Ctl(form, "PLCGetSunrise").Text.Substring(9))
        Dim sunset = Date.Parse(Ctl(form, "PLCGetSunset").Text.Substring(8))
        ' Only the span between sunrise and sunset is checked, not the exact times.
        Assert.InRange((sunset - sunrise).TotalHours, 9.5, 14.5)
        form.Close()
    End Sub

    ' Timers of two device types added, listed, one deleted; the core app download clears them.
    <Fact>
    Public Sub TimersAndCoreAppDownload()
        Dim form = StartOnPLC()
        Ctl(form, "PLCTimerDeviceID").Text = "11.22.33"
        CType(Ctl(form, "PLCTimerMonday"), CheckBox).Checked = True
        CType(Ctl(form, "PLCTimerFriday"), CheckBox).Checked = True
        CType(Ctl(form, "PLCTimerHour"), NumericUpDown).Value = 7
        CType(Ctl(form, "PLCTimerMinute"), NumericUpDown).Value = 5
        Click(form, "PLCAddTimer")
        ' The second timer keeps the same ID and days but changes the device type and action, and
        ' uses a sunset offset of 30 minutes.
        CType(Ctl(form, "PLCTimerDeviceType"), ComboBox).SelectedIndex = 1
        CType(Ctl(form, "PLCTimerDeviceAction"), ComboBox).SelectedIndex = 2
        CType(Ctl(form, "PLCSunsetM"), RadioButton).Checked = True
        CType(Ctl(form, "PLCTimerRSMinutes"), NumericUpDown).Value = 30
        Click(form, "PLCAddTimer")
        Dim list = CType(Ctl(form, "PLCTimerList"), ListBox)
        Click(form, "PLCListTimers")
        WaitFor(Function() list.Items.Count = 2, 5, "two timers")
        ' Dots in the device ID become spaces, Monday and Friday show as MF, and minute 5 is not
        ' zero-padded, giving "7:5".
        Assert.Equal("timer 1,7:5,INSTEON:11 22 33 0F 11 FF,MF", list.Items(0))
        Assert.Equal("timer 2,sunset-30,INSTEON:11 22 33 0F 11 80,MF", list.Items(1))
        list.SelectedIndex = 0
        Click(form, "PLCDeleteTimer")
        Click(form, "PLCListTimers")
        ' The remaining timer keeps its number 2 after timer 1 is deleted.
        WaitFor(Function() list.Items.Count = 1 AndAlso list.Items(0).ToString().StartsWith("timer 2,"), 5, "timer 1 deleted")
        Click(form, "DownloadTimerCoreApp")
        ' The warning box is answered Yes, which is the default Start sets, so the download goes
        ' ahead.
        Assert.Contains("Downloading will clear links on the PLC.  Continue?", Messages)
        Click(form, "PLCListTimers")
        WaitFor(Function() list.Items.Count = 0, 5, "timers cleared")
        form.Close()
    End Sub

    ' Over the PLC: firmware, an output, then a silent module ends in a hard reset.
    <Fact>
    Public Sub ModuleJobsAndTimeoutThroughPLC()
        Dim form = StartOnPLC()
        Ctl(form, "field_EZIOModuleID1").Text = "11.22.33"
        ' Typing a module ID is enough to start the firmware read; no button is clicked.
        WaitFor(Function() Ctl(form, "LabelEZIOFirmware1").Text.StartsWith("Connected v"), 10, "firmware")
        Click(form, "Activate08")
        WaitFor(Function() Ctl(form, "Activate08").Text = "Off", 10, "output 8 on")
        Ctl(form, "field_EZIOModuleID1").Text = "99.99.99"
        ' An ID that no module answers leads to retries and then the timeout box, so the wait is
        ' 30 seconds.
        WaitFor(Function() Messages.Contains("Insteon Message Timeout"), 30, "timeout")
        Assert.Contains("To ID:99.99.99 flags: <APP RETRY>", Ctl(form, "SentInsteonTraffic").Text)
        form.Close()
    End Sub
End Class
