''' <summary>
''' Tests the EZIO module page over the bridge: model choice, outputs, inputs, analog and sensor
''' reads, output timers, input alarms, input behaviour and the configuration byte. OnBridgeWithEZIO
''' connects, picks a model by combo index and waits for the firmware and for the form to be ready.
''' Values stored with a Set button are reset on screen and then read back with the matching Get
''' button. The module's memory is read or preset directly through InsteonModules.Answer, in the
''' same way Poke does.
''' </summary>
Public Class EZIOTests
    Private Shared Function Num(ByVal form As Form, ByVal name As String) As NumericUpDown
        Return CType(Ctl(form, name), NumericUpDown)
    End Function

    Private Shared Function OnBridgeWithEZIO(ByVal model As Integer) As BelroVik.Form1
        Dim form = StartOnBridge()
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = model
        Ctl(form, "field_EZIOModuleID1").Text = "11.22.33"
        WaitFor(Function() Ctl(form, "LabelEZIOFirmware1").Text.StartsWith("Connected v"), 10, "firmware")
        ' Waiting for ready after the firmware answer means no request is still running when the
        ' test starts clicking.
        WaitReady(form)
        Return form
    End Function

    ' Puts bytes into the module stand-in's memory at page 0, as the module's own inputs would.
    Private Shared Sub Poke(ByVal address As Integer, ByVal value As Integer)
        ' Each call hands the module one command pair. Pair 28 with 0 sets the high address byte,
        ' 2B sets the address within that page, and 29 writes the byte there. The 2B call also
        ' returns the byte at that address, which the tests use to read memory.
        InsteonModules.Answer("11.22.33", &H28, 0)
        InsteonModules.Answer("11.22.33", &H2B, address)
        InsteonModules.Answer("11.22.33", &H29, value)
    End Sub

    ' Each model sets its controls and picture and is remembered.
    <Fact>
    Public Sub ModelChoiceSetsControls()
        Dim form = Start()
        Dim combo = CType(Ctl(form, "ComboBox3"), ComboBox)
        ' The number of enabled output buttons for model indices 0 to 4; index 3 has none.
        Dim outputs As Integer() = {8, 2, 8, 0, 4}
        For model As Integer = 0 To 4
            combo.SelectedIndex = model
            Dim enabled = Enumerable.Range(1, 8).Count(Function(i) Ctl(form, "Activate0" & i).Enabled)
            Assert.Equal(outputs(model), enabled)
            Assert.NotNull(CType(Ctl(form, "EZIOPic1"), PictureBox).Image)
            ' The chosen model's name is written to the EZIOModel file.
            Assert.Equal(combo.Text, IO.File.ReadAllText("EZIOModel"))
        Next
        ' The 8SA after the 4O, and after the 6I, has every group the other model switched off.
        combo.SelectedIndex = 2
        Assert.True({"Analog0", "Analog1", "InputDebounce"}.All(Function(n) Ctl(form, n).Enabled))
        combo.SelectedIndex = 3
        Assert.False(Ctl(form, "EZIODiag").Enabled)
        combo.SelectedIndex = 2
        Assert.True(Ctl(form, "EZIODiag").Enabled And Ctl(form, "OutputTimers").Enabled)
        form.Close()
    End Sub

    ' All on, all off, a hex value on the port; inputs, sensor and both analog values read.
    <Fact>
    Public Sub OutputsAndInputs()
        Dim form = OnBridgeWithEZIO(1)
        Click(form, "AllON")
        ' Each Activate button shows the action it would take, so "Off" means that output is on.
        WaitFor(Function() Ctl(form, "Activate08").Text = "Off", 10, "all on")
        Ctl(form, "OutportValue").Text = "A5"
        Click(form, "OutPort")
        WaitFor(Function() Ctl(form, "Activate02").Text = "On", 10, "A5 written")
        ' A5 is 1010 0101, so bits 0, 2, 5 and 7 are set. Outputs 1, 3, 6 and 8 are on and show
        ' Off; the rest show On.
        Assert.Equal("Off On Off On On Off On Off", String.Join(" ", Enumerable.Range(1, 8).Select(Function(i) CStr(Ctl(form, "Activate0" & i).Text))))
        ' Text that is not one hex byte is refused and nothing is sent.
        For Each typed In {"zz", "1FF"}
            ' Clearing Messages on each pass means the one-item comparison proves that exactly
            ' this warning, and nothing else, appeared for that text.
            Messages.Clear()
            Ctl(form, "OutportValue").Text = typed
            Click(form, "OutPort")
            Assert.Equal({"Please Input Value to Put on Output Port"}, Messages)
        Next
        Click(form, "AllOff")
        WaitFor(Function() Ctl(form, "Activate01").Text = "On", 10, "all off")
        Click(form, "RefreshInputs")
        WaitFor(Function() Ctl(form, "Input1Val").Text = "Off", 10, "inputs")
        ' Analog values are stored low byte first. 4D=2 and 4C=16 give 2×256+16 = 528 for analog
        ' 1, and 4F=1 and 4E=255 give 1×256+255 = 511 for analog 2.
        Poke(&H4F, 1) : Poke(&H4E, 255) : Poke(&H4D, 2) : Poke(&H4C, 16)
        Click(form, "RefreshAnalog1")
        WaitFor(Function() Ctl(form, "ADDataVal").Text = "528", 10, "analog 1")
        Click(form, "RefreshAnalog2")
        WaitFor(Function() Ctl(form, "ADDataVal1").Text = "511", 10, "analog 2")
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = 0
        Click(form, "RefreshSensor")
        WaitReady(form)
        Assert.Equal("0", Ctl(form, "SensorDataVal").Text)
        form.Close()
    End Sub

    ' Eight output timers stored and read back; the 2x4 handles only its two.
    <Fact>
    Public Sub OutputTimersRoundTrip()
        Dim form = OnBridgeWithEZIO(0)
        For i As Integer = 1 To 8
            ' The timers get 10, 20, up to 80, so each read-back value shows which timer it came
            ' from.
            Num(form, "OutTimer" & i).Value = i * 10
        Next
        Click(form, "SetOutTimes")
        WaitReady(form)
        For i As Integer = 1 To 8
            Num(form, "OutTimer" & i).Value = 0
        Next
        Click(form, "GetOutTimes")
        WaitReady(form)
        Assert.Equal("10 20 30 40 50 60 70 80", String.Join(" ", Enumerable.Range(1, 8).Select(Function(i) Num(form, "OutTimer" & i).Value)))
        ' On the 2x4 only timers 1 and 2 are written. Timer 1 takes 5, timer 2 keeps 20, and the
        ' 99 in timer 3 is not stored, so model 0 later reads 5 20 30.
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = 1
        Num(form, "OutTimer1").Value = 5
        Num(form, "OutTimer3").Value = 99
        Click(form, "SetOutTimes")
        WaitReady(form)
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = 0
        Click(form, "GetOutTimes")
        WaitReady(form)
        Assert.Equal("5 20 30", String.Join(" ", Enumerable.Range(1, 3).Select(Function(i) Num(form, "OutTimer" & i).Value)))
        form.Close()
    End Sub

    ' 1-Wire and analog alarm limits stored and read back; analog limits take 10-bit values,
    ' kept as low byte then high byte; the 2x4 lists only the analog inputs.
    <Fact>
    Public Sub InputAlarmsRoundTrip()
        Dim form = OnBridgeWithEZIO(2)
        Dim alarm = CType(Ctl(form, "InputAlarm"), ComboBox)
        ' Each entry holds the alarm list index, the value for LHInputAlarm and the value for
        ' HLInputAlarm.
        For Each entry In {New Integer() {0, 12, 200}, New Integer() {1, 300, 1000}, New Integer() {2, 1023, 513}}
            alarm.SelectedIndex = entry(0)
            Num(form, "LHInputAlarm").Value = entry(1)
            Num(form, "HLInputAlarm").Value = entry(2)
            Click(form, "SetInputAlarm")
            WaitReady(form)
        Next
        For Each entry In {New Integer() {0, 12, 200}, New Integer() {1, 300, 1000}, New Integer() {2, 1023, 513}}
            ' The boxes are zeroed before each Get, so a read that changed nothing would fail the
            ' check.
            Num(form, "LHInputAlarm").Value = 0
            Num(form, "HLInputAlarm").Value = 0
            alarm.SelectedIndex = entry(0)
            Click(form, "GetInputAlarm")
            WaitReady(form)
            Assert.Equal(entry(1), CInt(Num(form, "LHInputAlarm").Value))
            Assert.Equal(entry(2), CInt(Num(form, "HLInputAlarm").Value))
        Next
        InsteonModules.Answer("11.22.33", &H28, 0)
        ' Index 1 on this model stores its first limit, 300, at addresses 18 and 19: 300 And 255 =
        ' 44 and 300 >> 8 = 1.
        Assert.Equal(300 And 255, InsteonModules.Answer("11.22.33", &H2B, 18))
        Assert.Equal(300 >> 8, InsteonModules.Answer("11.22.33", &H2B, 19))
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = 1
        ' On the 2x4, index 1 is Analog 2, which reads back the 1023 stored through index 2 on the
        ' 8SA.
        Assert.Equal({"Analog 1", "Analog 2"}, alarm.Items.Cast(Of String)())
        alarm.SelectedIndex = 1
        Click(form, "GetInputAlarm")
        WaitReady(form)
        Assert.Equal(1023, CInt(Num(form, "LHInputAlarm").Value))
        ' The 6I lists only the analog inputs too: Analog 1 takes 10-bit limits at 18 to 21.
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = 3
        alarm.SelectedIndex = 0
        Num(form, "LHInputAlarm").Value = 600
        Num(form, "HLInputAlarm").Value = 900
        Click(form, "SetInputAlarm")
        WaitReady(form)
        alarm.SelectedIndex = 1
        Click(form, "GetInputAlarm")
        WaitReady(form)
        ' Writing Analog 1 on the 6I leaves Analog 2 at 1023 and 513.
        Assert.Equal({1023, 513}, {CInt(Num(form, "LHInputAlarm").Value), CInt(Num(form, "HLInputAlarm").Value)})
        alarm.SelectedIndex = 0
        Click(form, "GetInputAlarm")
        WaitReady(form)
        Assert.Equal({600, 900}, {CInt(Num(form, "LHInputAlarm").Value), CInt(Num(form, "HLInputAlarm").Value)})
        form.Close()
    End Sub

    ' The behaviour of input 3 is set, cleared on screen and read back; only its own bit changes.
    <Fact>
    Public Sub GroupBehaviourRoundTrip()
        Dim form = OnBridgeWithEZIO(3)
        ' Byte 26 is preset to 1 so that a bit belonging to another input is present and must
        ' survive the write.
        Poke(26, &H1)
        CType(Ctl(form, "GetSetSelection"), ComboBox).SelectedIndex = 2
        CType(Ctl(form, "IOx"), CheckBox).Checked = True
        CType(Ctl(form, "TimerOverrides"), CheckBox).Checked = True
        ' Six different values, FF among them, so each box's read-back is checked on its own.
        Dim values As Integer() = {7, 8, &H11, &HFF, &H13, &H0}
        Dim names As String() = {"InpTmr", "ALGIn", "HCmd1In", "HCmd2In", "LCmd1In", "LCmd2In"}
        For i As Integer = 0 To 5
            Num(form, names(i)).Value = values(i)
        Next
        Click(form, "SetALGBehavior")
        WaitReady(form)
        CType(Ctl(form, "IOx"), CheckBox).Checked = False
        CType(Ctl(form, "TimerOverrides"), CheckBox).Checked = False
        For i As Integer = 0 To 5
            Num(form, names(i)).Value = 1
        Next
        Click(form, "GetALGBehavior")
        WaitReady(form)
        Assert.True(CType(Ctl(form, "IOx"), CheckBox).Checked)
        Assert.True(CType(Ctl(form, "TimerOverrides"), CheckBox).Checked)
        Assert.Equal(values, names.Select(Function(n) CInt(Num(form, n).Value)))
        InsteonModules.Answer("11.22.33", &H28, 0)
        ' Input 3 is index 2, whose bit is worth 4. With bit 0 preset, the byte becomes 1 Or 4 =
        ' 5.
        Assert.Equal(&H5, InsteonModules.Answer("11.22.33", &H2B, 26))
        ' Writing 1 again clears input 3's bit, so the next read must untick IOx.
        Poke(26, &H1)
        Click(form, "GetALGBehavior")
        WaitReady(form)
        Assert.False(CType(Ctl(form, "IOx"), CheckBox).Checked)
        form.Close()
    End Sub

    ' The configuration byte round trip; make permanent and restore defaults ask first.
    <Fact>
    Public Sub ConfigurationByteAndCommands()
        Dim form = OnBridgeWithEZIO(0)
        For Each name In {"Analog1", "OneW", "OutputTimers"}
            CType(Ctl(form, name), CheckBox).Checked = True
        Next
        Click(form, "WriteConfByte")
        ' The three ticked boxes produce the configuration byte 92, sent as cmd2 of command 4D.
        WaitFor(Function() Ctl(form, "SentInsteonTraffic").Text.Contains("cmd1:4D cmd2:92"), 5, "configuration written")
        For Each name In {"Analog1", "OneW", "OutputTimers"}
            CType(Ctl(form, name), CheckBox).Checked = False
        Next
        Click(form, "ReadConf")
        WaitFor(Function() CType(Ctl(form, "OneW"), CheckBox).Checked, 5, "configuration read")
        Assert.True(CType(Ctl(form, "OutputTimers"), CheckBox).Checked)
        ' Analog0 was never ticked, so it stays off after ReadConf.
        Assert.False(CType(Ctl(form, "Analog0"), CheckBox).Checked)
        ' Answer is the reply given to each confirmation: No for MakePermanent and Yes for the
        ' restore that follows.
        Answer = DialogResult.No
        Click(form, "MakePermanent")
        Answer = DialogResult.Yes
        Click(form, "button4")
        Click(form, "StartDiag")
        Pump(300)
        ' Only two questions are recorded, so StartDiag asks none.
        Assert.Equal({"This will write all changes to EZIOxx permanently.  Continue?", "This will restore all parameters to factory defaults.  Continue?"}, Messages)
        Dim sent As String = Ctl(form, "SentInsteonTraffic").Text
        ' The line end stops "cmd2:1" from matching a longer cmd2 such as 10. After No,
        ' MakePermanent sent nothing.
        Assert.DoesNotContain("cmd1:4F cmd2:1" & vbLf, sent)
        Assert.Contains("cmd1:4F cmd2:0", sent)
        Assert.Contains("cmd1:4F cmd2:E", sent)
        form.Close()
    End Sub
End Class
