' Replies from three devices, addressed through EZX10RFID, EZSnsRFID and EZUIRTID, are handled as
' reply-driven state machines. Each handler gets a reply's cmd1 and cmd2, reads its device's state
' object and CommStatus to find the step in progress, fills form controls and sends the next
' request through SendINSTEONWrapper. A cmd1 40 reply starts an operation with a 43 request for a
' start address. Each 43 reply carries a byte in cmd2 that is shown on the form or, while writing,
' answered by a 41 send of the form's value, and each 41 reply moves the chain on to the next
' address. CommStatus.LastPeekAddress and LastPokeAddress are shared by all three handlers, so a
' second operation started mid-chain would overwrite the address the first one is tracking.
Imports System.Threading.Timer
Imports System.IO.Ports
Imports System.Management
Imports System.Threading.Thread
Imports Microsoft.Win32
Imports Zenriren
Imports BelroVik.X10_Definitions


Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles a reply from the X10 RF receiver. cmd1 gives the reply kind (40, 43, 41 or 4F) and cmd2
    ''' carries the byte; fromID, flags and extendedData are not read here. Each reply sends the
    ''' next request, so an operation runs as a chain driven by the EZX10RFState flags and the
    ''' CommStatus addresses. It ends with DisableAllStateMachines, ResetX10RFState and a "ready"
    ''' message.
    ''' </summary>
    Sub ProcessEZX10RFInsteon(ByVal fromID As String, ByVal flags As Int16, ByVal cmd1 As Int16, ByVal cmd2 As Int16, ByVal extendedData As String)

        ' cmd1 picks the stage. A 40 reply sends the first request, a 43 reply carries a byte in
        ' cmd2, a 41 reply follows a value sent with 41, and &H4F ends a factory reset. The
        ' literals 40, 43 and 41 are decimal, while &H4F is hex.
        Select Case cmd1

            Case 40

                ' The flags are tested in this order, so if several are set, only the first one
                ' found is started. A firmware read requests address 2.
                If (EZX10RFState.GetFirmwareState = 1) Then
                    SendINSTEONWrapper(EZX10RFID.Text, 43, 2 , "", 3)
                    CommStatus.LastPeekAddress = 2
                    ' Clearing the flag keeps a later 40 reply from restarting the firmware read.
                    ' The answer is recognised by LastPeekAddress 2 in the final Else of Case 43.
                    EZX10RFState.GetFirmwareState = 0
                ElseIf (EZX10RFState.X10FilterRead > 0) Then
                    ' Filter index n occupies addresses 2+2n and 3+2n, and the read starts with
                    ' the even one; for n = 3 that is 8, then 9. Because the flag is tested with >
                    ' 0, index 0 can never be requested, so the lowest pair is 4 and 5.
                    SendINSTEONWrapper(EZX10RFID.Text, 43, 2 + (EZX10RFState.X10FilterRead * 2) , "", 3)
                    CommStatus.LastPeekAddress = 2 + (EZX10RFState.X10FilterRead * 2)
                ElseIf (EZX10RFState.X10FilterWrite > 0) Then
                    ' A filter write first requests the same even address. The 43 reply to it
                    ' triggers the 41 send of the first filter byte.
                    SendINSTEONWrapper(EZX10RFID.Text, 43, 2 + (EZX10RFState.X10FilterWrite * 2) , "", 3)
                    CommStatus.LastPeekAddress = 2 + (EZX10RFState.X10FilterWrite * 2)
                ElseIf (EZX10RFState.GetLastUnitActivated = True) Then
                    ' Address 0 holds the value shown by SetLastUnit. Clearing the flag lets its
                    ' 43 reply fall through to the LastPeekAddress Select, since no read or write
                    ' flag is set.
                    SendINSTEONWrapper(EZX10RFID.Text, 43, 0 , "", 3)
                    CommStatus.LastPeekAddress = 0
                    EZX10RFState.GetLastUnitActivated = false    
                 ElseIf (EZX10RFState.ReadCodes > 0) Then
                    UpdateProgress(0)
                    ' ReadCodes is both the in-progress flag and the address of the record's next
                    ' byte, so a record at address 0 cannot be read. The request goes to ReadCodes
                    ' itself while LastPeekAddress is set two higher. The read chain in Case 43
                    ' steps by CodeStep, not by LastPeekAddress.
                    SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.ReadCodes , "", 3)
                    CommStatus.LastPeekAddress = 2 + EZX10RFState.ReadCodes
                ElseIf (EZX10RFState.WriteCodes > 0) Then
                    UpdateProgress(0)
                    ' A write also begins with a 43 request at the record's first address. The
                    ' reply's byte is not used; it only triggers the 41 send of the form's value
                    ' for the current CodeStep.
                    SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.WriteCodes , "", 3)
                    CommStatus.LastPeekAddress = 2 + EZX10RFState.WriteCodes

                End If

            Case 43

                ' A filter write alternates 43 and 41. The parity of LastPeekAddress picks which
                ' filter byte to send. LastPeekAddress is then cleared while LastPokeAddress keeps
                ' the address, so Case 41 knows which half was written.
                If (EZX10RFState.X10FilterWrite > 0) Then
                    If (CommStatus.LastPeekAddress Mod 2 = 0) Then
                        ' insteon does not store bytes into little endian order so swap bytes here before send
                        SendINSTEONWrapper(EZX10RFID.Text, 41, GetX10Filter(0), "", 3)
                        CommStatus.LastPokeAddress = CommStatus.LastPeekAddress
                        CommStatus.LastPeekAddress = 0
                    Else
                        ' An odd address means the second byte, GetX10Filter(1). Its 41 reply,
                        ' with an odd LastPokeAddress, ends the write.
                        SendINSTEONWrapper(EZX10RFID.Text, 41, GetX10Filter(1), "", 3)
                        CommStatus.LastPokeAddress = CommStatus.LastPeekAddress
                        CommStatus.LastPeekAddress = 0
                    End If
                ElseIf (EZX10RFState.X10FilterRead > 0) Then ' were reading the input filter
                    If (CommStatus.LastPeekAddress Mod 2 = 0) Then  ' Evens are LSB - 1st Byte
                        ' The first byte is stored in slot 0, then the odd partner address is
                        ' requested; for index 3 the chain reads 8, then 9.
                        SetX10Filter(cmd2, 0)
                        SendINSTEONWrapper(EZX10RFID.Text, 43, 2 + (EZX10RFState.X10FilterRead * 2) + 1, "", 3)
                        CommStatus.LastPeekAddress = 2 + (EZX10RFState.X10FilterRead * 2) + 1
                    Else
                        ' The odd address completes the pair, so the read ends here with slot 1
                        ' filled.
                        SetX10Filter(cmd2, 1)
                        DisableAllStateMachines()
                        ResetX10RFState()
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End If

                ElseIf (EZX10RFState.ReadCodes > 0) Then
                    ' Record layout as read here: 0 control, 1 house/unit, 2 skipped, 3 group, 4
                    ' to 7 the on and off commands. CodeStep names the field and ReadCodes the
                    ' address. Both always advance by the same amount, so ReadCodes minus CodeStep
                    ' stays the record's start address.
                    Select Case EZX10RFState.CodeStep
                        Case 0      ' control code
                            UpdateProgress(12)
                            ' Both counters advance before the send below, so the request targets
                            ' the next byte of the record.
                            EZX10RFState.ReadCodes += 1
                            EZX10RFState.CodeStep += 1
                            ' Bit 7 (128) drives CodeInUse and bit 6 (64) drives CodeLink. Bit 5
                            ' is not read by any branch.
                            If ((cmd2 And 128) = 128) Then
                                SetCheck(CodeInUse, True)
                            Else
                                SetCheck(CodeInUse, False)
                            End If
                            If ((cmd2 And 64) = 64) Then
                                SetCheck(CodeLink, True)
                            Else
                                SetCheck(CodeLink, False)
                            End If

                            ' The low five bits count half-units. A control byte of &HC7 has 7 in
                            ' those bits, giving a timer of 3.5, and has bits 7 and 6 set, so both
                            ' boxes are checked.
                            SetValueDouble(CodeTimer, CDbl(cmd2 And 31) * 0.5)

                            SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.ReadCodes, "", 3)

                        Case 1      ' House Unit 
                            UpdateProgress(24)

                            ' The high nibble is the house and the low nibble the unit, so &H5A
                            ' gives house 5 and unit 10. Masking with &HF0 makes the division by
                            ' 16 exact, so CShort does no rounding.
                            SetHouse(CShort((cmd2 And &HF0) / 16))
                            SetUnit(cmd2 And &HF)
                            ' Stepping by two skips CodeStep 2 and its address, which this record
                            ' never reads. Case 41 skips it the same way when writing.
                            EZX10RFState.CodeStep += 2
                            EZX10RFState.ReadCodes += 2
                            SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.ReadCodes, "", 3)

                        Case 3      ' Group
                            UpdateProgress(48)
                            SetValue(CodeGroup, cmd2)
                            EZX10RFState.CodeStep += 1
                            EZX10RFState.ReadCodes += 1
                            SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.ReadCodes, "", 3)

                        Case 4      ' On CMD1
                            UpdateProgress(60)
                            SetValue(CodeOnCmd1, cmd2)
                            EZX10RFState.CodeStep += 1
                            EZX10RFState.ReadCodes += 1
                            SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.ReadCodes, "", 3)

                        Case 5      ' On CMD2
                            UpdateProgress(72)
                            SetValue(CodeOnCmd2, cmd2)
                            EZX10RFState.CodeStep += 1
                            EZX10RFState.ReadCodes += 1
                            SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.ReadCodes, "", 3)

                        Case 6      ' Off CMD1
                            UpdateProgress(84)
                            SetValue(CodeOffCmd1, cmd2)
                            EZX10RFState.CodeStep += 1
                            EZX10RFState.ReadCodes += 1
                            SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.ReadCodes, "", 3)

                        Case 7      ' Off CMD2
                            UpdateProgress(0)
                            SetValue(CodeOffCmd2, cmd2)

                            ResetX10RFState()
                            DisableAllStateMachines()
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End Select

                ElseIf (EZX10RFState.WriteCodes > 0) Then
                        Select Case EZX10RFState.CodeStep
                            Case 0      ' control code
                                ' The control byte is rebuilt from the form as the inverse of the
                                ' read. In use sets &H80, link sets &H40, and the timer is doubled
                                ' into the low bits: with both boxes on, 3.5 gives 7 and &HC7 is
                                ' sent. A timer of 0 to 15.5 keeps the doubled value inside the
                                ' five bits the read decodes.
                                Dim tempWriteCodes As Int16 = 0
                                UpdateProgress(12)
                                If (CodeInUse.Checked = True) Then
                                    tempWriteCodes = (tempWriteCodes Or &H80)
                                End If
                                If (CodeLink.Checked = True) Then
                                    tempWriteCodes = (tempWriteCodes Or &H40)
                                End If
                                tempWriteCodes = (tempWriteCodes Or CLng(CodeTimer.Value * 2))
                                SendINSTEONWrapper(EZX10RFID.Text, 41, tempWriteCodes, "", 3)

                            Case 1      ' House Unit 
                                UpdateProgress(24)
                                ' The call comes first because the byte sent is read from
                                ' EZX10RFState.GlobalRetval right after it.
                                GetHouseUnit()
                                SendINSTEONWrapper(EZX10RFID.Text, 41, EZX10RFState.GlobalRetval, "", 3)

                            Case 3      ' Group
                                UpdateProgress(48)
                                SendINSTEONWrapper(EZX10RFID.Text, 41, CodeGroup.Value, "", 3)

                            Case 4      ' On CMD1
                                UpdateProgress(60)
                                SendINSTEONWrapper(EZX10RFID.Text, 41, CodeOnCmd1.Value, "", 3)

                            Case 5      ' On CMD2
                                UpdateProgress(72)
                                SendINSTEONWrapper(EZX10RFID.Text, 41, CodeOnCmd2.Value, "", 3)

                            Case 6      ' Off CMD1
                                UpdateProgress(84)
                                SendINSTEONWrapper(EZX10RFID.Text, 41, CodeOffCmd1.Value, "", 3)

                            Case 7      ' Off CMD2
                                UpdateProgress(0)

                                SendINSTEONWrapper(EZX10RFID.Text, 41, CodeOffCmd2.Value, "", 3)
                                ' "ready" appears as soon as the last value is sent. The state is
                                ' reset only when that send's 41 reply arrives in Case 41.
                                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                        End Select

                Else
                    ' This is reached only when no filter, read or write flag is active, so the
                    ' reply is identified by the address that was requested: 0 for the last unit,
                    ' 2 for firmware. Any other address is ignored.
                    Select Case CommStatus.LastPeekAddress
                        Case 0  ' get lastunit activated
                            SetLastUnit(cmd2)
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                            DisableAllStateMachines()
                            ResetX10RFState()
                        Case 2  ' firmware version
                            ' Hex shows the version in hexadecimal, so cmd2 = 18 displays
                            ' "Connected v12".
                            SetText(EZX10RFMsg, EZX10RFMsg, "Connected v" + Hex(cmd2))
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                            DisableAllStateMachines()
                            ResetX10RFState()
                    End Select


                End If

            Case 41

                If (EZX10RFState.X10FilterWrite > 0) Then
                    If (CommStatus.LastPokeAddress Mod 2 = 0) Then  '  just poked in LSB  - 1st byte
                        ' After the first byte is written, the odd partner address is requested
                        ' and LastPokeAddress is cleared. The 43 reply then sends the second byte,
                        ' and the next 41 reply, with an odd poke address, ends the write.
                        SendINSTEONWrapper(EZX10RFID.Text, 43, 2 + (EZX10RFState.X10FilterWrite * 2) + 1, "", 3)
                        CommStatus.LastPeekAddress = 2 + (EZX10RFState.X10FilterWrite * 2) + 1
                        CommStatus.LastPokeAddress = 0
                    Else
                        DisableAllStateMachines()
                        ResetX10RFState()
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End If
                ElseIf (EZX10RFState.WriteCodes > 0) Then
                    ' Each 41 reply confirms one field, so both counters move to the next field
                    ' and a 43 request at that address starts its round. From step 1 they jump by
                    ' two, matching the read side's skip of step 2.
                    If (EZX10RFState.CodeStep = 1) Then
                        EZX10RFState.CodeStep += 2
                        EZX10RFState.WriteCodes += 2
                        SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.WriteCodes, "", 3)
                    ElseIf (EZX10RFState.CodeStep < 7) Then
                        EZX10RFState.CodeStep += 1
                        EZX10RFState.WriteCodes += 1
                        SendINSTEONWrapper(EZX10RFID.Text, 43, EZX10RFState.WriteCodes, "", 3)
                    Else
                        ResetX10RFState()
                        DisableAllStateMachines()
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End If
                End If

            ' A 4F reply acknowledges the factory reset.
            Case &H4F

                ' A 4F reply with no factory reset pending changes nothing.
                If (EZX10RFState.FactoryReset = 1) Then
                    ResetX10RFState()
                    DisableAllStateMachines()
                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                End If

        End Select

    End Sub

    ''' <summary>
    ''' This runs the same reply chains as the X10 handler for the device addressed through
    ''' EZSnsRFID, tracking progress in EZSnsRFState. Here the record keeps a 12-bit RF code in
    ''' steps 1 and 2, and a last-code read spans addresses 0 and 1. fromID, flags and extendedData
    ''' are not read.
    ''' </summary>
    Sub ProcessEZSnsRFInsteon(ByVal fromID As String, ByVal flags As Int16, ByVal cmd1 As Int16, ByVal cmd2 As Int16, ByVal extendedData As String)
        Select Case cmd1

            Case 40

                If (EZSnsRFState.GetFirmwareState = 1) Then
                    SendINSTEONWrapper(EZSnsRFID.Text, 43, 2 , "", 3)
                    CommStatus.LastPeekAddress = 2
                    EZSnsRFState.GetFirmwareState = 0
                ElseIf (EZSnsRFState.GetLastUnitActivated = True) Then
                    ' Address 0 is requested first. The 43 reply for it, handled by the
                    ' LastPeekAddress Select, requests address 1 to complete the code.
                    SendINSTEONWrapper(EZSnsRFID.Text, 43, 0 , "", 3)
                    CommStatus.LastPeekAddress = 0
                ElseIf (EZSnsRFState.ReadCodes > 0) Then
                    UpdateProgress(0)
                    ' As in the X10 handler, the request goes to ReadCodes while LastPeekAddress
                    ' is set two higher; the read chain follows CodeStep.
                    SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.ReadCodes , "", 3)
                    CommStatus.LastPeekAddress = 2 + EZSnsRFState.ReadCodes
                ElseIf (EZSnsRFState.WriteCodes > 0) Then
                    UpdateProgress(0)
                    SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.WriteCodes , "", 3)
                    CommStatus.LastPeekAddress = 2 + EZSnsRFState.WriteCodes

                End If

            Case 43
                If (EZSnsRFState.ReadCodes > 0) Then
                    ' This record has no skipped step: 0 control, 1 and 2 the RF code, 3 group, 4
                    ' to 7 commands. CodeStep and ReadCodes advance together by one.
                    Select Case EZSnsRFState.CodeStep
                        Case 0      ' control code
                            UpdateProgress(12)
                            EZSnsRFState.ReadCodes += 1
                            EZSnsRFState.CodeStep += 1
                            If ((cmd2 And 128) = 128) Then
                                SetCheck(EZSnsRFInUse, True)
                            Else
                                SetCheck(EZSnsRFInUse, False)
                            End If
                            If ((cmd2 And 64) = 64) Then
                                SetCheck(EZSnsRFLinked, True)
                            Else
                                SetCheck(EZSnsRFLinked, False)
                            End If
                            ' Same control-byte decoding as the X10 record: bit 7 in use, bit 6
                            ' linked, low five bits the timer in half-units.
                            SetValueDouble(EZSnsRFTimer, CDbl(cmd2 And 31) * 0.5)
                            SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.ReadCodes, "", 3)
                        Case 1      ' RF Code
                            UpdateProgress(24)
                            ' The low byte of the RF code waits in GlobalRetval until the next
                            ' byte arrives.
                            EZSnsRFState.GlobalRetval = cmd2
                            EZSnsRFState.CodeStep += 1
                            EZSnsRFState.ReadCodes += 1
                            SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.ReadCodes, "", 3)
                        Case 2      ' combine RF code
                            UpdateProgress(36)

                            ' Only the low nibble of this byte counts, giving a 12-bit code. &HCD
                            ' followed by &HAB gives &HCD + &HB*256 = &HBCD (3021).
                            SetValue(EZSnsRFRFCode, EZSnsRFState.GlobalRetval + ((cmd2 And &HF) * 256))
                            EZSnsRFState.CodeStep += 1
                            EZSnsRFState.ReadCodes += 1
                            SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.ReadCodes, "", 3)
                        Case 3      ' Group
                            UpdateProgress(48)
                            SetValue(EZSnsRFGroup, cmd2)
                            EZSnsRFState.CodeStep += 1
                            EZSnsRFState.ReadCodes += 1
                            SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.ReadCodes, "", 3)
                        Case 4      ' On CMD1
                            UpdateProgress(60)
                            SetValue(EZSnsRFOnCmd1, cmd2)
                            EZSnsRFState.CodeStep += 1
                            EZSnsRFState.ReadCodes += 1
                            SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.ReadCodes, "", 3)
                        Case 5      ' On CMD2
                            UpdateProgress(72)
                            SetValue(EZSnsRFOnCmd2, cmd2)
                            EZSnsRFState.CodeStep += 1
                            EZSnsRFState.ReadCodes += 1
                            SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.ReadCodes, "", 3)
                        Case 6      ' Off CMD1
                            UpdateProgress(84)
                            SetValue(EZSnsRFOffCmd1, cmd2)
                            EZSnsRFState.CodeStep += 1
                            EZSnsRFState.ReadCodes += 1
                            SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.ReadCodes, "", 3)
                        Case 7      ' Off CMD2
                            UpdateProgress(0)
                            SetValue(EZSnsRFOffCmd2, cmd2)
                            ResetSnsRFState()
                            DisableAllStateMachines()
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End Select
                    ' Exit Sub keeps a read reply from also falling into the LastPeekAddress
                    ' Select below, which would act on whatever address was last recorded.
                    Exit Sub
                End If

                If (EZSnsRFState.WriteCodes > 0) Then
                    Select Case EZSnsRFState.CodeStep
                        Case 0      ' control code
                            ' The control byte is built the same way as the X10 one: in use &H80,
                            ' linked &H40, timer doubled into the low bits.
                            Dim tempWriteCodes As Int16 = 0
                            UpdateProgress(12)
                            If (EZSnsRFInUse.Checked = True) Then
                                tempWriteCodes = (tempWriteCodes Or &H80)
                            End If
                            If (EZSnsRFLinked.Checked = True) Then
                                tempWriteCodes = (tempWriteCodes Or &H40)
                            End If
                            tempWriteCodes = (tempWriteCodes Or CLng(EZSnsRFTimer.Value * 2))
                            SendINSTEONWrapper(EZSnsRFID.Text, 41, tempWriteCodes, "", 3)
                        Case 1      ' RF Code LSB
                            UpdateProgress(24)
                            ' The RF code is split back into the two bytes the read combines, so
                            ' 3021 (&HBCD) sends &HCD here and 11 in step 2. Masking with &HF00
                            ' makes that division by 256 exact.
                            SendINSTEONWrapper(EZSnsRFID.Text, 41, CShort(CLng(EZSnsRFRFCode.Value) And &HFF), "", 3)
                        Case 2      ' RF Code MSB
                            UpdateProgress(24)
                            SendINSTEONWrapper(EZSnsRFID.Text, 41, CShort((CLng(EZSnsRFRFCode.Value) And &HF00) / 256), "", 3)
                        Case 3      ' Group
                            UpdateProgress(48)
                            SendINSTEONWrapper(EZSnsRFID.Text, 41, EZSnsRFGroup.Value, "", 3)
                        Case 4      ' On CMD1
                            UpdateProgress(60)
                            SendINSTEONWrapper(EZSnsRFID.Text, 41, EZSnsRFOnCmd1.Value, "", 3)
                        Case 5      ' On CMD2
                            UpdateProgress(72)
                            SendINSTEONWrapper(EZSnsRFID.Text, 41, EZSnsRFOnCmd2.Value, "", 3)
                        Case 6      ' Off CMD1
                            UpdateProgress(84)
                            SendINSTEONWrapper(EZSnsRFID.Text, 41, EZSnsRFOffCmd1.Value, "", 3)
                        Case 7      ' Off CMD2
                            UpdateProgress(0)
                            SendINSTEONWrapper(EZSnsRFID.Text, 41, EZSnsRFOffCmd2.Value, "", 3)
                            ' "ready" shows once the last value is sent; the reset waits for its
                            ' 41 reply.
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End Select
                    ' This exit likewise keeps a write reply out of the address Select below.
                    Exit Sub
                End If

                ' With no read or write active, address 0's byte is parked in GlobalRetval and
                ' added unshifted to 256 times the low nibble of address 1's byte. For example,
                ' &H34 then &H12 displays "234".
                Select Case CommStatus.LastPeekAddress
                    Case 0  ' MSB
                        EZSnsRFState.GlobalRetval = cmd2
                        SendINSTEONWrapper(EZSnsRFID.Text, 43, 1, "", 3)
                        CommStatus.LastPeekAddress = 1
                    Case 1  ' LSB
                        SetText(Label_LastRFCode, Label_LastRFCode, Hex(EZSnsRFState.GlobalRetval + ((cmd2 And &HF) * 256)))
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                        DisableAllStateMachines()
                        ResetSnsRFState()
                    Case 2  ' firmware version
                        SetText(Label_EZSnsRFConnect, Label_EZSnsRFConnect, "Connected v" + Hex(cmd2))
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                        DisableAllStateMachines()
                        ResetSnsRFState()
                End Select

            Case 41

                ' All eight fields are written in order with no skip, so each 41 reply advances by
                ' one until step 7 ends the write.
                If (EZSnsRFState.WriteCodes > 0) Then
                    If (EZSnsRFState.CodeStep < 7) Then
                        EZSnsRFState.CodeStep += 1
                        EZSnsRFState.WriteCodes += 1
                        SendINSTEONWrapper(EZSnsRFID.Text, 43, EZSnsRFState.WriteCodes, "", 3)
                    Else
                        ResetSnsRFState()
                        DisableAllStateMachines()
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End If
                End If

            ' A 4F reply acknowledges the factory reset.
            Case &H4F

                ' Without a pending factory reset, a 4F reply is ignored.
                If (EZSnsRFState.FactoryReset = 1) Then
                    ResetSnsRFState()
                    DisableAllStateMachines()
                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                End If

        End Select
    End Sub

    ''' <summary>
    ''' This runs the reply chains for the device addressed through EZUIRTID, tracking progress in
    ''' EZUIRTState. It handles a six-byte record (steps 0 to 5), a house code at address 4, and a
    ''' last-code read that walks addresses 0, 1 and 5. fromID, flags and extendedData are not read.
    ''' </summary>
    Sub ProcessEZUIRTInsteon(ByVal fromID As String, ByVal flags As Int16, ByVal cmd1 As Int16, ByVal cmd2 As Int16, ByVal extendedData As String)
        Select Case cmd1

            Case 40

                If (EZUIRTState.GetFirmwareState = 1) Then  ' get firmware version to show we are connected.
                    SendINSTEONWrapper(EZUIRTID.Text, 43, 2, "", 3)
                    CommStatus.LastPeekAddress = 2
                    EZUIRTState.GetFirmwareState = 0
                ElseIf (EZUIRTState.GetLastCodeActivated = True) Then
                    SendINSTEONWrapper(EZUIRTID.Text, 43, 0, "", 3)
                    CommStatus.LastPeekAddress = 0
                ElseIf (EZUIRTState.ReadCodes > 0) Then
                    UpdateProgress(0)
                    SendINSTEONWrapper(EZUIRTID.Text, 43, EZUIRTState.ReadCodes, "", 3)
                    ' Here LastPeekAddress equals the requested address, though the record chain
                    ' itself follows CodeStep.
                    CommStatus.LastPeekAddress = EZUIRTState.ReadCodes ' produce current save
                    SetText(StatusStrip1, ToolStrip_MessageBar, "busy")
                ElseIf (EZUIRTState.ReadHouse Or EZUIRTState.WriteHouse) Then
                    UpdateProgress(0)
                    SendINSTEONWrapper(EZUIRTID.Text, 43, 4, "", 3)
                    CommStatus.LastPeekAddress = 4
                    SetText(StatusStrip1, ToolStrip_MessageBar, "busy")
                ElseIf (EZUIRTState.WriteCodes > 0) Then
                    UpdateProgress(0)
                    SendINSTEONWrapper(EZUIRTID.Text, 43, EZUIRTState.WriteCodes, "", 3)
                    CommStatus.LastPeekAddress = EZUIRTState.WriteCodes  ' produce current save
                End If

            Case 43

                If (EZUIRTState.ReadCodes > 0) Then
                    ' Record: 0 control, 1 address, 2 command, 3 group, 4 and 5 on commands.
                    ' CodeStep and ReadCodes advance together.
                    Select Case EZUIRTState.CodeStep
                        Case 0      ' control code
                            UpdateProgress(15)
                            EZUIRTState.ReadCodes += 1
                            EZUIRTState.CodeStep += 1
                            ' The low three bits are the type index. &H4B gives type 3 and sets
                            ' the toggle bit (&H8) and the linked bit (&H40), but not in use
                            ' (&H80).
                            SetIndex(IRType, cmd2 And &H7)
                            ' setting type doesn't generate knetworking event
                            If ((cmd2 And &H8) = &H8) Then
                                SetCheck(IRRecordToggle, True)
                            Else
                                SetCheck(IRRecordToggle, False)
                            End If
                            If ((cmd2 And &H40) = &H40) Then
                                SetCheck(IRRecordLinked, True)
                            Else
                                SetCheck(IRRecordLinked, False)
                            End If
                            If ((cmd2 And 128) = &H80) Then
                                SetCheck(IRRecordInUse, True)
                            Else
                                SetCheck(IRRecordInUse, False)
                            End If
                            SendINSTEONWrapper(EZUIRTID.Text, 43, EZUIRTState.ReadCodes, "", 3)
                        Case 1      ' Address
                            UpdateProgress(30)
                            EZUIRTState.CodeStep += 1
                            EZUIRTState.ReadCodes += 1

                            ' The mask keeps the shown value within 0 to 255.
                            SetValue(IRRecordAddress, cmd2 And &HFF)
                            SendINSTEONWrapper(EZUIRTID.Text, 43, EZUIRTState.ReadCodes, "", 3)
                        Case 2      ' Command
                            UpdateProgress(45)
                            SetValue(IRRecordCommand, cmd2 And &HFF)
                            EZUIRTState.CodeStep += 1
                            EZUIRTState.ReadCodes += 1
                            SendINSTEONWrapper(EZUIRTID.Text, 43, EZUIRTState.ReadCodes, "", 3)
                        Case 3      ' Group
                            UpdateProgress(60)
                            SetValue(IRRecordGroup, cmd2)
                            EZUIRTState.CodeStep += 1
                            EZUIRTState.ReadCodes += 1
                            SendINSTEONWrapper(EZUIRTID.Text, 43, EZUIRTState.ReadCodes, "", 3)
                        Case 4      ' On CMD1
                            UpdateProgress(75)
                            SetValue(IRRecordCMD1, cmd2)
                            EZUIRTState.CodeStep += 1
                            EZUIRTState.ReadCodes += 1
                            SendINSTEONWrapper(EZUIRTID.Text, 43, EZUIRTState.ReadCodes, "", 3)
                        Case 5      ' On CMD2
                            UpdateProgress(0)
                            SetValue(IRRecordCMD2, cmd2)
                            ' Step 5 is this record's last field, so the read ends here.
                            ResetEZUIRTState()
                            DisableAllStateMachines()  ' done
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End Select
                    ' Exiting keeps a record reply out of the LastPeekAddress Select below.
                    Exit Sub
                End If

                If (EZUIRTState.WriteCodes > 0) Then
                    Select Case EZUIRTState.CodeStep
                        Case 0      ' control code (zero other options we really cant write type)
                            Dim tempWriteCodes As Int16 = 0
                            UpdateProgress(12)
                            ' The type bits come from EZUIRTState.selectedirtype, not from IRType.
                            ' The toggle, linked and in-use bits are ORed in at the same positions
                            ' the read decodes.
                            tempWriteCodes = EZUIRTState.selectedirtype
                            If (IRRecordToggle.Checked = True) Then
                                tempWriteCodes = (tempWriteCodes Or &H8)
                            End If
                            If (IRRecordLinked.Checked = True) Then
                                tempWriteCodes = (tempWriteCodes Or &H40)
                            End If
                            If (IRRecordInUse.Checked = True) Then
                                tempWriteCodes = (tempWriteCodes Or &H80)
                            End If
                            SendINSTEONWrapper(EZUIRTID.Text, 41, tempWriteCodes, "", 3)

                        Case 1      ' Address
                            UpdateProgress(24)
                            SendINSTEONWrapper(EZUIRTID.Text, 41, IRRecordAddress.Value, "", 3)

                        Case 2      ' Command
                            UpdateProgress(48)
                            SendINSTEONWrapper(EZUIRTID.Text, 41, IRRecordCommand.Value, "", 3)

                        Case 3      ' Group
                            UpdateProgress(60)
                            SendINSTEONWrapper(EZUIRTID.Text, 41, IRRecordGroup.Value, "", 3)

                        Case 4      ' On CMD1
                            UpdateProgress(72)
                            SendINSTEONWrapper(EZUIRTID.Text, 41, IRRecordCMD1.Value, "", 3)

                        Case 5      ' On CMD2
                            UpdateProgress(84)
                            SendINSTEONWrapper(EZUIRTID.Text, 41, IRRecordCMD2.Value, "", 3)
                            ' "ready" appears before the final 41 reply, which does the reset.
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End Select
                    Exit Sub ' we are done processing
                End If

                ' This Select serves the last-code, house and firmware reads. The last-code read
                ' shows each byte, then requests the next address.
                Select Case CommStatus.LastPeekAddress

                    Case 0  ' we asked for the address so display it
                        UpdateProgress(33)
                        SetText(IRTypeLabel, IRAddressLabel, "0x" + Hex(cmd2))
                        CommStatus.LastPeekAddress = 1  ' switch to getting the command
                        SendINSTEONWrapper(EZUIRTID.Text, 43, 1, "", 3)
                    Case 1  ' we just asked for the command
                        UpdateProgress(66)
                        SetText(IRCmdLabel, IRCmdLabel, "0x" + Hex(cmd2))
                        CommStatus.LastPeekAddress = 5  ' go get the type next
                        SendINSTEONWrapper(EZUIRTID.Text, 43, 5, "", 3)
                    Case 5  ' just went and got the type
                        UpdateProgress(0)
                        ' Only the low three bits select a name, and values 6 and 7 leave
                        ' IRTypeLabel unchanged. For example, &H4B gives 3, "NEC".
                        Select Case cmd2 And &H7
                            Case 0
                                SetText(IRTypeLabel, IRTypeLabel, "X10")
                            Case 1
                                SetText(IRTypeLabel, IRTypeLabel, "X10 Ext")
                            Case 2
                                SetText(IRTypeLabel, IRTypeLabel, "SONY")
                            Case 3
                                SetText(IRTypeLabel, IRTypeLabel, "NEC")
                            Case 4
                                SetText(IRTypeLabel, IRTypeLabel, "NEC Ext")
                            Case 5
                                SetText(IRTypeLabel, IRTypeLabel, "RC5")
                        End Select
                        UpdateProgress(0)
                        ResetEZUIRTState()
                        DisableAllStateMachines()
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")


                    Case 4  ' we just asked for the house
                        ' For a house write, the 43 reply's byte is not used. It only triggers a
                        ' 41 send of houselabel, and that send's 41 reply ends the operation.
                        If (EZUIRTState.WriteHouse) Then
                            UpdateProgress(50)
                            SendINSTEONWrapper(EZUIRTID.Text, 41, EZUIRTState.houselabel, "", 3)
                        Else

                            ' The high nibble is looked up in X10HouseCodes, and the first
                            ' matching index is selected. With no match, the selection stays as it
                            ' was.
                            For index As Integer = 0 To X10HouseCodes.Length - 1
                                If (X10HouseCodes(index) = (cmd2 And &HF0)) Then
                                    SetIndex(IRHouseCodeLabel, index)
                                    Exit For
                                End If
                            Next
                            UpdateProgress(0)
                            ResetEZUIRTState()
                            DisableAllStateMachines()
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                        End If

                    Case 2  ' firmware version
                        SetText(EZUIRT_Label, EZUIRT_Label, "Connected v" + Hex(cmd2))
                        UpdateProgress(0)
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                        DisableAllStateMachines()
                        ResetEZUIRTState()
                End Select

            Case 41

                If (EZUIRTState.WriteCodes > 0) Then  ' did we write the code, advance the step and the read back
                    ' Five is the last step, matching the six-field record.
                    If (EZUIRTState.CodeStep < &H5) Then
                        EZUIRTState.CodeStep += 1
                        EZUIRTState.WriteCodes += 1
                        SendINSTEONWrapper(EZUIRTID.Text, 43, EZUIRTState.WriteCodes, "", 3)
                    Else
                        UpdateProgress(0)
                        ResetEZUIRTState()
                        DisableAllStateMachines()
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    End If
                ElseIf (EZUIRTState.WriteHouse = True) Then ' writeHouse will trigger a peek of the same command so done
                    UpdateProgress(0)
                    ResetEZUIRTState()
                    DisableAllStateMachines()
                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                Else
                    UpdateProgress(0)
                    ResetEZUIRTState()
                    DisableAllStateMachines()
                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                End If

            ' A 4F reply acknowledges the factory reset.
            Case &H4F

                ' A 4F reply is acted on only while a factory reset is pending.
                If (EZUIRTState.FactoryReset = 1) Then
                    ResetEZUIRTState()
                    DisableAllStateMachines()
                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                End If

        End Select

    End Sub
End Class
End Namespace
