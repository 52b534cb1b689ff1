Public Class ConsoleTests
    ' The SndIns template written from the module ID, flags and command pair; sent, the module's
    ' answer shows; Clear empties the template. The help shows at the first use only.
    <Fact>
    Public Sub TemplateSendsModuleCommand()
        Dim form = StartOnBridge()
        CType(Ctl(form, "ComboBox_Templates"), ComboBox).SelectedItem = "SndIns"
        Ctl(form, "TextBoxDest").Text = "11.22.33"
        Ctl(form, "TextBox_Flags").Text = "0F"
        CType(Ctl(form, "ComboBox_C1C2"), ComboBox).SelectedItem = "2800-Set address MSB"
        ' Each dotted byte of the ID, and the flags and command pair, are written as 0x-prefixed
        ' hex parameters in that order: 11.22.33 becomes parameter1 to parameter3, 0F becomes
        ' parameter4, and the 2800 entry becomes parameter5 0x28 and parameter6 0x00.
        Assert.Equal("<?xml version=""1.0""?><command>SndIns<parameter1>0x11</parameter1><parameter2>0x22</parameter2><parameter3>0x33</parameter3>" &
                     "<parameter4>0x0F</parameter4><parameter5>0x28</parameter5><parameter6>0x00</parameter6></command>", Ctl(form, "senddata").Text)
        ' Exactly one Templates help has been shown after the first template was picked.
        Assert.Equal(1, Messages.Where(Function(m) m.StartsWith("Templates:")).Count())
        Click(form, "Button_SendXML")
        WaitFor(Function() Received(form).Contains("<Command>InsStdMsg</Command>"), 5, "module answer")
        Assert.Contains("<Parameter3>0X11</Parameter3><Parameter4>0X22</Parameter4><Parameter5>0X33</Parameter5>", Received(form))
        Click(form, "Button_Clear")
        ' Joining the three texts makes one check that all of them are empty.
        Assert.Equal("", Ctl(form, "senddata").Text & Ctl(form, "TextBoxDest").Text & Ctl(form, "ComboBox_Templates").Text)
        CType(Ctl(form, "ComboBox_Templates"), ComboBox).SelectedItem = "LstTimers"
        Assert.Equal("<?xml version=""1.0""?><command>LstTimers</command>", Ctl(form, "senddata").Text)
        ' The count is still one after a second template is picked, so the help shows on the first
        ' use only.
        Assert.Equal(1, Messages.Where(Function(m) m.StartsWith("Templates:")).Count())
        form.Close()
    End Sub

    ' A macro for anytime and one for a sunset window added, listed, one deleted.
    <Fact>
    Public Sub MacrosAddListDelete()
        Dim form = StartOnBridge()
        Ctl(form, "MacroActorID").Text = "11.22.33"
        Ctl(form, "MacroResponderID").Text = "22.33.44"
        CType(Ctl(form, "MacroResponderType"), ComboBox).SelectedIndex = 3
        CType(Ctl(form, "MacroResponderAction"), ComboBox).SelectedIndex = 2
        CType(Ctl(form, "MacroResponderDelaySecond"), NumericUpDown).Value = 30
        Click(form, "AddMacro")
        CType(Ctl(form, "MacroWindow"), RadioButton).Checked = True
        CType(Ctl(form, "MacroWindowStartHour"), NumericUpDown).Value = 18
        CType(Ctl(form, "MacroWindowM"), CheckBox).Checked = True
        CType(Ctl(form, "MacroSunsetP"), RadioButton).Checked = True
        CType(Ctl(form, "MacroRTMinute"), NumericUpDown).Value = 45
        CType(Ctl(form, "MacroSaturday"), CheckBox).Checked = True
        CType(Ctl(form, "MacroActorAction"), ComboBox).SelectedIndex = 1
        Click(form, "AddMacro")
        Pump(300)
        Dim list = CType(Ctl(form, "MacroList"), ListBox)
        Click(form, "ListMacros")
        WaitFor(Function() list.Items.Count >= 2, 5, "macro list")
        Dim anytime As String = list.Items(list.Items.Count - 2).ToString()
        ' The 30-second responder delay appears as 000030. With no day ticked, days is empty and
        ' the window is anytime.
        Assert.Contains("<actor>11.22.33</actor> <acmd>C111C2FF</acmd> <responder>22.33.44</responder> <rcmd>C140C202</rcmd> <delay>000030</delay> <days></days> <window>anytime</window>", anytime)
        Assert.Contains("<acmd>C113C200</acmd>", list.Items(list.Items.Count - 1).ToString())
        Assert.Contains("<days>7</days> <window>1800-T+0045</window>", list.Items(list.Items.Count - 1).ToString())
        Dim count As Integer = list.Items.Count
        ' The older of the two new macros is selected, so deleting it must remove exactly that
        ' record.
        list.SelectedIndex = count - 2
        Click(form, "DeleteMacro")
        Click(form, "ListMacros")
        WaitFor(Function() list.Items.Count = count - 1, 5, "shorter list")
        Assert.DoesNotContain(anytime, list.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        form.Close()
    End Sub

    ' A message and its answer are listed; each Clear empties its list and restarts its count.
    <Fact>
    Public Sub TrafficListsAndClear()
        Dim form = StartOnBridge()
        Ctl(form, "field_EZIOModuleID1").Text = "11.22.33"
        WaitFor(Function() Ctl(form, "ReceivedInsteonTraffic").Text.Contains("2: from ID:11.22.33 flags:2B cmd1:2B"), 5, "answers")
        ' The first message sent sets the address MSB (cmd1 28h, cmd2 0) with 3 hops.
        Assert.StartsWith("1: To ID:11.22.33 hops:3 cmd1:28 cmd2:0", Ctl(form, "SentInsteonTraffic").Text)
        Click(form, "ClearSentTraffic")
        Click(form, "ClearReceivedTraffic")
        Assert.Equal("", Ctl(form, "SentInsteonTraffic").Text & Ctl(form, "ReceivedInsteonTraffic").Text)
        Click(form, "RefreshInputs")
        WaitFor(Function() Ctl(form, "ReceivedInsteonTraffic").Text.StartsWith("1: from ID:11.22.33 flags:2B cmd1:49"), 5, "numbered from 1")
        form.Close()
    End Sub

    ' Every help label shows its own help.
    <Fact>
    Public Sub HelpLabelsShowHelp()
        Dim form = Start()
        Dim labels = {"Label155", "Label156", "Label161", "Label162", "Label163", "Label164", "Label166", "Label167", "Label23", "Label36",
                      "Label37", "Label46", "Label47", "LabelHelp1", "LabelHelp2", "LabelHelp4", "LabelHelp5", "LabelHelp6", "LabelHelp7", "label32"}
        For Each name In labels
            Show(CType(Ctl(form, name), Control))
            Raise(Ctl(form, name), "OnClick", EventArgs.Empty)
        Next
        ' Only messages longer than 20 characters are counted, and each text is counted once.
        ' Equality with the number of labels therefore means that every label produced a different
        ' help text.
        Assert.Equal(labels.Length, Messages.Distinct().Where(Function(m) m.Length > 20).Count())
        form.Close()
    End Sub
End Class
