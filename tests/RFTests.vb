''' <summary>
''' Drives the module pages of the main form and checks each record round trip in two ways: by
''' reading the record back into controls that were first set to other values, and by peeking at the
''' bytes the module holds. Connect fills in a module ID and waits for the firmware label and the
''' ready status. Each later step that talks to the module is followed by WaitReady, so the next
''' step starts on an idle exchange. InsteonModules.Answer is called directly, both to read bytes
''' for Peek and to set the values that the next refresh shows. Confirmation boxes are answered
''' through UI's Answer setting.
''' </summary>
Public Class RFTests
    ''' <summary>
    ''' Num, Check and Combo only cast the control that Ctl finds by name, so a control of another
    ''' type throws InvalidCastException.
    ''' </summary>
    Private Shared Function Num(ByVal form As Form, ByVal name As String) As NumericUpDown
        Return CType(Ctl(form, name), NumericUpDown)
    End Function

    Private Shared Function Check(ByVal form As Form, ByVal name As String) As CheckBox
        Return CType(Ctl(form, name), CheckBox)
    End Function

    Private Shared Function Combo(ByVal form As Form, ByVal name As String) As ComboBox
        Return CType(Ctl(form, name), ComboBox)
    End Function

    ''' <summary>
    ''' Typing the ID starts the firmware query. The helper waits for "Connected v0" in the given
    ''' label and then for ready, and returns the same form so calls can be chained.
    ''' </summary>
    Private Shared Function Connect(ByVal form As Form, ByVal field As String, ByVal label As String, ByVal id As String) As Form
        Ctl(form, field).Text = id
        WaitFor(Function() Ctl(form, label).Text = "Connected v0", 10, "firmware")
        WaitReady(form)
        Return form
    End Function

    ''' <summary>
    ''' Returns what Answer gives for &amp;H2B at the address, after first calling Answer with
    ''' &amp;H28 and 0.
    ''' </summary>
    Private Shared Function Peek(ByVal id As String, ByVal address As Integer) As Integer
        InsteonModules.Answer(id, &H28, 0)
        Return InsteonModules.Answer(id, &H2B, address)
    End Function

    ' Code record 3 written with in use, link, 2.5 s, house C unit 7, group and commands,
    ' cleared on screen and read back; record 4 stays empty. The control byte holds in use, link and
    ' the timer in half seconds; the house/unit byte the two X10 codes.
    <Fact>
    Public Sub EZX10RFCodeRecordRoundTrip()
        Dim form = Connect(StartOnBridge(), "EZX10RFID", "EZX10RFMsg", "44.55.66")
        Num(form, "CodeIndex").Value = 3
        Check(form, "CodeInUse").Checked = True
        Check(form, "CodeLink").Checked = True
        ' 2.5 seconds is 5 half seconds, which is the timer's share of the control byte.
        Num(form, "CodeTimer").Value = 2.5D
        Combo(form, "CodeHouseID").SelectedIndex = 2
        Num(form, "CodeUnitID").Value = 7
        Dim names = {"CodeGroup", "CodeOnCmd1", "CodeOnCmd2", "CodeOffCmd1", "CodeOffCmd2"}
        Dim values = {4, &H11, &HFF, &H13, 0}
        For i As Integer = 0 To 4
            Num(form, names(i)).Value = values(i)
        Next
        Click(form, "WriteCodes")
        WaitReady(form)
        ' Every field is set to another value before ReadCodes, so the asserts below pass only if
        ' the values came back from the module.
        Check(form, "CodeInUse").Checked = False
        Check(form, "CodeLink").Checked = False
        Num(form, "CodeTimer").Value = 0
        Num(form, "CodeUnitID").Value = 1
        For Each n In names
            Num(form, n).Value = 1
        Next
        Click(form, "ReadCodes")
        WaitReady(form)
        Assert.True(Check(form, "CodeInUse").Checked And Check(form, "CodeLink").Checked)
        Assert.Equal(2.5D, Num(form, "CodeTimer").Value)
        Assert.Equal("C", Combo(form, "CodeHouseID").Text)
        Assert.Equal(7D, Num(form, "CodeUnitID").Value)
        Assert.Equal(values, names.Select(Function(n) CInt(Num(form, n).Value)))
        ' &HC5 is 5 half seconds in the low bits plus &HC0 for in use and link; the next byte
        ' packs both X10 codes.
        Assert.Equal(&HC5, Peek("44.55.66", 64 + 24))
        Assert.Equal(&H20 Or &H5, Peek("44.55.66", 64 + 25))
        ' Record 4 was never written, so reading it clears in use and shows group 0.
        Num(form, "CodeIndex").Value = 4
        Click(form, "ReadCodes")
        WaitReady(form)
        Assert.False(Check(form, "CodeInUse").Checked)
        Assert.Equal(0D, Num(form, "CodeGroup").Value)
        form.Close()
    End Sub

    ' Units 1, 9 and 16 of house B's filter written; house A then B read back; the last
    ' unit activated shown; the factory restore asks first and ends ready.
    <Fact>
    Public Sub EZX10RFFilterLastUnitAndRestore()
        Dim form = Connect(StartOnBridge(), "EZX10RFID", "EZX10RFMsg", "44.55.66")
        Dim houses = Combo(form, "FilterHouseID")
        houses.SelectedIndex = 1
        WaitReady(form)
        For i As Integer = 1 To 16
            ' Only units 1, 9 and 16 end up checked; every other box is cleared.
            Check(form, "X10FilterUnit" & i).Checked = (i = 1 Or i = 9 Or i = 16)
        Next
        Click(form, "EZX10RFFilterWrite")
        WaitReady(form)
        ' Units 1 to 8 map to the bits of address 6 and units 9 to 16 to the bits of address 7:
        ' unit 1 gives &H01, and units 9 and 16 give &H01 Or &H80 = &H81.
        Assert.Equal(&H1, Peek("44.55.66", 6))
        Assert.Equal(&H81, Peek("44.55.66", 7))
        houses.SelectedIndex = 0
        WaitReady(form)
        ' House A has no units set, so switching away and back proves that the boxes are reloaded
        ' for each house.
        Assert.False(Check(form, "X10FilterUnit1").Checked)
        houses.SelectedIndex = 1
        WaitReady(form)
        Assert.Equal({1, 9, 16}, Enumerable.Range(1, 16).Where(Function(i) Check(form, "X10FilterUnit" & i).Checked))
        InsteonModules.Answer("44.55.66", &H2B, 0)
        ' &H25 is the same value that record 3 stored for house C unit 7, so the label must read
        ' "C7".
        InsteonModules.Answer("44.55.66", &H29, &H25)
        Click(form, "RefreshLastUnitActivated")
        WaitReady(form)
        Assert.Equal("C7", Ctl(form, "Label_LastUnitActivated").Text)
        ' When the box is answered No, the restore must send nothing, so no cmd1:4F appears in the
        ' sent traffic; when it is answered Yes, the module's reply carries it.
        Answer = DialogResult.No
        Click(form, "EZX10RF_RestoreFactoryConfiguration")
        Assert.DoesNotContain("cmd1:4F", Ctl(form, "SentInsteonTraffic").Text)
        Answer = DialogResult.Yes
        Click(form, "EZX10RF_RestoreFactoryConfiguration")
        WaitFor(Function() Ctl(form, "ReceivedInsteonTraffic").Text.Contains("cmd1:4F"), 5, "restore answered")
        WaitReady(form)
        form.Close()
    End Sub

    ' Over the PLC: an RF code record with the 12-bit code 564 (low byte, then the high nibble)
    ' written and read back; the last RF code shown; the reset asks first and ends ready.
    <Fact>
    Public Sub EZSnsRFRecordThroughPLC()
        Dim form = Connect(StartOnPLC(), "EZSnsRFID", "Label_EZSnsRFConnect", "55.66.77")
        Num(form, "EZSnsRFCodeID").Value = 3
        Check(form, "EZSnsRFInUse").Checked = True
        Num(form, "EZSnsRFTimer").Value = 1.5D
        ' 564 is &H234: the low byte &H34 and the high nibble &H2 go to consecutive addresses, as
        ' the two peeks check.
        Num(form, "EZSnsRFRFCode").Value = 564
        Num(form, "EZSnsRFGroup").Value = 9
        Click(form, "RFCodeWrite")
        WaitReady(form)
        Assert.Equal(&H34, Peek("55.66.77", 64 + 25))
        Assert.Equal(&H2, Peek("55.66.77", 64 + 26))
        Num(form, "EZSnsRFRFCode").Value = 0
        Num(form, "EZSnsRFGroup").Value = 0
        Check(form, "EZSnsRFInUse").Checked = False
        Click(form, "RFCodeRead")
        WaitReady(form)
        Assert.Equal(564D, Num(form, "EZSnsRFRFCode").Value)
        Assert.Equal(9D, Num(form, "EZSnsRFGroup").Value)
        Assert.Equal(1.5D, Num(form, "EZSnsRFTimer").Value)
        Assert.True(Check(form, "EZSnsRFInUse").Checked)
        ' Byte 0 answers &HA5 and byte 1 answers &H13; the label shows "3A5", which is the low
        ' nibble of byte 1 in front of byte 0.
        InsteonModules.Answer("55.66.77", &H2B, 0) : InsteonModules.Answer("55.66.77", &H29, &HA5)
        InsteonModules.Answer("55.66.77", &H2B, 1) : InsteonModules.Answer("55.66.77", &H29, &H13)
        Click(form, "RefreshLastRFCode")
        WaitReady(form)
        Assert.Equal("3A5", Ctl(form, "Label_LastRFCode").Text)
        Click(form, "EZSnsRF_ResetFactoryConfiguration")
        ' The reset asks first, and the box is answered Yes by the default Answer.
        Assert.Contains("This will reset the EZSnsRF factory configuration.  Continue?", Messages)
        WaitReady(form)
        form.Close()
    End Sub

    ' An IR record (NEC, toggle, address, command) and the house code round trips; the type and
    ' flag bits share the control byte, the house code is the high nibble at address 4. The reset
    ' ends ready.
    <Fact>
    Public Sub EZUIRTRecordAndHouseCode()
        Dim form = Connect(StartOnBridge(), "EZUIRTID", "EZUIRT_Label", "66.77.88")
        Num(form, "IRCodeNumber").Value = 3
        ' Index 3 is NEC, as the read-back asserts; the type value 3 fills the low bits of the
        ' control byte, beside &H80 and &H8 for the toggle and in-use flags.
        Combo(form, "IRType").SelectedIndex = 3
        Check(form, "IRRecordToggle").Checked = True
        Check(form, "IRRecordInUse").Checked = True
        Num(form, "IRRecordAddress").Value = &H12
        Num(form, "IRRecordCommand").Value = &H34
        Click(form, "IRRecordWrite")
        WaitReady(form)
        Assert.Equal(&H80 Or &H8 Or 3, Peek("66.77.88", 64 + 18))
        Combo(form, "IRType").SelectedIndex = 0
        Check(form, "IRRecordToggle").Checked = False
        Num(form, "IRRecordAddress").Value = 0
        Num(form, "IRRecordCommand").Value = 0
        Click(form, "IRRecordRead")
        WaitReady(form)
        Assert.Equal("NEC", Combo(form, "IRType").Text)
        Assert.True(Check(form, "IRRecordToggle").Checked)
        ' Linked was never set, so it reads back unchecked.
        Assert.False(Check(form, "IRRecordLinked").Checked)
        Assert.Equal(18D, Num(form, "IRRecordAddress").Value)
        Assert.Equal(52D, Num(form, "IRRecordCommand").Value)
        ' House code index 3, which is D, is written as &HA0, filling only the high nibble at
        ' address 4.
        Combo(form, "IRHouseCodeLabel").SelectedIndex = 3
        Click(form, "IRWriteHouseCode")
        WaitReady(form)
        Assert.Equal(&HA0, Peek("66.77.88", 4))
        Combo(form, "IRHouseCodeLabel").SelectedIndex = 0
        Click(form, "IRReadHouseCode")
        WaitReady(form)
        Assert.Equal("D", Combo(form, "IRHouseCodeLabel").Text)
        InsteonModules.Answer("66.77.88", &H29, &HA3)
        ' The queued bytes give address &H12, command &H34 and type 3, which the labels show as
        ' hex values and as the name NEC.
        For Each b In {New Integer() {0, &H12}, New Integer() {1, &H34}, New Integer() {5, 3}}
            InsteonModules.Answer("66.77.88", &H2B, b(0)) : InsteonModules.Answer("66.77.88", &H29, b(1))
        Next
        Click(form, "IRCodeRefresh")
        WaitReady(form)
        Assert.Equal("0x12 0x34 NEC", Ctl(form, "IRAddressLabel").Text & " " & Ctl(form, "IRCmdLabel").Text & " " & Ctl(form, "IRTypeLabel").Text)
        Click(form, "EZUIRTReset")
        WaitReady(form)
        form.Close()
    End Sub
End Class
