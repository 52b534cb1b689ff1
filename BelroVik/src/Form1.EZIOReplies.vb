' Continues read and write exchanges with an EZIO module one reply at a time: each reply is
' matched to the operation in progress, its value is shown on the form, and the next request of
' that sequence is sent to the module named in field_EZIOModuleID1. Reads go out as command 43
' with an address in the argument, and that address is recorded in CommStatus.LastPeekAddress; the
' reply to each read carries the byte read. Writes go out as command 41 with the value in the
' argument and are recorded in CommStatus.LastPokeAddress, and the reply to a write starts the
' next read. Flags in EZIOState choose the sequence, while CommStatus.GetSetStep, the two
' addresses and the progress total carry its position from one reply to the next, so they must be
' set before an operation's first reply arrives. The group, timer and alarm-write sequences clear
' their own flag on their last step.
Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one decoded reply: cmd1 selects the handler and cmd2 carries the byte value or
    ''' echoed argument. The method never waits for anything. Each reply that continues a sequence
    ''' sends one further request and returns, so the next step runs only when the module's next
    ''' reply arrives.
    ''' </summary>
    Sub ProcessEZIOInsteon(ByVal fromID As String, ByVal flags As Short, ByVal cmd1 As Short, ByVal cmd2 As Short, ByVal extendedData As String)

        ' Only the cmd1 values listed here are acted on; any other reply falls through with no
        ' change to state or display.
        Select Case cmd1

            ' Replies 72, 73, 74, 77 and 78 (48h, 49h, 4Ah, 4Dh, 4Eh) pass cmd2 straight to a
            ' display update and reset the status bar. They never touch the peek/poke state, so
            ' one arriving in the middle of a sequence does not advance it.
            Case 72
                UpdateOutput(cmd2)
                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                'process acknowledge in case of writing to module
            Case 77 ' 4Dh
                UpdateConfigurationPort(cmd2)
                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            Case 78 ' 4Eh
                UpdateConfigurationPort(cmd2)
                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            Case 74
                UpdateSensor(cmd2)
                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
            Case 73
                UpdateInput(cmd2)
                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")

            ' A reply with cmd1 40 (28h) sends the first read of a sequence. The first matching
            ' flag in this chain picks the address, so if several operations are flagged the
            ' earlier test wins and this reply serves none of the later ones.
            Case 40
                ' The firmware flag is one-shot and is cleared here, so a repeated 40 reply falls
                ' through to the later tests instead of asking for address 72 again.
                If EZIOState.EZIOGetFirmwareState = 1 Then
                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 72, "", 3)
                    CommStatus.LastPeekAddress = 72
                    EZIOState.EZIOGetFirmwareState = 0
                Else
                    ' RefreshOutput is also one-shot; the byte read from address 74 is handled
                    ' under cmd1 43, Case 74.
                    If EZIOState.RefreshOutput = 1 Then
                        EZIOState.RefreshOutput = 0
                        CommStatus.LastPeekAddress = 74
                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 74, "", 3)
                    Else
                        ' Both group-behaviour operations resume from whatever LastPeekAddress
                        ' already holds. The cmd1 43 handlers below walk 26, then 29, then the
                        ' per-group addresses, so the value here must already be the first address
                        ' of that walk.
                        If (EZIOState.GetGroupBehavior > 0) Then
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                        Else
                            If (EZIOState.SetGroupBehavior > 0) Then
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                            Else
                                ' SetOutTimes and GetOutTimes are Booleans, unlike the integer
                                ' group fields. Both start at address 0, and the write path reads
                                ' each address before overwriting it.
                                If EZIOState.SetOutTimes Then
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 0, "", 3)
                                Else
                                    If EZIOState.GetOutTimes Then
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 0, "", 3)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            ' Reply to a 43 read: cmd2 is the byte at the address in LastPeekAddress. The sequence
            ' it belongs to is decided by flag in the order GetGroupBehavior, SetGroupBehavior,
            ' SetOutTimes, and otherwise by the address alone.
            Case 43
                ' Group-behaviour read for group g = GetGroupBehavior. It visits 26, 29, 88+(g-1),
                ' 64+(g-1), then the four bytes from 32+(g-1)*4. For g = 2 that is 26, 29, 89, 65,
                ' 36, 37, 38, 39, and UpdateALGBehavior receives each byte under index 1, 9, 2, 3,
                ' 4, 5, 6 and 7.
                If EZIOState.GetGroupBehavior > 0 Then
                    ' Case order matters: 26 and 29 are tested before the ranges, and Is >= 88
                    ' must come before Is >= 64 because Select Case takes the first match. The
                    ' per-group addresses only reach the right case while 64+(g-1) stays below 88
                    ' and 32+(g-1)*4+3 stays below 64. Both hold for g from 1 to 8.
                    Select Case CommStatus.LastPeekAddress
                        ' Start of the read: address 26 is reported as index 1, then address 29 is
                        ' requested.
                        Case 26
                            UpdateALGBehavior(cmd2, 1)
                            CommStatus.LastPeekAddress = 29
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                            ' GetSetStep stays 1 for both 26 and 29. The Else branch below only
                            ' uses it after it has been set to 3.
                            CommStatus.GetSetStep = 1
                            CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                            UpdateProgress(CommStatus.TotalProgress)
                        ' Address 29 is reported under index 9, outside the order of the other
                        ' indexes, before the per-group bytes are read.
                        Case 29
                            UpdateALGBehavior(cmd2, 9)
                            CommStatus.LastPeekAddress = 88 + (EZIOState.GetGroupBehavior - 1)
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                            CommStatus.GetSetStep = 1
                            CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                            UpdateProgress(CommStatus.TotalProgress)
                        ' 88 and above: the byte at 88+(g-1) is reported as index 2, then the read
                        ' moves down to 64+(g-1).
                        Case Is >= 88
                            UpdateALGBehavior(cmd2, 2)
                            CommStatus.LastPeekAddress = 64 + (EZIOState.GetGroupBehavior - 1)
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                            CommStatus.GetSetStep = 2
                            CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                            UpdateProgress(CommStatus.TotalProgress)
                        ' 64 to 87: the byte at 64+(g-1) is reported as index 3.
                        Case Is >= 64
                            UpdateALGBehavior(cmd2, 3)

                            ' Each group has four bytes: group 1 uses 32 to 35 and group 2 uses 36
                            ' to 39. Setting GetSetStep to 3 makes the Else branch report these
                            ' bytes as indexes 4 to 7.
                            CommStatus.LastPeekAddress = 32 + (EZIOState.GetGroupBehavior - 1) * 4
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                            CommStatus.GetSetStep = 3
                            CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                            UpdateProgress(CommStatus.TotalProgress)
                        Case Else
                            ' The check comes before the increment. With GetSetStep at 3, 4 and 5,
                            ' the branch below reports indexes 4, 5 and 6 and requests the next
                            ' address. At 6 the fourth byte is reported as index 7 and
                            ' GetGroupBehavior is cleared, so later 43 replies go to the other
                            ' branches.
                            If CommStatus.GetSetStep >= 6 Then
                                UpdateALGBehavior(cmd2, 7)
                                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                UpdateProgress(0)
                                CommStatus.GetSetStep = 0
                                EZIOState.GetGroupBehavior = 0
                            Else
                                CommStatus.GetSetStep = CommStatus.GetSetStep + 1
                                UpdateALGBehavior(cmd2, CommStatus.GetSetStep)
                                CommStatus.LastPeekAddress = CommStatus.LastPeekAddress + 1
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                                CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                UpdateProgress(CommStatus.TotalProgress)
                            End If
                    End Select

                Else
                    ' Group-behaviour write for group s = SetGroupBehavior. Each step is a read
                    ' (43) answered here by a write (41). The reply to that write, handled under
                    ' cmd1 41 below, requests the next read, so reads and writes alternate
                    ' strictly.
                    If EZIOState.SetGroupBehavior > 0 Then
                        ' this is the side effect of a set operation
                        Select Case CommStatus.LastPeekAddress
                            Case 26

                                ' Read-modify-write of one bit at address 26: group s owns bit
                                ' s-1, which is set when IOx is checked and cleared otherwise, and
                                ' the other seven bits stay as read. For example, cmd2 = 0Ah with
                                ' s = 3 gives 0Eh when checked and 0Ah when unchecked. An s
                                ' outside 1 to 8 writes the byte back unchanged.
                                Select Case EZIOState.SetGroupBehavior
                                    Case 1
                                        If Me.IOx.Checked = True Then
                                            cmd2 = cmd2 Or &H1
                                        Else
                                            cmd2 = cmd2 And &HFE
                                        End If
                                    Case 2
                                        If Me.IOx.Checked = True Then
                                            cmd2 = cmd2 Or &H2
                                        Else
                                            cmd2 = cmd2 And &HFD
                                        End If
                                    Case 3
                                        If Me.IOx.Checked = True Then
                                            cmd2 = cmd2 Or &H4
                                        Else
                                            cmd2 = cmd2 And &HFB
                                        End If
                                    Case 4
                                        If Me.IOx.Checked = True Then
                                            cmd2 = cmd2 Or &H8
                                        Else
                                            cmd2 = cmd2 And &HF7
                                        End If
                                    Case 5
                                        If Me.IOx.Checked = True Then
                                            cmd2 = cmd2 Or &H10
                                        Else
                                            cmd2 = cmd2 And &HEF
                                        End If
                                    Case 6
                                        If Me.IOx.Checked = True Then
                                            cmd2 = cmd2 Or &H20
                                        Else
                                            cmd2 = cmd2 And &HDF
                                        End If
                                    Case 7
                                        If Me.IOx.Checked = True Then
                                            cmd2 = cmd2 Or &H40
                                        Else
                                            cmd2 = cmd2 And &HBF
                                        End If

                                    Case 8
                                        If Me.IOx.Checked = True Then
                                            cmd2 = cmd2 Or &H80
                                        Else
                                            cmd2 = cmd2 And &H7F
                                        End If


                                End Select
                                ' The cmd1 41 handler uses LastPokeAddress to tell which write was
                                ' acknowledged, so it is set before the write goes out.
                                CommStatus.LastPokeAddress = CommStatus.LastPeekAddress
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, cmd2, "", 3)
                                CommStatus.GetSetStep = 1


                            ' Address 29 gets the same read-modify-write, but the bit is chosen by
                            ' EZIOState.Override and driven by the TimerOverrides checkbox, not by
                            ' the group number.
                            Case 29

                                Select Case EZIOState.Override
                                    Case 1
                                        If Me.TimerOverrides.Checked = True Then
                                            cmd2 = cmd2 Or &H1
                                        Else
                                            cmd2 = cmd2 And &HFE
                                        End If
                                    Case 2
                                        If Me.TimerOverrides.Checked = True Then
                                            cmd2 = cmd2 Or &H2
                                        Else
                                            cmd2 = cmd2 And &HFD
                                        End If
                                    Case 3
                                        If Me.TimerOverrides.Checked = True Then
                                            cmd2 = cmd2 Or &H4
                                        Else
                                            cmd2 = cmd2 And &HFB
                                        End If
                                    Case 4
                                        If Me.TimerOverrides.Checked = True Then
                                            cmd2 = cmd2 Or &H8
                                        Else
                                            cmd2 = cmd2 And &HF7
                                        End If
                                    Case 5
                                        If Me.TimerOverrides.Checked = True Then
                                            cmd2 = cmd2 Or &H10
                                        Else
                                            cmd2 = cmd2 And &HEF
                                        End If
                                    Case 6
                                        If Me.TimerOverrides.Checked = True Then
                                            cmd2 = cmd2 Or &H20
                                        Else
                                            cmd2 = cmd2 And &HDF
                                        End If
                                    Case 7
                                        If Me.TimerOverrides.Checked = True Then
                                            cmd2 = cmd2 Or &H40
                                        Else
                                            cmd2 = cmd2 And &HBF
                                        End If


                                    Case 8
                                        If Me.TimerOverrides.Checked = True Then
                                            cmd2 = cmd2 Or &H80
                                        Else
                                            cmd2 = cmd2 And &H7F
                                        End If
                                End Select

                                CommStatus.LastPokeAddress = CommStatus.LastPeekAddress
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, cmd2, "", 3)
                                ' GetSetStep becomes 2 here and stays 2 after the 88-range write.
                                ' That value is what sends the cmd1 41 handler on to address
                                ' 64+(s-1).
                                CommStatus.GetSetStep = 2

                            Case Is >= 88 ' this is the delay and sweet address
                                CommStatus.LastPokeAddress = CommStatus.LastPeekAddress
                                ' From here on, bytes are overwritten, not merged: the value read
                                ' in cmd2 is ignored and the control's value is sent as the new
                                ' byte.
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, InpTmr.Value, "", 3)
                                CommStatus.GetSetStep = 2


                            Case Is >= 64

                                CommStatus.LastPokeAddress = CommStatus.LastPeekAddress
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, ALGIn.Value, "", 3)
                                ' The step goes from 2 to 3, which makes the next 41 reply request
                                ' the four-byte block at 32+(s-1)*4.
                                CommStatus.GetSetStep = CommStatus.GetSetStep + 1


                            ' Addresses below 64 other than 26 and 29 belong to the four-byte
                            ' block. The byte just read is ignored. The step counter picks which
                            ' control is written: 4 to 7 map to HCmd1In, HCmd2In, LCmd1In and
                            ' LCmd2In, in address order.
                            Case Else
                                ' The cmd1 41 handler decides these steps by GetSetStep, not by
                                ' this address, so the value here only has to differ from 26 and
                                ' 29.
                                CommStatus.LastPokeAddress = CommStatus.LastPokeAddress + 1
                                CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                UpdateProgress(CommStatus.TotalProgress)

                                CommStatus.GetSetStep = CommStatus.GetSetStep + 1
                                ' GetSetStep arrives as 3 for the first of the four bytes, so
                                ' after the increment the values 4 to 7 pick what to write. A step
                                ' outside that range sends nothing, and no further reply is
                                ' requested.
                                Select Case CommStatus.GetSetStep

                                    Case 4
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, HCmd1In.Value, "", 3)
                                    Case 5
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, HCmd2In.Value, "", 3)
                                    Case 6
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, LCmd1In.Value, "", 3)
                                    Case 7
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, LCmd2In.Value, "", 3)

                                End Select
                        End Select
                    Else
                        ' Timer write: each address from 0 to 7 is read first, and the reply
                        ' triggers a write of the matching OutTimer control to that address; the
                        ' read value is discarded. Progress rises from 12 to 100 across the eight
                        ' timers.
                        If EZIOState.SetOutTimes Then
                            Select Case CommStatus.LastPeekAddress
                                Case 0
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, OutTimer1.Value, "", 3)
                                    CommStatus.LastPokeAddress = 0
                                    UpdateProgress(12)
                                Case 1
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, OutTimer2.Value, "", 3)
                                    CommStatus.LastPokeAddress = 1
                                    UpdateProgress(24)
                                Case 2
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, OutTimer3.Value, "", 3)
                                    CommStatus.LastPokeAddress = 2
                                    UpdateProgress(36)
                                Case 3
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, OutTimer4.Value, "", 3)
                                    CommStatus.LastPokeAddress = 3
                                    UpdateProgress(48)
                                Case 4
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, OutTimer5.Value, "", 3)
                                    CommStatus.LastPokeAddress = 4
                                    UpdateProgress(60)
                                Case 5
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, OutTimer6.Value, "", 3)
                                    CommStatus.LastPokeAddress = 5
                                    UpdateProgress(72)
                                Case 6
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, OutTimer7.Value, "", 3)
                                    CommStatus.LastPokeAddress = 6
                                    UpdateProgress(88)
                                Case 7
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, OutTimer8.Value, "", 3)
                                    CommStatus.LastPokeAddress = 7
                                    UpdateProgress(100)

                            End Select

                        Else
                            ' Every remaining 43 reply is dispatched on LastPeekAddress alone, so
                            ' each address may belong to only one read sequence. Addresses 0 to 7
                            ' are treated as timer reads whether or not GetOutTimes is set.
                            Select Case CommStatus.LastPeekAddress
                                ' Timer read: each reply stores one timer and requests the next
                                ' address. The device type decides whether the sequence stops
                                ' after timer 1 or after timer 7.
                                Case 0
                                    UpdateTimer(cmd2)
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 1, "", 3)
                                    CommStatus.LastPeekAddress = 1
                                    UpdateProgress(12)
                                Case 1
                                    ' On the 2x4 only timers 0 and 1 are read, and the
                                    ' sequence ends here.
                                    If EZIOState.SelectedDevice = EZIODevices.EZIO2X4 Then
                                        UpdateTimer(cmd2)
                                        UpdateProgress(0)
                                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                        EZIOState.GetOutTimes = False
                                    Else
                                        UpdateTimer(cmd2)
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 2, "", 3)
                                        CommStatus.LastPeekAddress = 2
                                        UpdateProgress(24)
                                    End If
                                Case 2
                                    UpdateTimer(cmd2)
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 3, "", 3)
                                    CommStatus.LastPeekAddress = 3
                                    UpdateProgress(36)
                                Case 3
                                    UpdateTimer(cmd2)
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 4, "", 3)
                                    CommStatus.LastPeekAddress = 4
                                    UpdateProgress(48)
                                Case 4
                                    UpdateTimer(cmd2)
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 5, "", 3)
                                    CommStatus.LastPeekAddress = 5
                                    UpdateProgress(60)
                                Case 5
                                    UpdateTimer(cmd2)
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 6, "", 3)
                                    CommStatus.LastPeekAddress = 6
                                    UpdateProgress(72)
                                Case 6
                                    UpdateTimer(cmd2)
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 7, "", 3)
                                    CommStatus.LastPeekAddress = 7
                                    UpdateProgress(88)
                                ' Last timer: progress is reset and GetOutTimes is cleared, so a
                                ' later 40 reply does not restart the read.
                                Case 7
                                    UpdateTimer(cmd2)
                                    UpdateProgress(0)
                                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                    EZIOState.GetOutTimes = False
                                Case 72
                                    ' Hex prints cmd2 without leading zeros, so cmd2 = 18 shows as
                                    ' "Connected v12".
                                    UpdateEZIOFirmware("Connected v" & Hex(cmd2))
                                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                Case 74
                                    EZIOState.EZIOOutputPort = cmd2
                                    UpdateOutput(EZIOState.EZIOOutputPort)

                                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                ' A two-byte value is read high byte first: address 77 gives the
                                ' high byte, which is shifted into ADRaw, then address 76 gives
                                ' the low byte, which is added to it. For cmd2 = 3 and then E8h,
                                ' the result is 768 + 232 = 1000. For cmd2 in 0 to 255 both the
                                ' shift and the sum stay within UShort.
                                Case 77
                                    EZIOState.ADRaw = CUShort((cmd2 * &H100))
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 76, "", 3)
                                    CommStatus.LastPeekAddress = 76
                                Case 76
                                    UpdateAD(CUShort(EZIOState.ADRaw + cmd2))
                                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                ' A second two-byte value is read the same way, from 79 and then
                                ' 78, into ADRaw1.
                                Case 79
                                    EZIOState.ADRaw1 = CUShort((cmd2 * &H100))
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 78, "", 3)
                                    CommStatus.LastPeekAddress = 78
                                Case 78
                                    UpdateAD1(CUShort(EZIOState.ADRaw1 + cmd2))
                                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")

                                ' Alarm addresses serve both reading and writing. With WriteAlarm
                                ' = 1, each read reply is answered by writing the control's value
                                ' to the same address, and the cmd1 41 handler then reads the next
                                ' address; otherwise the byte is shown and the next address is
                                ' read directly. Addresses 10 and 11 hold single-byte values.
                                Case 10
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 10

                                        ' Only the low byte of the control's value is sent; And
                                        ' &HFF drops anything above 255.
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, Convert.ToInt64(LHInputAlarm.Value) And &HFF, "", 3)
                                    Else
                                        UpdateLHInputAlarm(cmd2)
                                        CommStatus.LastPeekAddress = 11
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 11, "", 3)
                                    End If
                                Case 11
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 11

                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, Convert.ToInt64(HLInputAlarm.Value) And &HFF, "", 3)
                                    Else
                                        UpdateHLInputAlarm(cmd2)
                                        UpdateProgress(0)
                                        CommStatus.LastPeekAddress = 0
                                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                    End If

                                ' Addresses 18 to 21 hold two 16-bit values, low byte first: 18
                                ' and 19 for the LH alarm, 20 and 21 for the HL alarm. When
                                ' reading, the low byte waits in HoldByte until the high byte
                                ' arrives.
                                Case 18
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 18

                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, Convert.ToInt64(LHInputAlarm.Value) And &HFF, "", 3)
                                    Else
                                        EZIOState.HoldByte = cmd2
                                        CommStatus.LastPeekAddress = 19
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 19, "", 3)
                                    End If
                                Case 19
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 19

                                        ' High byte of the LH value: masking with FF00h leaves a
                                        ' multiple of 256, so the / division is exact before the
                                        ' Integer conversion. For a value of 4660 (1234h), address
                                        ' 18 gets 34h and address 19 gets 12h.
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, CType(((Convert.ToInt64(LHInputAlarm.Value) And &HFF00) / &H100), Integer), "", 3)
                                    Else
                                        ' Rebuilds the 16-bit value from this high byte and the
                                        ' low byte stored from address 18, so 34h then 12h gives
                                        ' 1234h = 4660. HoldByte must not change between the two
                                        ' replies.
                                        UpdateLHInputAlarm((cmd2 And &HFF) * &H100 + EZIOState.HoldByte)
                                        CommStatus.LastPeekAddress = 20
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 20, "", 3)
                                    End If
                                Case 20
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 20

                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, Convert.ToInt64(HLInputAlarm.Value) And &HFF, "", 3)
                                    Else
                                        EZIOState.HoldByte = cmd2
                                        CommStatus.LastPeekAddress = 21
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 21, "", 3)
                                    End If

                                ' Last byte of this block: in read mode the sequence ends here,
                                ' and in write mode it ends when the write to 21 is acknowledged.
                                Case 21
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 21

                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, CType(((Convert.ToInt64(HLInputAlarm.Value) And &HFF00) / &H100), Integer), "", 3)
                                    Else
                                        UpdateHLInputAlarm((cmd2 And &HFF) * &H100 + EZIOState.HoldByte)
                                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                        UpdateProgress(0)
                                        CommStatus.LastPeekAddress = 0

                                    End If

                                ' Addresses 22 to 25 repeat the layout of 18 to 21 and fill the
                                ' same LH and HL controls.
                                Case 22
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 22

                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, Convert.ToInt64(LHInputAlarm.Value) And &HFF, "", 3)
                                    Else
                                        EZIOState.HoldByte = cmd2
                                        CommStatus.LastPeekAddress = 23
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 23, "", 3)
                                    End If
                                Case 23
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 23

                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, CType(((Convert.ToInt64(LHInputAlarm.Value) And &HFF00) / &H100), Integer), "", 3)
                                    Else
                                        UpdateLHInputAlarm((cmd2 And &HFF) * &H100 + EZIOState.HoldByte)
                                        CommStatus.LastPeekAddress = 24
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 24, "", 3)
                                    End If
                                Case 24
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 24

                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, Convert.ToInt64(HLInputAlarm.Value) And &HFF, "", 3)
                                    Else

                                        EZIOState.HoldByte = cmd2
                                        CommStatus.LastPeekAddress = 25
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 25, "", 3)
                                    End If
                                Case 25
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                    If EZIOState.WriteAlarm = 1 Then
                                        CommStatus.LastPokeAddress = 25

                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 41, CType(((Convert.ToInt64(HLInputAlarm.Value) And &HFF00) / &H100), Integer), "", 3)
                                    Else
                                        UpdateHLInputAlarm((cmd2 And &HFF) * &H100 + EZIOState.HoldByte)
                                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                        UpdateProgress(0)
                                        CommStatus.LastPeekAddress = 0
                                    End If
                                    ' LastPeekAddress is reset in both modes, so in write mode it
                                    ' is already 0 when the acknowledgement for 25 arrives. That
                                    ' does not matter, because the cmd1 41 handler selects on
                                    ' LastPokeAddress.
                                    CommStatus.LastPeekAddress = 0
                            End Select

                        End If

                    End If
                End If
            ' Acknowledgement of a 41 write. In a group-behaviour write, the next read is chosen
            ' from LastPokeAddress for 26 and 29 and from GetSetStep after that; in every other
            ' case, LastPokeAddress alone says which write finished.
            Case 41 ' 29h
                If EZIOState.SetGroupBehavior > 0 Then
                    'set behavior

                    If CommStatus.LastPokeAddress = 26 Then
                        ' After bit 26 has been written, read 29 so that its bit can be merged as
                        ' well.
                        CommStatus.LastPeekAddress = 29

                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                        CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                        UpdateProgress(CommStatus.TotalProgress)

                    Else

                        ' next byte
                        If (CommStatus.LastPokeAddress = 29) Then
                            ' Address 88+(s-1): for s = 3 the reads go to 90, then 66, then 40 to
                            ' 43.
                            CommStatus.LastPeekAddress = 88 + EZIOState.SetGroupBehavior - 1
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                            CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                            UpdateProgress(CommStatus.TotalProgress)

                        Else

                            ' Step 2 means the 88-range byte has just been written; step 3 means
                            ' the 64-range byte has.
                            If CommStatus.GetSetStep = 2 Then
                                CommStatus.LastPeekAddress = 64 + EZIOState.SetGroupBehavior - 1
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                                CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                UpdateProgress(CommStatus.TotalProgress)

                            Else
                                If CommStatus.GetSetStep = 3 Then
                                    CommStatus.LastPeekAddress = 32 + (EZIOState.SetGroupBehavior - 1) * 4
                                    SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                                    CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                    UpdateProgress(CommStatus.TotalProgress)
                                Else
                                    ' Steps 4 to 6 move on to the next of the four bytes; step 7
                                    ' means the last of them, LCmd2In, has been written.
                                    If CommStatus.GetSetStep < 7 Then
                                        CommStatus.LastPeekAddress = CommStatus.LastPeekAddress + 1
                                        SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, CommStatus.LastPeekAddress, "", 3)
                                        CommStatus.TotalProgress = CommStatus.TotalProgress + CommStatus.ProgressStep
                                        UpdateProgress(CommStatus.TotalProgress)
                                    Else
                                        ' Clearing SetGroupBehavior ends the write, so any later
                                        ' 43 reply goes to the other branches.
                                        CommStatus.LastPokeAddress = 1

                                        EZIOState.SetGroupBehavior = 0
                                        CommStatus.GetSetStep = 0
                                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                        UpdateProgress(0)

                                    End If
                                End If

                            End If

                        End If
                    End If

                Else

                    ' Timer writes 0 to 7: each acknowledgement requests a read of the next
                    ' address, and that read's reply, handled under SetOutTimes above, sends the
                    ' next write.
                    Select Case CommStatus.LastPokeAddress
                        Case 0
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 1, "", 3)
                            CommStatus.LastPeekAddress = 1

                        Case 1
                            ' On the 2x4 only two timers are written. The sequence ends
                            ' after address 1, as it does after address 7 on the full path.
                            If EZIOState.SelectedDevice = EZIODevices.EZIO2X4 Then
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 79, 1, "", 3)
                                CommStatus.LastPokeAddress = 1
                                UpdateProgress(0)
                                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                EZIOState.SetOutTimes = False
                            Else
                                SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 2, "", 3)
                                CommStatus.LastPeekAddress = 2
                            End If
                        Case 2
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 3, "", 3)
                            CommStatus.LastPeekAddress = 3
                        Case 3
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 4, "", 3)
                            CommStatus.LastPeekAddress = 4
                        Case 4
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 5, "", 3)
                            CommStatus.LastPeekAddress = 5
                        Case 5
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 6, "", 3)
                            CommStatus.LastPeekAddress = 6
                        Case 6
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 7, "", 3)
                            CommStatus.LastPeekAddress = 7
                        ' After the last timer, command 79 is sent with argument 1 and SetOutTimes
                        ' is cleared; the 2x4 path above does the same after timer 1.
                        Case 7
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 79, 1, "", 3)
                            CommStatus.LastPokeAddress = 1

                            UpdateProgress(0)
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                            EZIOState.SetOutTimes = False
                        ' Alarm writes: an acknowledgement for 10, 18, 19, 20, 22, 23 or 24 reads
                        ' the next address so the 43 handler can write it. Addresses 11, 21 and 25
                        ' are the last of their blocks and end the write with WriteAlarm cleared.
                        Case 10
                            CommStatus.LastPeekAddress = 11
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 11, "", 3)
                        Case 11
                            EZIOState.WriteAlarm = 0
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                            UpdateProgress(0)
                            CommStatus.LastPeekAddress = 0
                        Case 18
                            CommStatus.LastPeekAddress = 19
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 19, "", 3)

                        Case 19
                            CommStatus.LastPeekAddress = 20
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 20, "", 3)

                        Case 20
                            CommStatus.LastPeekAddress = 21
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 21, "", 3)

                        Case 21
                            EZIOState.WriteAlarm = 0
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                            UpdateProgress(0)
                            CommStatus.LastPeekAddress = 0
                        Case 22
                            CommStatus.LastPeekAddress = 23
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 23, "", 3)
                        Case 23
                            CommStatus.LastPeekAddress = 24
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 24, "", 3)
                        Case 24
                            CommStatus.LastPeekAddress = 25
                            SendINSTEONWrapper(field_EZIOModuleID1.Text, 43, 25, "", 3)

                        Case 25
                            EZIOState.WriteAlarm = 0
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                            UpdateProgress(0)
                            CommStatus.LastPeekAddress = 0
                    End Select


                End If
        End Select
    End Sub
End Class
End Namespace
