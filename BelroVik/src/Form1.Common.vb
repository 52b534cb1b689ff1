' Sets up the form's command tables and restored settings, opens the PLC or EZBridge connection,
' and carries INSTEON messages out and in. Every outgoing message goes through SendINSTEONWrapper,
' which records it in CommStatus and writes it to whichever transport the PLCConnection and
' EZBridgeConnection flags mark as active. PLC replies arrive through the DM events. Code that may
' run off the UI thread changes controls only through the setters here, which re-enter themselves
' on the UI thread with Me.Invoke. The EZRain, X10 and RF module routines keep their progress in
' shared state structures, whose Active flags DisableAllStateMachines clears before another
' routine starts.
Imports System.Text

Namespace BelroVik

''' <summary>
''' The EZIO models that EZIOState.SelectedDevice holds; the 2x4, the model with two outputs, is 0.
''' </summary>
Public Enum EZIODevices As Short
    EZIO2X4 = 0
    EZIO8T = 1
    EZIO8SA = 2
    EZIO6I = 3
    EZIO4O = 4
End Enum

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Load"
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Each action's command is two hex bytes with a separator at index 2: "11 FF" is cmd1 11, cmd2 FF.
        OnOffCmdText = New String() {"On", "Off"}
        OnOffCmd = New String() {"11 FF", "13 00"}
        ' Each command array must keep the same length and order as its text array, because the
        ' index chosen from the texts is the index used to read the command.
        DimmerCmdText = New String() {"On", "Off", "On 50%", "Brighten", "Dim"}
        DimmerCmd = New String() {"11 FF", "13 00", "11 80", "15 00", "16 00"}
        EZRainCmdText = New String() {"Run zone 1", "Run zone 2", "Run zone 3", "Run zone 4", "Run zone 5", "Run zone 6", "Run zone 7", "Run zone 8", "Stop zones", "Run program 1", "Run program 2", "Run program 3", "Run program 4", "Stop program 1"}
        EZRainCmd = New String() {"40 00", "40 01", "40 02", "40 03", "40 04", "40 05", "40 06", "40 07", "41 00", "42 00", "42 01", "42 02", "42 03", "43 00"}
        EZIOCmdText = New String() {"Output 1 on", "Output 1 off", "Output 2 on", "Output 2 off", "All outputs on", "All outputs off"}
        EZIOCmd = New String() {"45 00", "46 00", "45 01", "46 01", "48 FF", "48 00"}
        OnOffX10CmdText = New String() {"On", "Off"}
        ' X10 actions are words rather than byte pairs, and MacroCommand passes them through
        ' unchanged.
        OnOffX10Cmd = New String() {"X10ON", "X10OFF"}
        ' X10 house codes A to P as high-nibble codes; unit n has the code of house n - 1.
        X10HouseCodes = New Short() {&H60, &HE0, &H20, &HA0, &H10, &H90, &H50, &HD0, &H70, &HF0, &H30, &HB0, &H0, &H80, &H40, &HC0}
        ' New Short(7) gives eight elements. ReDim with 2048 and 4096 sets upper bounds, so those
        ' arrays hold 2049 and 4097 entries. New Byte(4095) gives a 4096-byte buffer.
        LinkData = New Short(7) {}
        ReDim LinkListStruct(2048)
        ReDim syncStringArray(4096)
        receivedatabuf = New Byte(4095) {}
        PLCTimerDeviceType.SelectedIndex = 0
        EZBridgeTimerDeviceType.SelectedIndex = 0
        ' For MacroActorType and MacroResponderType, setting the index raises the handler that
        ' fills their action lists, so both lists hold actions from the start.
        MacroActorType.SelectedIndex = 0
        MacroResponderType.SelectedIndex = 0

        ' What the program wrote in an earlier run comes back; a missing file leaves the default.
        If IO.File.Exists("ipaddr.cfg") Then Field_EZBridgeIP.Text = IO.File.ReadAllLines("ipaddr.cfg")(0)
        ' Only the exact text TRUE, after trimming, ticks the box; any other content unticks it.
        If IO.File.Exists("logging.cfg") Then CheckBox_Logging.Checked = (IO.File.ReadAllText("logging.cfg").Trim = "TRUE")
        ' IndexOf returns -1 for a model that is not in the list, which leaves ComboBox3 with no
        ' selection.
        If IO.File.Exists("EZIOModel") Then ComboBox3.SelectedIndex = ComboBox3.Items.IndexOf(IO.File.ReadAllText("EZIOModel"))
        ' The restored EZIO ID is shown without querying a module that nothing is connected to yet.
        RemoveHandler field_EZIOModuleID1.TextChanged, AddressOf field_EZIOModuleID1_TextChanged
        If IO.File.Exists("EZIOID") Then field_EZIOModuleID1.Text = IO.File.ReadAllText("EZIOID")
        AddHandler field_EZIOModuleID1.TextChanged, AddressOf field_EZIOModuleID1_TextChanged
        If IO.File.Exists("LINKMGRID") Then modulelinkid.Text = IO.File.ReadAllText("LINKMGRID")
        LoadSavedIDs()
    End Sub
#End Region

#Region "Connect"
    ''' <summary>
    ''' Connects to the chosen transport, or disconnects from the connected one.
    ''' </summary>
    Private Sub Button_ConnecttoCommDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_ConnecttoCommDevice.Click
        ' Either live transport makes this click a disconnect, and both sets of flags are cleared
        ' whichever one was in use.
        If EZBridgeConnection.ClientConnection Or PLCConnection.Connected Then
            If EZBridgeConnection.ClientConnection Then
                ' Only the EZBridge path owns a socket and a receive thread; the PLC path has
                ' nothing to close.
                Thread1.Abort()
                EZBridgeConnection.stream.Close()
                client.Close()
            End If
            EZBridgeConnection.ClientConnection = False
            EZBridgeConnection.UseEZBridge = False
            PLCConnection.Connected = False
            PLCConnection.UsePLC = False
            ConnectButton("Connect")
            SetConnectionStatus("Not connected")
        ElseIf UsePLC.Checked Then
            ' One server object serves the whole run: assigning DM again would remove its handlers.
            If DM Is Nothing Then DM = CreateObject("SDM3Server.SDM3")
            PLCConnection.UsePLC = True
            PLCConnection.Connected = True
            EZBridgeConnection.UseEZBridge = False
            ConnectButton("Disconnect")
            SetConnectionStatus("Connected to PLC")
        Else
            Try
                ' A refused connection and a port text that CInt cannot convert both throw here
                ' and get the same message, and every flag stays as it was.
                client = New Net.Sockets.TcpClient(Field_EZBridgeIP.Text, CInt(Field_EZBridgePort.Text))
            Catch ex As Exception
                MsgBox("Could not connect to the EZBridge at " & Field_EZBridgeIP.Text & ":" & Field_EZBridgePort.Text & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try
            EZBridgeConnection.stream = client.GetStream()
            EZBridgeConnection.ClientConnection = True
            EZBridgeConnection.UseEZBridge = True
            PLCConnection.UsePLC = False
            ' The receive loop runs as a background thread, so it does not keep the process alive
            ' once the form closes. It starts before GetRevision is written, so it is already
            ' reading when the answer comes.
            Thread1 = New Threading.Thread(AddressOf ReceiveMsg) With {.IsBackground = True}
            Thread1.Start()
            Dim Bytecmd() As Byte = Encoding.ASCII.GetBytes("<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?><command>GetRevision</command>")
            EZBridgeConnection.stream.Write(Bytecmd, 0, Bytecmd.Length)
            ConnectButton("Disconnect")
        End If
    End Sub
#End Region

#Region "PLC events"
    Private Sub DM_OnINSTEON(ByVal eventID As Short, ByVal fromID As String, ByVal toID As String, ByVal flags As Short, ByVal cmd1 As Short, ByVal cmd2 As Short, ByVal extendedData As String) Handles DM.OnINSTEON
        ProcessInsteon(fromID, flags, cmd1, cmd2, extendedData)
    End Sub

    ''' <summary>
    ''' Passes each PLC answer, "command=value", to its callback.
    ''' </summary>
    Private Sub DM_OnText(ByVal Text As String) Handles DM.OnText
        ' With no "=" in the text, IndexOf gives -1, so value is the whole text and the Select
        ' also sees the whole text. Example: "getlatlong=12.5,-3.2" sends "12.5" to the latitude
        ' callback and "-3.2" to the longitude one.
        Dim value As String = Text.Substring(Text.IndexOf("=") + 1)
        Select Case Text.Split("="c)(0)
            Case "getClock" : PLCReceivedTime_TextCallBack(value)
            Case "getFirmware" : PLCReceivedFirmware_TextCallBack(value)
            Case "getsunrise" : PLCReceivedSunrise_TextCallBack(value)
            Case "getsunset" : PLCReceivedSunset_TextCallBack(value)
            Case "getlatlong"
                PLCReceivedLatitude_TextCallBack(value.Split(","c)(0))
                PLCReceivedLongitude_TextCallBack(value.Split(","c)(1))
            Case Else
                ' The timer list is matched by prefix and passed whole, command name included.
                If Text.StartsWith("listTimers") Then PLCReceivedTimerList(Text)
        End Select
    End Sub
#End Region

#Region "Sending INSTEON messages"
    ''' <summary>
    ''' Records the message as the pending one, lists it as sent traffic and sends it over the
    ''' connected transport; Timer1_Tick resends it until the module answers.
    ''' </summary>
    Sub SendINSTEONWrapper(ByVal id As String, ByVal cmd1 As Short, ByVal cmd2 As Short, ByVal extendedData As String, ByVal hops As Short)
        ' CommStatus is filled before anything is sent, so a reply that comes back at once already
        ' finds the new message. Both counters start again at zero for it.
        CommStatus.CurrentModuleID = id
        CommStatus.command1 = cmd1
        CommStatus.command2 = cmd2
        CommStatus.LastCmd1 = cmd1
        CommStatus.CurrentHops = hops
        CommStatus.SendingMessage = True
        CommStatus.TimerSending = 0
        CommStatus.RetrySending = 0
        ' Hex does not pad, so a cmd2 of 0 is logged as 0.
        SentInsteon_Callback("To ID:" & id & " hops:" & hops & " cmd1:" & Hex(cmd1) & " cmd2:" & Hex(cmd2) & vbNewLine)

        If (PLCConnection.UsePLC And PLCConnection.Connected) Then
            DM.SendINSTEON(id, cmd1, cmd2, extendedData, hops)
        ElseIf (EZBridgeConnection.UseEZBridge And EZBridgeConnection.ClientConnection) Then
            ' Hop counts 0, 1 and 2 each pick their own flag. Every other count, including 3,
            ' negative and larger values, picks 0F. Example: hops 2 gives 0A and hops 7 gives 0F.
            Dim hopflags() As String = {"00", "05", "0A", "0F"}
            ' Hex does not pad here either, so a cmd2 of 0 goes out as 0x0 and 5 as 0x5.
            Dim Bytecmd() As Byte = Encoding.ASCII.GetBytes(SndInsCommand(id, hopflags(If(hops >= 0 And hops < 3, hops, 3)), Hex(cmd1), Hex(cmd2)))
            EZBridgeConnection.stream.Write(Bytecmd, 0, Bytecmd.Length)
        Else
            ' Nothing is pending when nothing could be sent, so Timer1 does not retry it.
            CommStatus.SendingMessage = False
            MsgBox("Please connect to the EZBridge or the PLC Prior to executing this command")
        End If
    End Sub

    ''' <summary>
    ''' The EZBridge's SndIns command for module "AA.BB.CC", with flags, cmd1 and cmd2 in hex.
    ''' </summary>
    Function SndInsCommand(ByVal id As String, ByVal flags As String, ByVal cmd1 As String, ByVal cmd2 As String) As String
        ' An ID such as 12.34.56 yields 0x12, 0x34 and 0x56 from offsets 0, 3 and 6. Padding to
        ' eight characters keeps the Substring calls in range for shorter IDs, which then send
        ' spaces.
        id = id.PadRight(8)
        Return "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?><command>SndIns" &
            "<parameter1>0x" & id.Substring(0, 2) & "</parameter1><parameter2>0x" & id.Substring(3, 2) & "</parameter2>" &
            "<parameter3>0x" & id.Substring(6, 2) & "</parameter3><parameter4>0x" & flags & "</parameter4>" &
            "<parameter5>0x" & cmd1 & "</parameter5><parameter6>0x" & cmd2 & "</parameter6></command>"
    End Function

    ''' <summary>
    ''' Only the Active flags are cleared here. The other fields of each state stay until their
    ''' Reset routine replaces the structure.
    ''' </summary>
    Sub DisableAllStateMachines()
        EZRainState.EZRainActive = False
        EZIOState.EZIOActive = False
        GetLinksState.getlinksactive = False
        EZX10RFState.Active = False
        EZSnsRFState.Active = False
        EZUIRTState.Active = False
    End Sub

    ''' <summary>
    ''' Each Reset routine replaces the whole structure. New on a structure gives every field its
    ''' default, so the flags, addresses and counters of an earlier operation are cleared together.
    ''' </summary>
    Sub ResetX10RFState()
        EZX10RFState = New Struct_EZX10RFState
    End Sub

    Sub ResetSnsRFState()
        EZSnsRFState = New Struct_EZSnsRFState
    End Sub

    Sub ResetEZUIRTState()
        EZUIRTState = New Struct_EZUIRT
    End Sub
#End Region

#Region "Thread safe setters"
    ''' <summary>
    ''' When called off the UI thread it calls itself again through Me.Invoke, which waits until the
    ''' UI thread has run it. The thread check uses invokeobject and the write uses uiobject, so a
    ''' status-strip item, which has no InvokeRequired of its own, is set by passing its strip as
    ''' invokeobject.
    ''' </summary>
    Sub SetText(ByVal invokeobject As Object, ByVal uiobject As Object, ByVal text As String)
        If invokeobject.InvokeRequired Then
            Dim d As New SetTextCallBack(AddressOf SetText)
            Me.Invoke(d, New Object() {invokeobject, uiobject, text})
        Else
            uiobject.Text = text
        End If
    End Sub

    Sub UpdateProgress(ByVal value As Integer)
        If StatusStrip1.InvokeRequired Then
            Dim d As New SetUpdateProgress(AddressOf UpdateProgress)
            Me.Invoke(d, New Object() {value})
        Else
            ' The value is clamped to 0 through 100, so 150 becomes 100 and -5 becomes 0. A Value
            ' outside the bar's range would throw.
            ToolStrip_ProgressBar.Value = Math.Max(0, Math.Min(100, value))
        End If
    End Sub

    Sub SetValue(ByVal uiobject As Object, ByVal value As Short)
        If uiobject.InvokeRequired Then
            Dim d As New SetValueCallBack(AddressOf SetValue)
            Me.Invoke(d, New Object() {uiobject, value})
        Else
            uiobject.Value = value
        End If
    End Sub

    Sub SetValueDouble(ByVal uiobject As Object, ByVal value As Double)
        If uiobject.InvokeRequired Then
            Dim d As New SetValueDoubleCallBack(AddressOf SetValueDouble)
            Me.Invoke(d, New Object() {uiobject, value})
        Else
            ' NumericUpDown.Value is a Decimal, so the Double is converted before the late-bound
            ' assignment.
            uiobject.Value = CDec(value)
        End If
    End Sub

    Sub SetCheck(ByVal uiobject As Object, ByVal setting As Boolean)
        If uiobject.InvokeRequired Then
            Dim d As New SetCheckCallBack(AddressOf SetCheck)
            Me.Invoke(d, New Object() {uiobject, setting})
        Else
            uiobject.Checked = setting
        End If
    End Sub

    Sub SetIndex(ByVal uiobject As Object, ByVal value As Short)
        If uiobject.InvokeRequired Then
            Dim d As New SetIndexCallBack(AddressOf SetIndex)
            Me.Invoke(d, New Object() {uiobject, value})
        Else
            uiobject.SelectedIndex = value
        End If
    End Sub

    Sub ReceivedInsteon_Callback(ByVal text As String)
        If ReceivedInsteonTraffic.InvokeRequired Then
            Dim d As New SetReceivedInsteon_Callback(AddressOf ReceivedInsteon_Callback)
            Me.Invoke(d, New Object() {text})
        Else
            ' Each log line is numbered from a count that the Clear buttons reset to zero. The
            ' count changes only on the UI thread.
            FromTrafficCount += 1
            ReceivedInsteonTraffic.AppendText(FromTrafficCount & ": " & text)
        End If
    End Sub

    Sub SentInsteon_Callback(ByVal text As String)
        If SentInsteonTraffic.InvokeRequired Then
            Dim d As New SetSentInsteon_Callback(AddressOf SentInsteon_Callback)
            Me.Invoke(d, New Object() {text})
        Else
            ' Sent lines keep their own count, apart from the received ones.
            ToTrafficCount += 1
            SentInsteonTraffic.AppendText(ToTrafficCount & ": " & text)
        End If
    End Sub
#End Region

#Region "X10 house, unit and filter"
    ''' <summary>
    ''' The 16 unit boxes as two bytes: MSB 0 is units 1-8 (bit 0 = unit 1), MSB 1 units 9-16.
    ''' </summary>
    Sub SetX10Filter(ByVal value As Short, ByVal MSB As Short)
        If X10FilterUnit1.InvokeRequired Then
            Dim d As New SetX10Filter_CallBack(AddressOf SetX10Filter)
            Me.Invoke(d, New Object() {value, MSB})
        Else
            ' Bit b of value sets the box for unit MSB*8+b+1. For example, MSB 1 with value 5
            ' ticks units 9 and 11 and unticks 10 and 12 to 16.
            For bit As Integer = 0 To 7
                X10FilterUnit(MSB * 8 + bit + 1).Checked = ((value >> bit) And 1) = 1
            Next
        End If
    End Sub

    ''' <summary>The box of X10 unit n (1 to 16) in the filter.</summary>
    Private Function X10FilterUnit(ByVal n As Integer) As CheckBox
        ' The box is found by name anywhere in the control tree, so the boxes must be named
        ' X10FilterUnit1 to X10FilterUnit16.
        Return CType(Me.Controls.Find("X10FilterUnit" & n, True)(0), CheckBox)
    End Function

    ''' <summary>
    ''' This is the reverse of SetX10Filter: reading both halves and writing them back leaves all
    ''' sixteen boxes unchanged.
    ''' </summary>
    Function GetX10Filter(ByVal MSB As Short) As Short
        Dim value As Short = 0
        For bit As Integer = 0 To 7
            If X10FilterUnit(MSB * 8 + bit + 1).Checked Then value = value Or (1 << bit)
        Next
        Return value
    End Function

    ''' <summary>
    ''' Index (0 = A or unit 1) of a house or unit code nibble in X10HouseCodes.
    ''' </summary>
    Function X10CodeIndex(ByVal nibble As Short) As Short
        ' Only the low nibble counts. It is moved up to the high nibble, the form the table
        ' stores, and then looked up; a code not in the table gives -1.
        Return Array.IndexOf(X10HouseCodes, CShort((nibble And &HF) * 16))
    End Function

    Sub SetHouse(ByVal value As Short)
        If CodeHouseID.InvokeRequired Then
            Dim d As New SetHouseCallBack(AddressOf SetHouse)
            Me.Invoke(d, New Object() {value})
        Else
            ' A -1 from X10CodeIndex clears the house selection.
            CodeHouseID.SelectedIndex = X10CodeIndex(value)
        End If
    End Sub

    Sub SetUnit(ByVal value As Short)
        If CodeUnitID.InvokeRequired Then
            Dim d As New SetUnitCallBack(AddressOf SetUnit)
            Me.Invoke(d, New Object() {value})
        Else
            ' Unit codes use the same table as house codes, so the table index plus one is the
            ' unit number.
            CodeUnitID.Value = X10CodeIndex(value) + 1
        End If
    End Sub

    Sub SetLastUnit(ByVal value As Short)
        If Label_LastUnitActivated.InvokeRequired Then
            Dim d As New SetLastUnitCallBack(AddressOf SetLastUnit)
            Me.Invoke(d, New Object() {value})
        Else
            ' The high nibble gives the house letter and the low nibble the unit. If they are
            ' found at indexes 2 and 4, the label reads C5.
            Label_LastUnitActivated.Text = Chr(Asc("A") + X10CodeIndex(value >> 4)) & (X10CodeIndex(value) + 1)
        End If
    End Sub

    ''' <summary>
    ''' The record's house/unit byte from CodeHouseID and CodeUnitID, left in EZX10RFState.GlobalRetval.
    ''' </summary>
    Sub GetHouseUnit()
        ' Invoke cannot return a value from this Sub, so the result is left in
        ' EZX10RFState.GlobalRetval. Because Invoke waits, the caller can read it as soon as
        ' GetHouseUnit returns.
        If CodeHouseID.InvokeRequired Then
            Dim d As New SetGetHouseCallBack(AddressOf GetHouseUnit)
            Me.Invoke(d, New Object() {})
        Else
            ' A missing house selection counts as house A. The unit's table code is shifted into
            ' the low nibble and ORed under the house's high nibble.
            EZX10RFState.GlobalRetval = X10HouseCodes(Math.Max(CodeHouseID.SelectedIndex, 0)) Or (X10HouseCodes(CodeUnitID.Value - 1) >> 4)
        End If
    End Sub
#End Region

#Region "XML console template"
    ''' <summary>
    ''' Writes into the send box the command chosen in ComboBox_Templates; SndIns takes its module,
    ''' flags and cmd1/cmd2 from the template fields.
    ''' </summary>
    Sub UpdateTemplate(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_Templates.SelectedIndexChanged, TextBoxDest.TextChanged, TextBox_C1C2.TextChanged, TextBox_Flags.TextChanged
        ' The first use of the templates in a run shows how they work, once.
        If Not ShowedTemplateHelp And ComboBox_Templates.Text <> "" Then
            ' The flag is set before the message box, so the help appears only once per run.
            ShowedTemplateHelp = True
            MsgBox(ToolTip1.GetToolTip(LabelHelp1), MsgBoxStyle.Information, "Templates")
        End If
        ' The handler runs on the combo and on edits to all three fields, so the send box follows
        ' every change while SndIns is chosen. The C1C2 text is padded to four characters so both
        ' Substring calls stay in range: 11FF gives cmd1 11 and cmd2 FF, and 11 alone gives a cmd2
        ' of two spaces.
        If ComboBox_Templates.Text = "SndIns" Then
            Dim c1c2 As String = TextBox_C1C2.Text.PadRight(4)
            senddata.Text = SndInsCommand(TextBoxDest.Text, TextBox_Flags.Text, c1c2.Substring(0, 2), c1c2.Substring(2, 2))
        ElseIf ComboBox_Templates.Text <> "" Then
            ' Any other template is sent as a bare command. An empty choice leaves the send box as
            ' it is.
            senddata.Text = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?><command>" & ComboBox_Templates.Text & "</command>"
        End If
    End Sub
#End Region

#Region "EZRain State Machine"
    ''' <summary>
    ''' A 0x28 reply starts what is pending: the firmware read, the zone-time read (peek each
    ''' address from EZRainStartAddress to EZRainStopAddress) or the zone-time write (peek each
    ''' address, poke its new value on the 43 reply, move on at the 41 reply).
    ''' </summary>
    Sub ProcessEZRainInsteon(ByVal fromID As String, ByVal flags As Short, ByVal cmd1 As Short, ByVal cmd2 As Short, ByVal extendedData As String)
        Select Case cmd1
            ' The case values are decimal, so 40 is 0x28, 43 is 0x2B and 41 is 0x29.
            Case 40
                ' The firmware read is tested first, so it takes priority over a pending zone-time
                ' read or write.
                If EZRainState.EZRainGetFirmwareState = 1 Then
                    EZRainState.EZRainGetFirmwareState = 2
                    ' State 2 marks that the next 43 reply carries the firmware byte in cmd2.
                    SendINSTEONWrapper(Field_EZRainID1.Text, 43, EZRainFirmwareAddress, "", 3)
                ElseIf EZRainState.GetEZRainTimes > 0 Or EZRainState.PutEZRainTimes > 0 Then
                    EZRainState.LastEZRainCommand = EZRainState.EZRainStartAddress
                    SendINSTEONWrapper(Field_EZRainID1.Text, 43, EZRainState.LastEZRainCommand, "", 3)
                End If
            Case 43
                If EZRainState.EZRainGetFirmwareState = 2 Then
                    EZRainState.EZRainGetFirmwareState = 0
                    ' cmd2 is shown as two hex digits: 5 becomes v05 and 26 becomes v1A.
                    UpdateEZRainFirmware("Connected v" & Hex(cmd2).PadLeft(2, "0"c))
                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                ElseIf EZRainState.GetEZRainTimes > 0 Then
                    ' Each 43 reply during a read stores cmd2 as the value at the last address,
                    ' then moves on.
                    UpdateEZRainTimes(EZRainState.LastEZRainCommand + 1, cmd2)
                    NextEZRainAddress()
                ElseIf EZRainState.PutEZRainTimes > 0 Then
                    ' During a write the 43 reply only triggers sending the new value; the address
                    ' advances on the following 41 reply.
                    SendINSTEONWrapper(Field_EZRainID1.Text, 41, GetEZRainTimeValue(EZRainState.LastEZRainCommand + 1), "", 3)
                End If
            Case 41
                If EZRainState.PutEZRainTimes > 0 Then NextEZRainAddress()
            ' Any other reply only resets the status text.
            Case Else
                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
        End Select
    End Sub

    ''' <summary>
    ''' Sent as cmd2 of the 43 command that reads the firmware.
    ''' </summary>
    Const EZRainFirmwareAddress As Short = 40

    ''' <summary>
    ''' Peeks the next zone-time address, or ends the read or write after EZRainStopAddress.
    ''' </summary>
    Private Sub NextEZRainAddress()
        ' Progress counts the addresses done out of eight. With start 10 and last 13, the value is
        ' 4 * 100 / 8 = 50.
        UpdateProgress((EZRainState.LastEZRainCommand - EZRainState.EZRainStartAddress + 1) * 100 / 8)
        ' The test is strictly less than, so the stop address itself is still read before the
        ' operation ends.
        If EZRainState.LastEZRainCommand < EZRainState.EZRainStopAddress Then
            EZRainState.LastEZRainCommand += 1
            SendINSTEONWrapper(Field_EZRainID1.Text, 43, EZRainState.LastEZRainCommand, "", 3)
        Else
            ' Clearing both flags ends the operation, so later 43 and 41 replies match no branch
            ' and do nothing.
            EZRainState.GetEZRainTimes = 0
            EZRainState.PutEZRainTimes = 0
            UpdateProgress(0)
            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            UpdateEZRainColor(Button_EZRainGet, SystemColors.Control)
            UpdateEZRainColor(Button_StoreEZRain, SystemColors.Control)
            For Each zone As NumericUpDown In New NumericUpDown() {Numeric_Zone1, Numeric_Zone2, Numeric_Zone3, Numeric_Zone4, Numeric_Zone5, Numeric_Zone6, Numeric_Zone7, Numeric_Zone8}
                UpdateEZRainColor(zone, SystemColors.Window)
            Next
        End If
    End Sub
#End Region

End Class
End Namespace
