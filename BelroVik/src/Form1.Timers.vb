' Handles the form's periodic timers, the cross-thread display callbacks, and the clock, location
' and scheduled-timer commands sent to the PLC or the EZBridge. The Update callbacks can be called
' from a background thread: each one re-invokes itself on the UI thread through Me.Invoke, then
' turns a bit mask or number into control states. Timer1 runs the resend loop for an outstanding
' Insteon message, driven by counters in CommStatus that the sending code must fill before
' SendingMessage is raised. The button handlers build plain text commands for DM or ASCII XML
' commands written to EZBridgeConnection.stream. The device-type combo handlers swap the action
' list so that its index lines up with the command table read when a timer is added.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices ' For Marshal
Imports System.Threading
Imports System.Xml
Imports System.Text
Imports System.Drawing.Printing


Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Event Callbacks"

    ''' <summary>
    ''' Shows the sensor reading as text; when called off the UI thread it marshals itself through
    ''' Me.Invoke, which blocks the caller until the UI thread has run the update.
    ''' </summary>
    Private Sub UpdateSensor(ByVal value As Short)
        If SensorDataVal.InvokeRequired Then
            Dim d As New SetSensor(AddressOf UpdateSensor)
            Me.Invoke(d, New Object() {value})
        Else
            SensorDataVal.Text = Convert.ToString(value)
        End If

    End Sub
    ''' <summary>
    ''' Maps the low eight bits of value onto the eight Activate buttons, bit 0 to Activate01 up to
    ''' bit 7 to Activate08. A set bit turns the button green with the caption "Off", and a clear
    ''' bit turns it grey with "On". For example, value 5 (bits 0 and 2) lights Activate01 and
    ''' Activate03 and leaves the other six grey.
    ''' </summary>
    Private Sub UpdateOutput(ByVal value As Short)
        'DO UPDATE ON FORM1
        If Activate01.InvokeRequired Then
            ' Re-enters this same method on the UI thread, so the decoding below only ever touches
            ' controls from that thread.
            Dim d As New SetOutput(AddressOf UpdateOutput)
            Me.Invoke(d, New Object() {value})
        Else
            ' Each test masks out a single bit; (value And 2^n) equals 2^n only when bit n is set,
            ' and higher bits of the Short are ignored.
            If (value And 1) = 1 Then
                Activate01.BackColor = Color.Green
                Activate01.Text = "Off"
            Else
                Activate01.BackColor = Color.Gainsboro
                Activate01.Text = "On"
            End If
            If (value And (2)) = 2 Then
                Activate02.BackColor = Color.Green
                Activate02.Text = "Off"
            Else
                Activate02.BackColor = Color.Gainsboro
                Activate02.Text = "On"
            End If
            If (value And (4)) = 4 Then
                Activate03.BackColor = Color.Green
                Activate03.Text = "Off"
            Else
                Activate03.BackColor = Color.Gainsboro
                Activate03.Text = "On"
            End If
            If (value And (8)) = 8 Then
                Activate04.BackColor = Color.Green
                Activate04.Text = "Off"
            Else
                Activate04.BackColor = Color.Gainsboro
                Activate04.Text = "On"
            End If


            If (value And (16)) = 16 Then
                Activate05.BackColor = Color.Green
                Activate05.Text = "Off"
            Else
                Activate05.BackColor = Color.Gainsboro
                Activate05.Text = "On"
            End If
            If (value And (32)) = 32 Then
                Activate06.BackColor = Color.Green
                Activate06.Text = "Off"
            Else
                Activate06.BackColor = Color.Gainsboro
                Activate06.Text = "On"
            End If
            If (value And (64)) = 64 Then
                Activate07.BackColor = Color.Green
                Activate07.Text = "Off"
            Else
                Activate07.BackColor = Color.Gainsboro
                Activate07.Text = "On"
            End If
            If (value And (128)) = 128 Then
                Activate08.BackColor = Color.Green
                Activate08.Text = "Off"
            Else
                Activate08.BackColor = Color.Gainsboro
                Activate08.Text = "On"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the input bits as On or Off, but only for the inputs that the ComboBox3 selection
    ''' exposes. Index 0 shows inputs 1–3, index 1 shows 1–4, index 2 shows 1–7 and index 3 shows
    ''' 1–6. Hidden inputs show "---", and Input8 always shows "---".
    ''' </summary>
    Private Sub UpdateInput(ByVal value As Short)

        'DO UPDATE ON FORM1
        If Input1Val.InvokeRequired Then
            ' Called from the reader thread, so the form update is marshalled back onto the UI
            ' thread.
            Dim d As New SetInput(AddressOf UpdateInput)
            Me.Invoke(d, New Object() {value})
        Else
            'Enable inputs on the form based upon the inputs that are read
            If ComboBox3.SelectedIndex = 0 Or ComboBox3.SelectedIndex = 1 Or ComboBox3.SelectedIndex = 2 Or ComboBox3.SelectedIndex = 3 Then
                ' Inputs 1–3 are only rewritten for indexes 0–3. With no selection (index -1) they
                ' keep their last text, while inputs 4–7 are blanked to "---".
                If (value And 1) = 1 Then
                    Input1Val.Text = "On"
                Else
                    Input1Val.Text = "Off"
                End If
            End If
            If ComboBox3.SelectedIndex = 0 Or ComboBox3.SelectedIndex = 1 Or ComboBox3.SelectedIndex = 2 Or ComboBox3.SelectedIndex = 3 Then
                If (value And (2)) = 2 Then
                    Input2Val.Text = "On"
                Else
                    Input2Val.Text = "Off"
                End If
            End If
            If ComboBox3.SelectedIndex = 0 Or ComboBox3.SelectedIndex = 1 Or ComboBox3.SelectedIndex = 2 Or ComboBox3.SelectedIndex = 3 Then
                If (value And (4)) = 4 Then
                    Input3Val.Text = "On"
                Else
                    Input3Val.Text = "Off"
                End If
            End If

            ' Input 4 is bit 3 (mask 8) and is shown for indexes 1–3; index 0 blanks it.
            If ComboBox3.SelectedIndex = 1 Or ComboBox3.SelectedIndex = 2 Or ComboBox3.SelectedIndex = 3 Then
                If (value And (8)) = 8 Then
                    Input4Val.Text = "On"
                Else
                    Input4Val.Text = "Off"
                End If
            Else
                Input4Val.Text = "---"
            End If

            ' Inputs 5 and 6 (masks 16 and 32) are only shown for indexes 2 and 3.
            If ComboBox3.SelectedIndex = 2 Or ComboBox3.SelectedIndex = 3 Then
                If (value And (16)) = 16 Then
                    Input5Val.Text = "On"
                Else
                    Input5Val.Text = "Off"
                End If
            Else
                Input5Val.Text = "---"
            End If
            If ComboBox3.SelectedIndex = 2 Or ComboBox3.SelectedIndex = 3 Then
                If (value And (32)) = 32 Then
                    Input6Val.Text = "On"
                Else
                    Input6Val.Text = "Off"
                End If
            Else
                Input6Val.Text = "---"
            End If
            ' Input 7 (mask 64) is shown only for index 2, so index 3 shows six inputs and index 2
            ' shows seven.
            If ComboBox3.SelectedIndex = 2 Then
                If (value And (64)) = 64 Then
                    Input7Val.Text = "On"
                Else
                    Input7Val.Text = "Off"
                End If
            Else
                Input7Val.Text = "---"
            End If
            ' Bit 7 is never shown here, whatever the selection.
            Input8Val.Text = "---"
        End If
    End Sub


    ''' <summary>
    ''' Writes the unsigned value as decimal text; UShort covers 0–65535, so no clamping is needed
    ''' for the display.
    ''' </summary>
    Private Sub UpdateAD(ByVal value As UShort)
        If ADDataVal.InvokeRequired Then
            Dim d As New SetAD(AddressOf UpdateAD)
            Me.Invoke(d, New Object() {value})
        Else
            ADDataVal.Text = Convert.ToString(value)
        End If
    End Sub
    ''' <summary>
    ''' Same as UpdateAD but for the second reading label, with its own delegate type.
    ''' </summary>
    Private Sub UpdateAD1(ByVal value As UShort)
        If ADDataVal1.InvokeRequired Then
            Dim d As New SetAD1(AddressOf UpdateAD1)
            Me.Invoke(d, New Object() {value})
        Else
            ADDataVal1.Text = Convert.ToString(value)
        End If
    End Sub

    ''' <summary>
    ''' Routes a timer value to one of eight OutTimer controls, chosen by
    ''' CommStatus.LastPeekAddress. That field must already hold the address of the reply being
    ''' reported when this runs.
    ''' </summary>
    Private Sub UpdateTimer(ByVal value As Short)
        If OutTimer1.InvokeRequired Then
            Dim d As New SetOutTimer(AddressOf UpdateTimer)
            Me.Invoke(d, New Object() {value})
        Else
            ' Address 0 fills OutTimer1 up to address 7 for OutTimer8; any other address drops the
            ' value silently.
            Select Case CommStatus.LastPeekAddress
                Case 0
                    OutTimer1.Value = value
                Case 1
                    OutTimer2.Value = value
                Case 2
                    OutTimer3.Value = value
                Case 3
                    OutTimer4.Value = value
                Case 4
                    OutTimer5.Value = value
                Case 5
                    OutTimer6.Value = value
                Case 6
                    OutTimer7.Value = value
                Case 7
                    OutTimer8.Value = value
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Applies one element of a behavior readout, chosen by algelement, to the matching control.
    ''' Element 1 tests a single bit for the IOx checkbox. Elements 2–7 copy the value straight into
    ''' numeric controls. Element 9 tests the bit for the override checkbox. Other element numbers,
    ''' including 8, change nothing.
    ''' </summary>
    Private Sub UpdateALGBehavior(ByVal value As Short, ByVal algelement As Short)
        'DO UPDATE ON FORM1
        If ALGIn.InvokeRequired Then
            Dim d As New SetUpdateALGBehavior(AddressOf UpdateALGBehavior)
            ' Both arguments are passed on in order so the re-invoked call sees the same element
            ' number.
            Me.Invoke(d, New Object() {value, algelement})
        Else
            Select Case algelement
                Case 1
                    ' The group number n (1–8) picks bit n-1. For example, group 3 tests mask 4,
                    ' so value 6 checks IOx and value 9 clears it. A group outside 1–8 leaves IOx
                    ' untouched.
                    Select Case EZIOState.GetGroupBehavior
                        Case 1
                            If (value And (1)) = 1 Then
                                IOx.Checked = True
                            Else
                                IOx.Checked = False
                            End If
                        Case 2
                            If (value And (2)) = 2 Then
                                IOx.Checked = True
                            Else
                                IOx.Checked = False
                            End If
                        Case 3
                            If (value And (4)) = 4 Then
                                IOx.Checked = True
                            Else
                                IOx.Checked = False
                            End If
                        Case 4
                            If (value And (8)) = 8 Then
                                IOx.Checked = True
                            Else
                                IOx.Checked = False
                            End If
                        Case 5
                            If (value And (16)) = 16 Then
                                IOx.Checked = True
                            Else
                                IOx.Checked = False
                            End If
                        Case 6
                            If (value And (32)) = 32 Then
                                IOx.Checked = True
                            Else
                                IOx.Checked = False
                            End If
                        Case 7
                            If (value And (64)) = 64 Then
                                IOx.Checked = True
                            Else
                                IOx.Checked = False
                            End If
                        Case 8
                            If (value And (128)) = 128 Then
                                IOx.Checked = True
                            Else
                                IOx.Checked = False
                            End If
                    End Select

                ' These assignments pass value straight to the controls with no clamping, unlike
                ' the alarm callbacks below.
                Case 2
                    InpTmr.Value = value
                Case 3
                    ALGIn.Value = value
                Case 4
                    HCmd1In.Value = value
                Case 5
                    HCmd2In.Value = value
                Case 6
                    LCmd1In.Value = value
                Case 7
                    LCmd2In.Value = value
                Case 9

                    ' TOL is built as 2^(Override-1); for example, Override 4 gives mask 8.
                    Dim TOL As Short
                    If EZIOState.Override = 1 Then
                        TOL = 1
                    End If
                    If EZIOState.Override = 2 Then
                        TOL = 2
                    End If
                    If EZIOState.Override = 3 Then
                        TOL = 4
                    End If
                    If EZIOState.Override = 4 Then
                        TOL = 8
                    End If
                    If EZIOState.Override = 5 Then
                        TOL = 16
                    End If
                    If EZIOState.Override = 6 Then
                        TOL = 32
                    End If
                    If EZIOState.Override = 7 Then
                        TOL = 64
                    End If
                    If EZIOState.Override = 8 Then
                        TOL = 128
                    End If

                    ' The checkbox is cleared first and then set only if the bit is present, so
                    ' every call leaves it in a known state. If Override is outside 1–8, TOL stays
                    ' 0, (value And 0) = 0 holds, and the box ends up checked whatever value is.
                    TimerOverrides.Checked = False

                    If (value And (TOL)) = TOL Then
                        TimerOverrides.Checked = True
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Clamps the incoming Integer into 0–65535 before giving it to the control. For example, 70000
    ''' is shown as 65535 and -3 as 0.
    ''' </summary>
    Private Sub UpdateLHInputAlarm(ByVal value As Integer)
        If LHInputAlarm.InvokeRequired Then
            Dim d As New SetUpdateLHInputAlarm(AddressOf UpdateLHInputAlarm)
            Me.Invoke(d, New Object() {value})
        Else
            ' The clamp has to run on the UI-thread pass; the marshalled call carries the raw
            ' value through unchanged.
            If value > 65535 Then
                value = 65535
            End If
            If value < 0 Then
                value = 0
            End If

            LHInputAlarm.Value = value
        End If
    End Sub
    ''' <summary>
    ''' Same clamping as UpdateLHInputAlarm, for the other alarm threshold control.
    ''' </summary>
    Private Sub UpdateHLInputAlarm(ByVal value As Integer)
        If HLInputAlarm.InvokeRequired Then
            Dim d As New SetUpdateHLInputAlarm(AddressOf UpdateHLInputAlarm)
            Me.Invoke(d, New Object() {value})
        Else
            If value > 65535 Then
                value = 65535
            End If
            If value < 0 Then
                value = 0
            End If

            HLInputAlarm.Value = value
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs the timeout and retry cycle for the Insteon message in flight while
    ''' CommStatus.SendingMessage is set. TimerSending counts ticks since the last send. When it
    ''' passes 8, the message is resent, up to three times (RetrySending 0, 1, 2). After that the
    ''' send is abandoned, the user is alerted and all state machines are disabled.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If CommStatus.SendingMessage Then

            ' A resend happens on the tick where the counter reads 9. After a resend the counter
            ' is reset and then bumped to 1 below, so later retries come nine ticks apart.
            If CommStatus.TimerSending > 8 Then
                If CommStatus.RetrySending > 2 Then

                    'Abort
                    CommStatus.SendingMessage = False
                    ' Both flags are cleared so the sending code no longer treats the message as
                    ' pending or sent.
                    CommStatus.SentMessage = False
                    UpdateProgress(0)
                    ' This reset goes only over a connected PLC. With the EZBridge, the abort just
                    ' stops local tracking.
                    If (PLCConnection.UsePLC And PLCConnection.Connected) Then
                        DM.SendText("sendHardReset")
                    End If


                    MsgBox("Insteon Message Timeout", MsgBoxStyle.Exclamation)
                    SetText(Me.StatusStrip1, Me.ToolStrip_MessageBar, "ready")
                    UpdateProgress(0)

                    ' The increment at the end of this block still runs after the abort, so
                    ' TimerSending is left at 1 until the next send resets it.
                    CommStatus.TimerSending = 0
                    CommStatus.RetrySending = 0

                    'disable all state machines
                    DisableAllStateMachines()

                Else
                    ' Counts this resend before making it, so the status text below reports it as
                    ' the next attempt.
                    CommStatus.RetrySending += 1
                    CommStatus.TimerSending = 0

                    ' Logs the resend through the same callback that logs normal sends, marked as
                    ' an application-level retry.
                    SentInsteon_Callback("To ID:" & CommStatus.CurrentModuleID & " flags: <APP RETRY> cmd1:" & Hex(CommStatus.command1) & " cmd2:" & Hex(CommStatus.command2) & vbNewLine)

                    If (PLCConnection.UsePLC And PLCConnection.Connected) Then
                        ' The resend reuses the stored module ID, both command bytes and the hop
                        ' count, so the sender must keep them in CommStatus until the message
                        ' completes.
                        DM.SendINSTEON(CommStatus.CurrentModuleID, CommStatus.command1, CommStatus.command2, "", CommStatus.CurrentHops)

                    ElseIf (EZBridgeConnection.UseEZBridge And EZBridgeConnection.ClientConnection) Then


                        Dim cmd As String
                        cmd = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>"
                        cmd = cmd & "<command>SndIns"
                        ' The module ID is read as three two-character hex pairs at indexes 0–1,
                        ' 3–4 and 6–7, so it must be at least eight characters with a separator at
                        ' 2 and 5. For example, "1A.2B.3C" gives 0x1A, 0x2B and 0x3C.
                        cmd = cmd & "<parameter1>0x" & CommStatus.CurrentModuleID(0) & CommStatus.CurrentModuleID(1) & "</parameter1>"
                        cmd = cmd & "<parameter2>0x" & CommStatus.CurrentModuleID(3) & CommStatus.CurrentModuleID(4) & "</parameter2>"
                        cmd = cmd & "<parameter3>0x" & CommStatus.CurrentModuleID(6) & CommStatus.CurrentModuleID(7) & "</parameter3>"
                        ' Hop counts 0, 1 and 2 map to 0x00, 0x05 and 0x0A; any other count sends
                        ' 0x0F.
                        If CommStatus.CurrentHops = 0 Then
                            cmd = cmd & "<parameter4>0x00</parameter4>"
                        ElseIf CommStatus.CurrentHops = 1 Then
                            cmd = cmd & "<parameter4>0x05</parameter4>"
                        ElseIf CommStatus.CurrentHops = 2 Then
                            cmd = cmd & "<parameter4>0x0A</parameter4>"
                        Else
                            cmd = cmd & "<parameter4>0x0F</parameter4>"
                        End If
                        ' Hex() does not pad, so a command byte of 5 is sent as "0x5", not "0x05".
                        cmd = cmd & "<parameter5>0x" & Hex(CommStatus.command1) & "</parameter5>"
                        cmd = cmd & "<parameter6>0x" & Hex(CommStatus.command2) & "</parameter6>"
                        cmd = cmd & "</command>"

                        ' The XML is sent as ASCII straight onto the open bridge stream, with no
                        ' terminator added.
                        Dim Bytecmd() As Byte = System.Text.Encoding.ASCII.GetBytes(cmd)
                        EZBridgeConnection.stream.Write(Bytecmd, 0, Bytecmd.Length)
                    Else
                        MsgBox("Please connect to the EZBridge or the PLC Prior to executing this command")
                    End If

                    SetText(Me.StatusStrip1, Me.ToolStrip_MessageBar, "Retry Sending Insteon Message")
                End If
            Else
                ' Before the timeout, the status bar shows the attempt number once a retry has
                ' happened; for example, RetrySending 1 shows "Attempt:2".
                If CommStatus.RetrySending > 0 Then
                    SetText(Me.StatusStrip1, Me.ToolStrip_MessageBar, "Attempt:" & Convert.ToString(CommStatus.RetrySending + 1))
                End If
            End If
            CommStatus.TimerSending += 1


        End If

    End Sub

    ''' <summary>
    ''' Refreshes both computer-time labels with the local time in the current culture's default
    ''' format.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        CompTimeforPLC.Text = System.DateTime.Now.ToString
        EZBridgeCompTime.Text = System.DateTime.Now.ToString
    End Sub

    ''' <summary>
    ''' These PLC requests check only UsePLC, not PLCConnection.Connected, and send a fixed text
    ''' command through DM.
    ''' </summary>
    Private Sub GetPLCTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetPLCTime.Click
        If PLCConnection.UsePLC Then DM.SendText("getClock")

    End Sub

    Private Sub SetPLCTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPLCTime.Click
        ' Sends the PC clock in the current culture's DateTime.ToString format, so the text sent
        ' depends on the machine's regional settings.
        If PLCConnection.UsePLC Then DM.SendText("setClock=" & System.DateTime.Now.ToString)
    End Sub

    Private Sub GetPLCFirmware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetPLCFirmware.Click
        If PLCConnection.UsePLC Then DM.SendText("getFirmware")
    End Sub


    Private Sub PLCDownloadSunTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If PLCConnection.UsePLC Then DM.SendText("downloadSunTable")

    End Sub


    Private Sub PLCGetSunrise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLCGetSunrise.Click
        If PLCConnection.UsePLC Then DM.SendText("getsunrise")
    End Sub

    Private Sub PLCGetSunset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLCGetSunset.Click
        If PLCConnection.UsePLC Then DM.SendText("getsunset")
    End Sub

    ''' <summary>
    ''' Requires both fields to be non-empty. They are sent as typed, joined by a comma, with no
    ''' numeric check.
    ''' </summary>
    Private Sub SetPLCLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPLCLocation.Click
        If PLCConnection.UsePLC Then
            If SetPLCLatitude.Text.Length > 0 And SetPLCLongitude.Text.Length > 0 Then
                DM.SendText("setLatLong=" & SetPLCLatitude.Text & "," & SetPLCLongitude.Text)
            Else
                MsgBox("Error: Lookup Address or manually enter latitude and longitude", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub GetPLCLatitudeLongitude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetPLCLatitudeLongitude.Click
        If PLCConnection.UsePLC Then DM.SendText("getlatlong")
    End Sub

    ''' <summary>
    ''' Fills the latitude and longitude fields from a geocoding reply. The escaped address is
    ''' appended to the configured GeocodeURL, and the XML reply is scanned for Latitude and
    ''' Longitude elements. Any failure on the way shows one error box.
    ''' </summary>
    Private Sub PLCLookupAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLCLookupAddress.Click
        Dim MyReader As XmlTextReader
        Dim MyStream As Stream
        Dim client As WebClient

        client = New WebClient()
        Try
            ' Uri.EscapeDataString percent-encodes spaces and reserved characters, so a free-text
            ' address can be appended to the query.
            MyStream = client.OpenRead(My.Settings.GeocodeURL & Uri.EscapeDataString(PLCAddress.Text))
            MyReader = New XmlTextReader(MyStream)
            ' With the resolver set to Nothing, the reader does not fetch external DTDs or
            ' entities named in the reply.
            MyReader.XmlResolver = Nothing
            While MyReader.Read()
                ' ReadInnerXml returns the element's text and moves the reader past the element;
                ' the loop then continues from there.
                If MyReader.Name = "Latitude" Then
                    SetPLCLatitude.Text = MyReader.ReadInnerXml
                End If
                If MyReader.Name = "Longitude" Then
                    SetPLCLongitude.Text = MyReader.ReadInnerXml()
                End If
            End While
        Catch
            MsgBox("Failed to Obtain Latitude / Longitude Information", MsgBoxStyle.Critical)
        Finally
            ' The stream is closed and the WebClient disposed on both the success path and the
            ' error path.
            If MyStream IsNot Nothing Then MyStream.Close()
            client.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation first, because the prompt warns that the download clears links on the
    ''' PLC; answering No sends nothing.
    ''' </summary>
    Private Sub DownloadTimerCoreApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadTimerCoreApp.Click
        If PLCConnection.UsePLC Then
            If MsgBox("Downloading will clear links on the PLC.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                'Show busy cursor
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' The wait cursor is shown around the send, and SpinWait(5) only spins briefly on
                ' this thread before the command goes out.
                Thread.SpinWait(5)
                DM.SendText("downloadCoreApp=clear")
                'Show default cursor
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a single "addTimer=" line from the form. The schedule comes first, then "INSTEON:",
    ''' the device ID with spaces, "0F", the action code and the day letters. For example, 7:05 on
    ''' Monday and Friday for "1A.2B.3C" gives "addTimer=7:5,INSTEON:1A 2B 3C 0F &lt;action&gt;,MF".
    ''' </summary>
    Private Sub PLCAddTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLCAddTimer.Click
        Dim timerdeviceid As String
        Dim command As String = "addTimer="

        ' Dots in the device ID become spaces, so "1A.2B.3C" becomes "1A 2B 3C".
        timerdeviceid = PLCTimerDeviceID.Text.Replace(".", " ")

        'Show busy cursor
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Thread.SpinWait(5)

        If PLCTimerTime.Checked Then
            ' Hour and minute are not zero-padded. If none of the five schedule options is
            ' checked, no time part is added at all.
            command = command & Convert.ToString(PLCTimerHour.Value) & ":" & Convert.ToString(PLCTimerMinute.Value) & ",INSTEON:"
        ElseIf PLCSunriseP.Checked Then
            command = command & "sunrise+" & Convert.ToString(PLCTimerRSMinutes.Value) & ",INSTEON:"
        ElseIf PLCSunriseM.Checked Then
            command = command & "sunrise-" & Convert.ToString(PLCTimerRSMinutes.Value) & ",INSTEON:"
        ElseIf PLCSunsetP.Checked Then
            command = command & "sunset+" & Convert.ToString(PLCTimerRSMinutes.Value) & ",INSTEON:"
        ElseIf PLCSunsetM.Checked Then
            command = command & "sunset-" & Convert.ToString(PLCTimerRSMinutes.Value) & ",INSTEON:"
        End If

        command = command & timerdeviceid & " " & "0F" & " "

        ' The type index picks which command table the action index is read from. It must stay in
        ' step with PLCTimerDeviceType_SelectedIndexChanged, which loads the matching text list. A
        ' type outside 0–3 adds no action and no comma.
        Select Case PLCTimerDeviceType.SelectedIndex
            Case 0  'insteon devices
                command = command & OnOffCmd(PLCTimerDeviceAction.SelectedIndex) & ","
            Case 1
                command = command & DimmerCmd(PLCTimerDeviceAction.SelectedIndex) & ","
            Case 2
                command = command & EZRainCmd(PLCTimerDeviceAction.SelectedIndex) & ","
            Case 3
                command = command & EZIOCmd(PLCTimerDeviceAction.SelectedIndex) & ","
        End Select

        ' Days are appended in a fixed Monday-to-Sunday order as one- or two-letter codes; with no
        ' day checked the line ends at the comma.
        If PLCTimerMonday.Checked Then command = command & "M"
        If PLCTimerTuesday.Checked Then command = command & "Tu"
        If PLCTimerWednesday.Checked Then command = command & "W"
        If PLCTimerThursday.Checked Then command = command & "Th"
        If PLCTimerFriday.Checked Then command = command & "F"
        If PLCTimerSaturday.Checked Then command = command & "Sa"
        If PLCTimerSunday.Checked Then command = command & "Su"
        ' The displayed list is emptied before the add, so it only shows timers again after a
        ' fresh listing.
        PLCTimerList.Items.Clear()
        DM.SendText(command)
        'Show default cursor
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub PLCListTimers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLCListTimers.Click
        'Show busy cursor
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Thread.SpinWait(5)
        DM.SendText("listTimers")
        'Show default cursor
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the timer ID from the selected list line: the text before the first comma, minus its
    ''' first six characters. For example, "xxxxxx12,rest" sends "deleteTimer=12". The line must
    ''' contain a comma with at least six characters before it, or Remove throws.
    ''' </summary>
    Private Sub PLCDeleteTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLCDeleteTimer.Click
        If PLCTimerList.SelectedItem Is Nothing Then Return
        'Show busy cursor
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Thread.SpinWait(5)
        'Chop string
        Dim timerID As String = PLCTimerList.SelectedItem.ToString
        timerID = timerID.Remove(timerID.IndexOf(","), timerID.Length - timerID.IndexOf(","))
        timerID = timerID.Remove(0, 6)
        'Remove entry fromm list
        PLCTimerList.Items.RemoveAt(PLCTimerList.SelectedIndex)
        'Send timer id to delete it
        DM.SendText("deleteTimer=" & timerID)
        'Show default cursor
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Swaps the action list to the text table for the chosen device type. Index 0 is on/off, 1 is
    ''' dimmer, 2 is EZRain and 3 is EZIO, matching the tables read in PLCAddTimer_Click.
    ''' </summary>
    Private Sub PLCTimerDeviceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLCTimerDeviceType.SelectedIndexChanged
        Select Case PLCTimerDeviceType.SelectedIndex
            Case 0  'insteon devices
                PLCTimerDeviceAction.DataSource = OnOffCmdText
            Case 1
                PLCTimerDeviceAction.DataSource = DimmerCmdText
            Case 2
                PLCTimerDeviceAction.DataSource = EZRainCmdText
            Case 3
                PLCTimerDeviceAction.DataSource = EZIOCmdText
        End Select
    End Sub


    ''' <summary>
    ''' Builds and sends an AddTimer XML command with days, time, module ID and action. Days are
    ''' digits 1 (Sunday) to 7 (Saturday). The time is HHMM, absolute or as an offset marked T
    ''' (sunset) or R (sunrise) with + or -. For example, 1 h 30 min after sunset gives "T+0130".
    ''' </summary>
    Private Sub EZBridgeAddTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZBridgeAddTimer.Click
        Dim cmd As String
        Dim commandBytes() As Byte
        Dim isX10Action As Boolean
        Dim actionCommand As String

        cmd = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>"
        cmd += " <command>AddTimer "

        'Set days of week
        cmd = cmd & "<days>"
        If EZBridgeTimerSunday.Checked Then cmd += "1"
        If EZBridgeTimerMonday.Checked Then cmd += "2"
        If EZBridgeTimerTuesday.Checked Then cmd += "3"
        If EZBridgeTimerWednesday.Checked Then cmd += "4"
        If EZBridgeTimerThursday.Checked Then cmd += "5"
        If EZBridgeTimerFriday.Checked Then cmd += "6"
        If EZBridgeTimerSaturday.Checked Then cmd += "7"
        cmd += "</days> "

        'Set time of day
        cmd = cmd & "<time>"
        If EZBridgeTimerAbs.Checked Then
            ' Hours and minutes below 10 get a leading zero, so 7:05 is sent as "0705".
            If EZBridgeTimerAbsHour.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerAbsHour.Value.ToString
            If EZBridgeTimerAbsMinute.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerAbsMinute.Value.ToString
        ElseIf EZBridgeTimerSunsetP.Checked Then
            cmd += "T+"
            If EZBridgeTimerRTHour.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerRTHour.Value.ToString
            If EZBridgeTimerRTMinute.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerRTMinute.Value.ToString
        ElseIf EZBridgeTimerSunsetM.Checked Then
            cmd += "T-"
            If EZBridgeTimerRTHour.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerRTHour.Value.ToString
            If EZBridgeTimerRTMinute.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerRTMinute.Value.ToString
        ElseIf EZBridgeTimerSunriseP.Checked Then
            cmd += "R+"
            If EZBridgeTimerRTHour.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerRTHour.Value.ToString
            If EZBridgeTimerRTMinute.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerRTMinute.Value.ToString
        ElseIf EZBridgeTimerSunriseM.Checked Then
            cmd += "R-"
            If EZBridgeTimerRTHour.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerRTHour.Value.ToString
            If EZBridgeTimerRTMinute.Value < 10 Then cmd += "0"
            cmd += EZBridgeTimerRTMinute.Value.ToString
        End If
        cmd += "</time> "

        'Set Timer Device
        cmd = cmd & "<moduleid>" & EZBridgeTimerDeviceID.Text & "</moduleid> "
        'Set Timer Cmd
        cmd = cmd & "<cmd>"

        actionCommand = ""
        isX10Action = False
        ' The EZBridge list has five types. X10 sits at index 2, which moves EZRain and EZIO to 3
        ' and 4, unlike the PLC list.
        Select Case EZBridgeTimerDeviceType.SelectedIndex
            Case 0  'insteon devices
                actionCommand = OnOffCmd(EZBridgeTimerDeviceAction.SelectedIndex)
            Case 1
                actionCommand = DimmerCmd(EZBridgeTimerDeviceAction.SelectedIndex)
            Case 2
                actionCommand = OnOffX10Cmd(EZBridgeTimerDeviceAction.SelectedIndex)
                isX10Action = True
            Case 3
                actionCommand = EZRainCmd(EZBridgeTimerDeviceAction.SelectedIndex)
            Case 4
                actionCommand = EZIOCmd(EZBridgeTimerDeviceAction.SelectedIndex)
        End Select

        ' Non-X10 actions are rewritten into C1/C2 form. The character at index 2 is dropped, "C2"
        ' goes there and "C1" goes in front; for example, "AB CD" becomes "C1ABC2CD". This needs
        ' at least three characters, so a device type and action must be selected.
        If Not isX10Action Then
            actionCommand = actionCommand.Remove(2, 1)
            actionCommand = actionCommand.Insert(2, "C2")
            actionCommand = actionCommand.Insert(0, "C1")
        End If


        cmd += actionCommand & "</cmd> </command>"

        commandBytes = System.Text.Encoding.ASCII.GetBytes(cmd)
        ' The command is written straight to the bridge stream; no reply is awaited here.
        EZBridgeConnection.stream.Write(commandBytes, 0, commandBytes.Length)
    End Sub

    Private Sub EZBridgeListTimers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZBridgeListTimers.Click
        ' Clears the receive box first, so the listing request starts from empty text.
        receivedata.Text = ""

        Dim cmd As String
        cmd = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>"
        cmd += " <command>LstTimers</command>"

        Dim Bytecmd As [Byte]() = System.Text.Encoding.ASCII.GetBytes(cmd)
        EZBridgeConnection.stream.Write(Bytecmd, 0, Bytecmd.Length)
    End Sub

    ''' <summary>
    ''' Takes the record from the selected line: the text before "&lt;D&gt;", minus its first four
    ''' characters. For example, "xxxx12&lt;D&gt;rest" sends record 12. The line must contain
    ''' "&lt;D&gt;" at index 4 or later, or Remove throws.
    ''' </summary>
    Private Sub EZBridgeDeleteTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZBridgeDeleteTimer.Click
        Dim selTimer As String
        Dim commandBytes() As Byte

        If EZBridgeTimerList.SelectedItem Is Nothing Then Return

        selTimer = EZBridgeTimerList.SelectedItem.ToString
        selTimer = selTimer.Remove(selTimer.IndexOf("<D>"), selTimer.Length - selTimer.IndexOf("<D>"))
        selTimer = selTimer.Remove(0, 4)

        'Build string
        Dim cmd As String
        cmd = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>"
        cmd += " <command>DelTimer "
        cmd = cmd & "<record>" & selTimer & "</record> "
        cmd = cmd & "</command>"

        commandBytes = System.Text.Encoding.ASCII.GetBytes(cmd)
        EZBridgeConnection.stream.Write(commandBytes, 0, commandBytes.Length)
        ' The entry is removed from the list only after the delete command has been written to the
        ' stream.
        EZBridgeTimerList.Items.RemoveAt(EZBridgeTimerList.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Loads the action texts for the chosen type, using the same five-way index order that
    ''' EZBridgeAddTimer_Click uses to pick the command table.
    ''' </summary>
    Private Sub EZBridgeTimerDeviceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZBridgeTimerDeviceType.SelectedIndexChanged
        Select Case EZBridgeTimerDeviceType.SelectedIndex
            Case 0
                EZBridgeTimerDeviceAction.DataSource = OnOffCmdText
            Case 1
                EZBridgeTimerDeviceAction.DataSource = DimmerCmdText

            Case 2
                EZBridgeTimerDeviceAction.DataSource = OnOffX10CmdText
            Case 3
                EZBridgeTimerDeviceAction.DataSource = EZRainCmdText
            Case 4
                EZBridgeTimerDeviceAction.DataSource = EZIOCmdText

        End Select
    End Sub

End Class
End Namespace
