' Drives an EZIO module from the form: each button turns a control's state into one request and
' sends it with SendINSTEONWrapper to the ID typed in field_EZIOModuleID1. Each handler calls
' DisableAllStateMachines first and then sets EZIOState.EZIOActive, followed by its own flags. The
' flags and the addresses in CommStatus mark what a request is for, such as read versus write, the
' start address and the progress step. The inline comments note that later steps go out one by one
' on each response. Picking a model in ComboBox3 runs a Setup method, which enables every control
' through EnableAll and then turns off the ones that model lacks. Methods that may be called off
' the UI thread re-run themselves through Invoke.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.IO
Imports System.Net.Sockets
Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles bit 5 (value 32) of the cached output byte, then sends the whole byte with command
    ''' 72, so the other seven outputs are resent from whatever EZIOOutputPort already holds.
    ''' Example: a cached 33 (bits 0 and 5) Xor 32 gives 1, which turns the sixth output off and
    ''' leaves the first on. Those other bits stay as they are on the device only while the cache
    ''' matches it.
    ''' </summary>
    Private Sub Activate06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Activate06.Click
        DisableAllStateMachines()
        'Output Port
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = EZIOState.EZIOOutputPort Xor 32
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 72, EZIOState.EZIOOutputPort, "", 3)
    End Sub
    ''' <summary>
    ''' Same toggle on bit 6: a cached 0 Xor 64 gives 64, and a second click returns it to 0.
    ''' </summary>
    Private Sub Activate07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Activate07.Click
        DisableAllStateMachines()
        'Output Port
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = EZIOState.EZIOOutputPort Xor 64
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 72, EZIOState.EZIOOutputPort, "", 3)
    End Sub
    ''' <summary>
    ''' Same toggle on bit 7, the highest bit (128), so the cached value stays within 0 to 255.
    ''' </summary>
    Private Sub Activate08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Activate08.Click
        DisableAllStateMachines()
        'Output Port
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = EZIOState.EZIOOutputPort Xor 128
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 72, EZIOState.EZIOOutputPort, "", 3)
    End Sub
    ''' <summary>
    ''' Overwrites the cache instead of toggling it, so later Activate clicks work from 255 (all
    ''' eight bits set). The next Activate08 click would send 127.
    ''' </summary>
    Private Sub AllON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllON.Click
        DisableAllStateMachines()
        'Output Port
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = 255
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 72, EZIOState.EZIOOutputPort, "", 3)
    End Sub


    ''' <summary>
    ''' Clears every bit of the cache; a following Activate06 click then sends 32.
    ''' </summary>
    Private Sub AllOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllOff.Click
        DisableAllStateMachines()
        'Output Port
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = 0
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 72, EZIOState.EZIOOutputPort, "", 3)
    End Sub


    ''' <summary>
    ''' Replaces the whole cached byte with a typed value, which also resets the base that the
    ''' Activate toggles work from.
    ''' </summary>
    Private Sub OutPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutPort.Click
        DisableAllStateMachines()
        'Output Port
        EZIOState.EZIOActive = True
        Dim portValue As Byte
        ' The text is read as one hexadecimal byte: "A5" gives 165. Empty or non-hex text, or a
        ' value above FF, is not sent.
        If Byte.TryParse(OutportValue.Text, Globalization.NumberStyles.HexNumber, Nothing, portValue) Then
            ' Only a successfully parsed byte reaches the cache. On failure the cache keeps its
            ' previous value and nothing is sent.
            EZIOState.EZIOOutputPort = portValue
            SendINSTEONWrapper(field_EZIOModuleID1.Text, 72, EZIOState.EZIOOutputPort, "", 3)
        Else
            MsgBox("Please Input Value to Put on Output Port")
        End If
    End Sub


    ''' <summary>
    ''' Starts a read of the output timers by sending command 40 with argument 0. The peek address 0
    ''' and poke address 1 follow the same read notation as GetALGBehavior_Click. The GetOutTimes
    ''' and SetOutTimes flags are set as opposites, so only one of the two modes is flagged.
    ''' </summary>
    Private Sub GetOutTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetOutTimes.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        EZIOState.GetOutTimes = True
        EZIOState.SetOutTimes = False
        SetText(StatusStrip1, ToolStrip_MessageBar, "Getting Output Timers")
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 40, 0, "", 3)
        CommStatus.LastPeekAddress = 0 'First address of EZIO Protocol
        CommStatus.LastPokeAddress = 1
    End Sub

    ''' <summary>
    ''' Sends the same command 40 request as GetOutTimes_Click. Only the poke address (0 here) and
    ''' the reversed flag pair differ, and here the flags are set after the request instead of
    ''' before it.
    ''' </summary>
    Private Sub SetOutTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetOutTimes.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        SetText(StatusStrip1, ToolStrip_MessageBar, "Setting Output Timers")
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 40, 0, "", 3)
        CommStatus.LastPeekAddress = 0 'First address of EZIO Protocol
        CommStatus.LastPokeAddress = 0 'We will start with reading EZIO protocol, then write them all one by one on each response
        EZIOState.GetOutTimes = False
        EZIOState.SetOutTimes = True
    End Sub

    ''' <summary>
    ''' When called off the UI thread it re-runs itself through Invoke, which blocks until the UI
    ''' thread has set both maxima. A 1-Wire input caps both alarm limit controls at 255.
    ''' </summary>
    Sub OneWireLimits()
        If LHInputAlarm.InvokeRequired Then
            Dim d As New SetOneWireLimits(AddressOf OneWireLimits)
            Me.Invoke(d, New Object() {})
        Else
            LHInputAlarm.Maximum = 255
            HLInputAlarm.Maximum = 255
        End If
    End Sub
    ''' <summary>
    ''' Same marshalling as OneWireLimits. Analog inputs cap both alarm limit controls at 1023
    ''' instead of 255.
    ''' </summary>
    Sub AnalogLimits()
        If LHInputAlarm.InvokeRequired Then
            Dim d As New SetAnalogLimits(AddressOf AnalogLimits)
            Me.Invoke(d, New Object() {})
        Else
            LHInputAlarm.Maximum = 1023
            HLInputAlarm.Maximum = 1023
        End If
    End Sub
    ''' <summary>
    ''' True on the 2x4 and 6I, whose alarm list holds only "Analog 1" and "Analog 2".
    ''' </summary>
    Private Function AlarmListHasNoOneWire() As Boolean
        Return EZIOState.SelectedDevice = EZIODevices.EZIO2X4 Or EZIOState.SelectedDevice = EZIODevices.EZIO6I
    End Function

    Private Sub InputAlarm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputAlarm.SelectedIndexChanged
        ' The 2x4 and 6I lists hold only analog entries, so they always get analog limits; on other
        ' models index 0 gets the 1-Wire limits.
        If AlarmListHasNoOneWire() Then
            AnalogLimits()
        Else
            ' On models with a 1-Wire entry, an index of -1 (nothing selected) also falls through
            ' to AnalogLimits.
            If InputAlarm.SelectedIndex = 0 Then
                OneWireLimits()
            Else
                AnalogLimits()
            End If
        End If
    End Sub

    ''' <summary>
    ''' In this file command 79 carries a sub-code: 15 here, 14 in StartDiag_Click, 1 in
    ''' MakePermanent_Click and 0 in RestoreDefaults_Click. These four handlers differ only in that
    ''' value, and the last two ask for confirmation first.
    ''' </summary>
    Private Sub StopDiag_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopDiag.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 79, 15, "", 3)
    End Sub

    Private Sub StartDiag_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartDiag.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 79, 14, "", 3)
    End Sub

    ''' <summary>
    ''' Sets up the form for the 8T model. EnableAll(True) runs first, so each assignment after it
    ''' can only narrow what is enabled. The 8T keeps all eight outputs and timers but turns off
    ''' both analog refresh buttons, while RefreshSensor and OneW keep the state EnableAll gave
    ''' them.
    ''' </summary>
    Sub EZIO8TSetup()
        If PLCAddTimer.InvokeRequired Then
            Dim d As New SetEZIO8TSetup(AddressOf EZIO8TSetup)
            Me.Invoke(d, New Object() {})
        Else
            EZIOState.SelectedDevice = EZIODevices.EZIO8T
            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            EnableAll(True)
            RefreshAnalog1.Enabled = False
            RefreshAnalog2.Enabled = False
            InputAlarm.Items.Clear()
            ' With a single "1-Wire" entry, index 0 is the only choice. The 8T is not in
            ' AlarmListHasNoOneWire, so the alarm handlers send that index to the 1-Wire case
            ' unshifted.
            InputAlarm.Items.AddRange(New Object() {"1-Wire"})
            GetSetSelection.Items.Clear()
            GetSetSelection.Items.AddRange(New Object() {"Input 1", "Input 2 / 1-Wire", "Input 3"})
            I1Label.Text = "Input 1"
            I2Label.Text = "Input 2"
            I3Label.Text = "Input 3"
            I4Label.Text = " "
            I5Label.Text = " "
            I6Label.Text = " "
            I7Label.Text = " "
            I8Label.Text = " "
            Activate08.Enabled = True
            Activate07.Enabled = True
            Activate06.Enabled = True
            Activate05.Enabled = True
            Activate04.Enabled = True
            Activate03.Enabled = True
            Activate02.Enabled = True
            Activate01.Enabled = True
            OutTimer1.Enabled = True
            OutTimer2.Enabled = True
            OutTimer3.Enabled = True
            OutTimer4.Enabled = True
            OutTimer5.Enabled = True
            OutTimer6.Enabled = True
            OutTimer7.Enabled = True
            OutTimer8.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets up the 2x4 model: two inputs, two analog inputs and two outputs. After EnableAll only
    ''' Activate01/02 and OutTimer1/2 stay on among the outputs. OneW is unchecked as well as
    ''' disabled, so a following WriteConfByte_Click sends bit &amp;H10 as 0.
    ''' </summary>
    Sub EZIO2X4Setup()
        If PLCAddTimer.InvokeRequired Then
            Dim d As New SetEZIO2X4Setup(AddressOf EZIO2X4Setup)
            Me.Invoke(d, New Object() {})
        Else
            EZIOState.SelectedDevice = EZIODevices.EZIO2X4
            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            EnableAll(True)
            RefreshAnalog1.Enabled = True
            RefreshAnalog2.Enabled = True
            InputAlarm.Items.Clear()
            ' With no 1-Wire entry, the alarm handlers shift this list's index up by one before
            ' choosing an address.
            InputAlarm.Items.AddRange(New Object() {"Analog 1", "Analog 2"}) '2 Inputs, 2 Analog
            GetSetSelection.Items.Clear()
            ' Each entry's index plus one becomes EZIOState.Override and the group behavior number
            ' in the get/set handlers. For example, "Analog 1 / Alarm" here becomes 3.
            GetSetSelection.Items.AddRange(New Object() {"Input 1", "Input 2", "Analog 1 / Alarm", "Analog 2 / Alarm"})
            I1Label.Text = "Input 1"
            I2Label.Text = "Input 2"
            I3Label.Text = "AN1"
            I4Label.Text = "AN2"
            I5Label.Text = " "
            I6Label.Text = " "
            I7Label.Text = " "
            I8Label.Text = " "
            Activate08.Enabled = False
            Activate07.Enabled = False
            Activate06.Enabled = False
            Activate05.Enabled = False
            Activate04.Enabled = False
            Activate03.Enabled = False
            Activate02.Enabled = True
            Activate01.Enabled = True
            OutTimer1.Enabled = True
            OutTimer2.Enabled = True
            OutTimer3.Enabled = False
            OutTimer4.Enabled = False
            OutTimer5.Enabled = False
            OutTimer6.Enabled = False
            OutTimer7.Enabled = False
            OutTimer8.Enabled = False
            RefreshSensor.Enabled = False
            OneW.Checked = False
            OneW.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets up the input-only 6I model. Every output button and timer, plus AllON, AllOff, OutPort,
    ''' the timer get/set buttons, diagnostics and output timers, is disabled. The input, analog,
    ''' behavior and alarm controls stay enabled.
    ''' </summary>
    Sub EZIO6ISetup()
        If PLCAddTimer.InvokeRequired Then
            ' Reuses the SetEZIO8SASetup delegate; any parameterless Sub matches it.
            Dim d As New SetEZIO8SASetup(AddressOf EZIO6ISetup)
            Me.Invoke(d, New Object() {})
        Else
            EZIOState.SelectedDevice = EZIODevices.EZIO6I
            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            EnableAll(True)
            InputAlarm.Items.Clear()
            InputAlarm.Items.AddRange(New Object() {"Analog 1", "Analog 2"})
            GetSetSelection.Items.Clear()
            GetSetSelection.Items.AddRange(New Object() {"Input 1", "Input 2", "Input 3", "Input 4", "Analog 1 / Alarm", "Analog 2 / Alarm"})
            I1Label.Text = "Input 1"
            I2Label.Text = "Input 2"
            I3Label.Text = "Input 3"
            I4Label.Text = "Input 4"
            I5Label.Text = "AN1"
            I6Label.Text = "AN2"
            I7Label.Text = " "
            I8Label.Text = " "
            Activate08.Enabled = False
            Activate07.Enabled = False
            Activate06.Enabled = False
            Activate05.Enabled = False
            Activate04.Enabled = False
            Activate03.Enabled = False
            Activate02.Enabled = False
            Activate01.Enabled = False
            OutTimer1.Enabled = False
            OutTimer2.Enabled = False
            OutTimer3.Enabled = False
            OutTimer4.Enabled = False
            OutTimer5.Enabled = False
            OutTimer6.Enabled = False
            OutTimer7.Enabled = False
            OutTimer8.Enabled = False
            RefreshSensor.Enabled = False
            RefreshAnalog2.Enabled = True
            RefreshAnalog1.Enabled = True
            OneW.Enabled = False
            EZIODiag.Enabled = False
            OutputTimers.Enabled = False
            AllON.Enabled = False
            AllOff.Enabled = False
            OutPort.Enabled = False
            GetOutTimes.Enabled = False
            SetOutTimes.Enabled = False
            GetALGBehavior.Enabled = True
            SetALGBehavior.Enabled = True
            GetInputAlarm.Enabled = True
            SetInputAlarm.Enabled = True
            RefreshInputs.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Sets up the output-only 4O model. Four outputs and their timers stay on, and all eight input
    ''' labels are blanked. The analog, debounce, behavior, alarm and input refresh controls are
    ''' disabled.
    ''' </summary>
    Sub EZIO4OSetup()
        If PLCAddTimer.InvokeRequired Then
            Dim d As New SetEZIO8SASetup(AddressOf EZIO4OSetup)
            Me.Invoke(d, New Object() {})
        Else
            EZIOState.SelectedDevice = EZIODevices.EZIO4O
            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            EnableAll(True)
            InputAlarm.Items.Clear()
            InputAlarm.Items.AddRange(New Object() {"Analog 1", "Analog 2"})
            GetSetSelection.Items.Clear()
            GetSetSelection.Items.AddRange(New Object() {"Input 1", "Input 2", "Input 3", "Input 4", "Analog 1 / Alarm", "Analog 2 / Alarm"})
            I1Label.Text = " "
            I2Label.Text = " "
            I3Label.Text = " "
            I4Label.Text = " "
            I5Label.Text = " "
            I6Label.Text = " "
            I7Label.Text = " "
            I8Label.Text = " "
            Analog0.Enabled = False
            Analog1.Enabled = False
            InputDebounce.Enabled = False
            Activate08.Enabled = False
            Activate07.Enabled = False
            Activate06.Enabled = False
            Activate05.Enabled = False
            Activate04.Enabled = True
            Activate03.Enabled = True
            Activate02.Enabled = True
            Activate01.Enabled = True
            OutTimer1.Enabled = True
            OutTimer2.Enabled = True
            OutTimer3.Enabled = True
            OutTimer4.Enabled = True
            OutTimer5.Enabled = False
            OutTimer6.Enabled = False
            OutTimer7.Enabled = False
            OutTimer8.Enabled = False
            EZIODiag.Enabled = True
            RefreshSensor.Enabled = False
            OneW.Enabled = False
            RefreshAnalog2.Enabled = False
            RefreshAnalog1.Enabled = False
            AllON.Enabled = True
            AllOff.Enabled = True
            OutPort.Enabled = True
            GetOutTimes.Enabled = True
            SetOutTimes.Enabled = True
            GetALGBehavior.Enabled = False
            SetALGBehavior.Enabled = False
            GetInputAlarm.Enabled = False
            SetInputAlarm.Enabled = False
            RefreshInputs.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets up the full 8SA model: eight outputs and timers plus 1-Wire and two analog inputs.
    ''' Everything not named here keeps the state that EnableAll gave it.
    ''' </summary>
    Sub EZIO8SASetup()
        If PLCAddTimer.InvokeRequired Then
            Dim d As New SetEZIO8SASetup(AddressOf EZIO8SASetup)
            Me.Invoke(d, New Object() {})
        Else
            EZIOState.SelectedDevice = EZIODevices.EZIO8SA
            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            EnableAll(True)
            InputAlarm.Items.Clear()
            ' Because "1-Wire" comes first, the alarm handlers use the index as is. Index 0 maps
            ' to start address 10, index 1 to 18 and index 2 to 22.
            InputAlarm.Items.AddRange(New Object() {"1-Wire", "Analog 1", "Analog 2"})
            GetSetSelection.Items.Clear() '4 Inputs, 1 1-Wire, 2 Analogs
            GetSetSelection.Items.AddRange(New Object() {"Input 1", "Input 2", "Input 3", "Input 4", "Analog 1 / Alarm", "Analog 2 / Alarm", "1-Wire / Alarm"})
            I1Label.Text = "Input 1"
            I2Label.Text = "Input 2"
            I3Label.Text = "Input 3"
            I4Label.Text = "Input 4"
            I5Label.Text = "AN1"
            I6Label.Text = "AN2"
            I7Label.Text = "1-Wire"
            I8Label.Text = " "
            Activate08.Enabled = True
            Activate07.Enabled = True
            Activate06.Enabled = True
            Activate05.Enabled = True
            Activate04.Enabled = True
            Activate03.Enabled = True
            Activate02.Enabled = True
            Activate01.Enabled = True
            OutTimer1.Enabled = True
            OutTimer2.Enabled = True
            OutTimer3.Enabled = True
            OutTimer4.Enabled = True
            OutTimer5.Enabled = True
            OutTimer6.Enabled = True
            OutTimer7.Enabled = True
            OutTimer8.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Gives every model-dependent control the same starting state, so a Setup method does not
    ''' depend on which model was chosen before. A new control that some model disables must also be
    ''' listed here, or it stays off after switching away from that model.
    ''' </summary>
    Private Sub EnableAll(ByVal dovals As Boolean)
        If RefreshInputs.InvokeRequired Then
            Dim d As New SetEnableAll(AddressOf EnableAll)
            Me.Invoke(d, New Object() {dovals})
        Else
            RefreshInputs.Enabled = True
            RefreshSensor.Enabled = True
            RefreshAnalog1.Enabled = True
            RefreshAnalog2.Enabled = True
            Activate08.Enabled = True
            Activate07.Enabled = True
            Activate06.Enabled = True
            Activate05.Enabled = True
            Activate04.Enabled = True
            Activate03.Enabled = True
            Activate02.Enabled = True
            Activate01.Enabled = True
            AllON.Enabled = True
            AllOff.Enabled = True
            OutPort.Enabled = True
            StartDiag.Enabled = True
            StopDiag.Enabled = True
            GetOutTimes.Enabled = True
            SetOutTimes.Enabled = True
            PLCAddTimer.Enabled = True
            PLCListTimers.Enabled = True
            PLCDeleteTimer.Enabled = True
            GetALGBehavior.Enabled = True
            SetALGBehavior.Enabled = True
            ReadConf.Enabled = True
            WriteConfByte.Enabled = True
            MakePermanent.Enabled = True
            button4.Enabled = True
            AddLink.Enabled = True
            DeleteLink.Enabled = True
            ListLinks.Enabled = True
            RefreshSensor.Enabled = True
            OneW.Enabled = True
            GetInputAlarm.Enabled = True
            SetInputAlarm.Enabled = True
            EZIODiag.Enabled = True
            OutputTimers.Enabled = True
            Analog0.Enabled = True
            Analog1.Enabled = True
            InputDebounce.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Starts a multi-step alarm write. The start address (10 for 1-Wire, 18 for Analog 1, 22 for
    ''' Analog 2) goes into LastPeekAddress and is sent with command 43. Poke address 0 and
    ''' WriteAlarm 1 mark the request as a write. ProgressStep is 50 for 1-Wire and 25 for the
    ''' analog inputs, and TotalProgress restarts at 0.
    ''' </summary>
    Private Sub SetInputAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetInputAlarm.Click
        'First we Get the value/selection of InputAlarm Dropdown
        'Based on that we decide which command to send to EZIO (Like Setting 1-Wire, Temp, Analog 1/Analog 2 Alarms)
        'Based on the 2x4 or 8TSA board we also modify the value to set the correct alarm selection. (For example if 8TSA, 1-Wire will be 3rd value vs 1st);
        Dim AlarmSelection = InputAlarm.SelectedIndex
        ' The 2x4 and 6I lists have no 1-Wire entry, so their index is shifted up one to reach the
        ' shared cases below: "Analog 1" at index 0 becomes case 1, address 18. Every other model's
        ' index is used as is, so there index 0 always goes to the 1-Wire case.
        If AlarmListHasNoOneWire() Then AlarmSelection += 1
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        ' Example: on the 8SA, "Analog 2" is index 2 and goes straight to case 2, address 22. On
        ' the 2x4 it is index 1, shifted to 2, so it reaches the same address.
        Select Case AlarmSelection
            Case -1 'Nothing
                MsgBox("Select an input")

            Case 0 '1-Wire
                SetText(StatusStrip1, ToolStrip_MessageBar, "Setting 1-Wire Alarms")
                CommStatus.LastPeekAddress = 10 '10 Is the start of OneWire Alarm Protocol
                CommStatus.LastPokeAddress = 0 'Write
                EZIOState.WriteAlarm = 1 'WriteAlarm = 1 means start with first address/alarm, 2 Continue on next with a poke, 0 Stop show message when done
                CommStatus.ProgressStep = 50
                CommStatus.TotalProgress = 0
                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
            Case 1    '2 Analogs (Local)
                SetText(StatusStrip1, ToolStrip_MessageBar, "Setting Analog Input 1 Alarms")
                CommStatus.LastPeekAddress = 18
                CommStatus.LastPokeAddress = 0 'Write
                EZIOState.WriteAlarm = 1
                CommStatus.ProgressStep = 25
                CommStatus.TotalProgress = 0
                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
            Case 2    '2 Analogs (Local)
                SetText(StatusStrip1, ToolStrip_MessageBar, "Setting Analog Input 2 Alarms")
                CommStatus.LastPeekAddress = 22
                CommStatus.LastPokeAddress = 0 'Write
                EZIOState.WriteAlarm = 1
                CommStatus.ProgressStep = 25
                CommStatus.TotalProgress = 0
                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
        End Select
    End Sub

    ''' <summary>
    ''' Reads the behavior settings of the selected GetSetSelection entry. It resets GetSetStep to 0
    ''' and sets peek address 26 with poke 1 (read). GetGroupBehavior gets the one-based selection
    ''' and SetGroupBehavior is zeroed, then a command 40 request goes out. Override is assigned
    ''' before the selection check, so with nothing selected it is left at 0.
    ''' </summary>
    Private Sub GetALGBehavior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetALGBehavior.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        CommStatus.GetSetStep = 0
        'GetSetSelection.SelectedIndex is 0 based so we add 1 so it is 1 based
        EZIOState.Override = GetSetSelection.SelectedIndex + 1
        If GetSetSelection.SelectedIndex >= 0 Then 'Must have something selected
            SetText(StatusStrip1, ToolStrip_MessageBar, "Getting Input Settings " & Convert.ToString(GetSetSelection.SelectedIndex + 1))
            CommStatus.LastPeekAddress = 26
            CommStatus.LastPokeAddress = 1 'Read
            EZIOState.GetGroupBehavior = GetSetSelection.SelectedIndex + 1 'Group Behavior
            EZIOState.SetGroupBehavior = 0 'We are not setting
            CommStatus.ProgressStep = 25 / 2 '12.5
            CommStatus.TotalProgress = 0
            SendINSTEONWrapper(field_EZIOModuleID1.Text, 40, 0, "", 3) 'Request EZIO Behavior settings
        Else
            MsgBox("Please select an input to retrieve")
        End If

    End Sub

    ''' <summary>
    ''' Mirror of GetALGBehavior_Click. Only poke address 0 and the swapped roles of
    ''' SetGroupBehavior and GetGroupBehavior make this request a write.
    ''' </summary>
    Private Sub SetALGBehavior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetALGBehavior.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        CommStatus.GetSetStep = 0
        'GetSetSelection.SelectedIndex is 0 based so we add 1 so it is 1 based
        EZIOState.Override = GetSetSelection.SelectedIndex + 1
        If GetSetSelection.SelectedIndex >= 0 Then 'Must have something selected
            SetText(StatusStrip1, ToolStrip_MessageBar, "Setting Input Settings " & Convert.ToString(GetSetSelection.SelectedIndex + 1))
            CommStatus.LastPeekAddress = 26
            CommStatus.LastPokeAddress = 0 'Poke
            EZIOState.SetGroupBehavior = GetSetSelection.SelectedIndex + 1
            EZIOState.GetGroupBehavior = 0 'We are not getting
            CommStatus.ProgressStep = 25 / 2 '12.5
            CommStatus.TotalProgress = 0
            SendINSTEONWrapper(field_EZIOModuleID1.Text, 40, 0, "", 3)
        Else
            MsgBox("Please select an input to set")
        End If
    End Sub

    ''' <summary>
    ''' Mirror of SetInputAlarm_Click, with the same start addresses, progress steps and index
    ''' shift. Poke address 1 and WriteAlarm 0 make this request a read.
    ''' </summary>
    Private Sub GetInputAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetInputAlarm.Click
        'First we Get the value/selection of InputAlarm Dropdown
        'Based on that we decide which command to send to EZIO (Like Setting 1-Wire, Temp, Analog 1/Analog 2 Alarms)
        'Based on the 2x4 or 8TSA board we also modify the value to set the correct alarm selection. (For example if 8TSA, 1-Wire will be 3rd value vs 1st);
        Dim AlarmSelection = InputAlarm.SelectedIndex
        ' Same shift as in SetInputAlarm_Click: on the 2x4 and 6I, index 0 ("Analog 1") becomes
        ' case 1 and index 1 becomes case 2.
        If AlarmListHasNoOneWire() Then AlarmSelection += 1
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        Select Case AlarmSelection
            Case -1 'Nothing
                MsgBox("Select an input")

            Case 0 '1-Wire
                SetText(StatusStrip1, ToolStrip_MessageBar, "Getting 1-Wire Alarms")
                CommStatus.LastPeekAddress = 10 '10 Is the start of OneWire Alarm Protocol
                CommStatus.LastPokeAddress = 1 'Read
                EZIOState.WriteAlarm = 0 ' 0 = read alarm
                CommStatus.ProgressStep = 50
                CommStatus.TotalProgress = 0
                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
            Case 1    '2 Analogs (Local)
                SetText(StatusStrip1, ToolStrip_MessageBar, "Getting Analog Input 1 Alarms")
                CommStatus.LastPeekAddress = 18
                CommStatus.LastPokeAddress = 1 'Read
                EZIOState.WriteAlarm = 0 ' 0 = read alarm
                CommStatus.ProgressStep = 25
                CommStatus.TotalProgress = 0
                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
            Case 2    '2 Analogs (Local)
                SetText(StatusStrip1, ToolStrip_MessageBar, "Getting Analog Input 2 Alarms")
                CommStatus.LastPeekAddress = 22
                CommStatus.LastPokeAddress = 1 'Read
                EZIOState.WriteAlarm = 0 ' 0 = read alarm
                CommStatus.ProgressStep = 25
                CommStatus.TotalProgress = 0
                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
        End Select
    End Sub

    ''' <summary>
    ''' Sends command 78 with argument 0. Unlike WriteConfByte_Click, it reads no checkbox and
    ''' changes none itself.
    ''' </summary>
    Private Sub ReadConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadConf.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 78, 0, "", 3)
    End Sub

    ''' <summary>
    ''' Builds the configuration byte from seven checkboxes, one bit each. Bit &amp;H4 is never set,
    ''' so it always goes out as 0 and the largest possible value is 251. Example: Analog0, OneW and
    ''' OutputTimers checked give 1 + 16 + 128 = 145 (&amp;H91), which is sent with command 77.
    ''' </summary>
    Private Sub WriteConfByte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteConfByte.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        Dim writeValue As Int16 = 0
        'Write Value
        If Analog0.Checked Then writeValue = writeValue Or &H1
        If Analog1.Checked Then writeValue = writeValue Or &H2
        If InputDebounce.Checked Then writeValue = writeValue Or &H8
        If OneW.Checked Then writeValue = writeValue Or &H10
        If Timerinseconds.Checked Then writeValue = writeValue Or &H20
        If OutChangeBroadcast.Checked Then writeValue = writeValue Or &H40
        If OutputTimers.Checked Then writeValue = writeValue Or &H80
        SendINSTEONWrapper(field_EZIOModuleID1.Text, 77, writeValue, "", 3)
    End Sub

    ''' <summary>
    ''' The confirmation comes after DisableAllStateMachines and EZIOActive have already run.
    ''' Answering No sends nothing but does not undo those two steps.
    ''' </summary>
    Private Sub MakePermanent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakePermanent.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        If MsgBox("This will write all changes to EZIOxx permanently.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            SendINSTEONWrapper(field_EZIOModuleID1.Text, 79, &H1, "", 3)
        End If
    End Sub


    ''' <summary>
    ''' Wired to button4.Click. It follows the same confirm-then-send pattern as
    ''' MakePermanent_Click, with sub-code 0.
    ''' </summary>
    Private Sub RestoreDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button4.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        If MsgBox("This will restore all parameters to factory defaults.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            SendINSTEONWrapper(field_EZIOModuleID1.Text, 79, 0, "", 3)
        End If
    End Sub

    ''' <summary>
    ''' Maps the model index to its Setup method and picture; the 2x4, 6I and 4O all use image 0.
    ''' The combo text is then saved whether or not a case matched.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        Select Case ComboBox3.SelectedIndex
            Case 0 '8T
                EZIO8TSetup()
                EZIOPic1.Image = EZIOImageList.Images(2)
            Case 1 '2x4
                EZIO2X4Setup()
                EZIOPic1.Image = EZIOImageList.Images(0)
            Case 2 '8SA
                EZIO8SASetup()
                EZIOPic1.Image = EZIOImageList.Images(1)
            Case 3
                EZIO6ISetup()
                EZIOPic1.Image = EZIOImageList.Images(0)
            Case 4
                EZIO4OSetup()
                EZIOPic1.Image = EZIOImageList.Images(0)
        End Select
        ' A relative path, so the file "EZIOModel" is created or overwritten in the process's
        ' current directory on every selection change.
        Using sw As StreamWriter = New StreamWriter("EZIOModel")
            sw.Write(ComboBox3.Text)
            sw.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Can be called from any thread. Off the UI thread it forwards the text through Invoke, which
    ''' blocks until the label is updated.
    ''' </summary>
    Private Sub UpdateEZIOFirmware(ByVal text As String)
        If LabelEZIOFirmware1.InvokeRequired Then
            Dim d As New SetUpdateEZIOFirmware(AddressOf UpdateEZIOFirmware)
            Me.Invoke(d, New Object() {text})
        Else
            LabelEZIOFirmware1.Text = text
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and resets the firmware label each time. The firmware request and
    ''' the save to "EZIOID" happen only when the text is exactly 8 characters long. A 7-character
    ''' text does nothing more, and typing a ninth character does not resend.
    ''' </summary>
    Private Sub field_EZIOModuleID1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles field_EZIOModuleID1.TextChanged
        UpdateEZIOFirmware("Not Connected")
        If field_EZIOModuleID1.Text.Length = 8 Then 'Updated EZIO ID
            ' EZIOGetFirmwareState is set to 1 before DisableAllStateMachines, EZIOActive and the
            ' command 40 request, in that order.
            EZIOState.EZIOGetFirmwareState = 1
            DisableAllStateMachines()
            EZIOState.EZIOActive = True
            SendINSTEONWrapper(field_EZIOModuleID1.Text, 40, 0, "", 3)
            Using sw As StreamWriter = New StreamWriter("EZIOID")
                sw.Write(field_EZIOModuleID1.Text)
                sw.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler. It sends the command 40
    ''' request before setting the firmware state and flags, and it does not save the ID to a file.
    ''' </summary>
    Private Sub field_EZIOModuleID2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateEZIOFirmware("Not Connected")
        If field_EZIOModuleID1.Text.Length = 8 Then 'Updated EZIO ID
            SendINSTEONWrapper(field_EZIOModuleID1.Text, 40, 0, "", 3)
            EZIOState.EZIOGetFirmwareState = 1
            DisableAllStateMachines()
            EZIOState.EZIOActive = True
        End If
    End Sub

    ''' <summary>
    ''' Same body as field_EZIOModuleID2_TextChanged, and likewise runs only if attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub field_EZIOModuleID3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateEZIOFirmware("Not Connected")
        If field_EZIOModuleID1.Text.Length = 8 Then 'Updated EZIO ID
            SendINSTEONWrapper(field_EZIOModuleID1.Text, 40, 0, "", 3)
            EZIOState.EZIOGetFirmwareState = 1
            DisableAllStateMachines()
            EZIOState.EZIOActive = True
        End If
    End Sub
    ''' <summary>
    ''' Decodes the same bit layout that WriteConfByte_Click builds, checking or unchecking one box
    ''' per bit. A value of 145 (&amp;H91) checks Analog0, OneW and OutputTimers and clears the
    ''' other four, and bit &amp;H4 is ignored. Both bit maps must be changed together.
    ''' </summary>
    Private Sub UpdateConfigurationPort(ByVal value As Int16)
        If Analog0.InvokeRequired Then
            Dim d As New SetConfigurationPort(AddressOf UpdateConfigurationPort)
            Me.Invoke(d, New Object() {value})
        Else
            If (value And &H1) = &H1 Then Analog0.Checked = True Else Analog0.Checked = False
            If (value And &H2) = &H2 Then Analog1.Checked = True Else Analog1.Checked = False
            If (value And &H8) = &H8 Then InputDebounce.Checked = True Else InputDebounce.Checked = False
            If (value And &H10) = &H10 Then OneW.Checked = True Else OneW.Checked = False
            If (value And &H20) = &H20 Then Timerinseconds.Checked = True Else Timerinseconds.Checked = False
            If (value And &H40) = &H40 Then OutChangeBroadcast.Checked = True Else OutChangeBroadcast.Checked = False
            If (value And &H80) = &H80 Then OutputTimers.Checked = True Else OutputTimers.Checked = False
        End If
    End Sub
End Class
End Namespace
