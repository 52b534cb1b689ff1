Public Class EZRainTests
    Private Shared Function OnBridgeWithEZRain() As BelroVik.Form1
        Dim form = StartOnBridge()
        Ctl(form, "Field_EZRainID1").Text = "22.33.44"
        WaitFor(Function() Ctl(form, "Label_EZRainFirmware1").Text = "Connected v00", 10, "firmware")
        WaitReady(form)
        Return form
    End Function

    Private Shared Function Zone(ByVal form As Form, ByVal n As Integer) As NumericUpDown
        Return CType(Ctl(form, "Numeric_Zone" & n), NumericUpDown)
    End Function

    ' Firmware; every zone and program button sends its command and toggles its caption.
    <Fact>
    Public Sub ZoneAndProgramButtons()
        Dim form = Start()
        Click(form, "ActivateZone01")
        Assert.Contains("Error - No ID set for EZRainID", Messages)
        form.Close()
        form = OnBridgeWithEZRain()
        For i As Integer = 1 To 8
            Click(form, "ActivateZone0" & i)
            WaitReady(form)
            Assert.Equal("Stop Zone " & i, Ctl(form, "ActivateZone0" & i).Text)
            Assert.Contains("cmd1:40 cmd2:" & Hex(i - 1), Ctl(form, "SentInsteonTraffic").Text)
        Next
        Click(form, "ActivateZone08")
        WaitReady(form)
        Assert.Equal("Run Zone 8", Ctl(form, "ActivateZone08").Text)
        Assert.Contains("cmd1:41 cmd2:7", Ctl(form, "SentInsteonTraffic").Text)
        For i As Integer = 1 To 4
            Click(form, "RunProgram" & i)
            WaitReady(form)
            Assert.Equal("Stop Prog. " & i, Ctl(form, "RunProgram" & i).Text)
            Assert.False(Ctl(form, "RunProgram" & (i Mod 4 + 1)).Enabled)
            Click(form, "RunProgram" & i)
            WaitReady(form)
            Assert.Equal("Run Prog. " & i, Ctl(form, "RunProgram" & i).Text)
            Assert.Contains("cmd1:43 cmd2:" & (i - 1), Ctl(form, "SentInsteonTraffic").Text)
        Next
        Click(form, "SkipFwd")
        WaitReady(form)
        Assert.Contains("cmd1:44 cmd2:5", Ctl(form, "SentInsteonTraffic").Text)
        form.Close()
    End Sub

    ' Run times stored for program 1 and program 2 come back, each from its own addresses.
    <Fact>
    Public Sub ZoneRunTimesPerProgram()
        Dim form = OnBridgeWithEZRain()
        Dim programs = CType(Ctl(form, "Combo_ZoneRunTimeSelect"), ComboBox)
        For Each p In {0, 1}
            programs.SelectedIndex = p
            WaitReady(form)
            For i As Integer = 1 To 8
                Zone(form, i).Value = p * 100 + i
            Next
            Click(form, "Button_StoreEZRain")
            WaitReady(form)
        Next
        For i As Integer = 1 To 8
            Zone(form, i).Value = 0
        Next
        programs.SelectedIndex = 0
        WaitReady(form)
        Assert.Equal("1 2 3 4 5 6 7 8", String.Join(" ", Enumerable.Range(1, 8).Select(Function(i) Zone(form, i).Value)))
        Assert.Equal(SystemColors.Window, Zone(form, 1).BackColor)
        For i As Integer = 1 To 8
            Zone(form, i).Value = 0
        Next
        Click(form, "Button_EZRainGet")
        WaitReady(form)
        Assert.Equal(1D, Zone(form, 1).Value)
        InsteonModules.Answer("22.33.44", &H28, 0)
        Assert.Equal(101, InsteonModules.Answer("22.33.44", &H2B, 16))
        Assert.Equal(8, InsteonModules.Answer("22.33.44", &H2B, 15))
        Assert.Equal(0, InsteonModules.Answer("22.33.44", &H2B, 7))
        form.Close()
    End Sub

    ' Restore defaults asks first; the configuration buttons send their commands.
    <Fact>
    Public Sub ConfigurationCommands()
        Dim form = OnBridgeWithEZRain()
        Answer = DialogResult.No
        Click(form, "EZRainRestoreDefaults")
        Answer = DialogResult.Yes
        Click(form, "EZRainRestoreDefaults")
        WaitReady(form)
        Assert.Equal(2, Messages.Where(Function(m) m = "All current presets will be cleared!  Continue?").Count())
        For Each button In {"pumpcnfg", "ValveCnfg", "EZRainEnableMsgBroadcast", "EZRainDisableMsgBroadcast", "EZRainInhibitOn", "EZRainInhibitOff", "EZRainDiagON", "EZRainDiagOFF"}
            Click(form, button)
            WaitReady(form)
        Next
        Dim sent As String = Ctl(form, "SentInsteonTraffic").Text
        Assert.Equal(1, System.Text.RegularExpressions.Regex.Matches(sent, "cmd1:44 cmd2:0\r").Count)
        For Each cmd2 In {"7", "8", "9", "A", "3", "4", "FE", "FF"}
            Assert.Contains("cmd1:44 cmd2:" & cmd2, sent)
        Next
        form.Close()
    End Sub
End Class
