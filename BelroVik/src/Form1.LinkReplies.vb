' Drives the link-database jobs for one device (sync, read, add, delete) by reacting to each reply
' it gets. The reply's cmd1 says which step has just finished: &H28 after the high address byte is
' set, &H2B after a one-byte peek that returns the byte in cmd2, or &H29 after a one-byte poke.
' GetLinksState says which job is running and at which step. Each branch does one step and sends
' the next request through SendINSTEONWrapper to the device in modulelinkid, so a job moves
' forward one reply at a time. CommStatus.LastPeekAddress and GetLinksState.LSB, MSB and
' CurrLinkNumber carry the position between replies. A finished job clears its counters and sends
' &H28 with 0.
Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once for each reply. fromID, flags and extendedData are never read, so a reply is
    ''' tied to a job only through GetLinksState. When more than one state counter is nonzero, the
    ''' order of the ElseIf tests in each case decides which job moves forward.
    ''' </summary>
    Public Sub ProcessLinksInsteon(ByVal fromID As String, ByVal flags As Short, ByVal cmd1 As Short, ByVal cmd2 As Short, ByVal extendedData As String)
        ' Set only in a sync's first step. It picks flags &HE2 for a controller record and &HA2
        ' for a responder record.
        Dim isControllerLink As Boolean = False

        Select Case cmd1
            ' An &H28 reply means the high address byte is in place, so each job resumes by
            ' peeking a low address byte.
            Case &H28 'GET INSTEON ALL-LINKING RECORDS... == peek or poke depending on state machine
                ' Starts a sync record, or resumes after decrementlsb asked for a new high byte.
                ' It restarts progress for this record and peeks the slot's flags address at
                ' GetLinksState.LSB. LastPeekAddress must match LSB because the &H29 branch moves
                ' forward from it one byte at a time.
                If GetLinksState.SyncLinks = 1 And GetLinksState.MaxLinkNumber > 0 Then '1 SyncLinks... 1 is Getting a link record address (might validate the peek response to ensure we are peeking or poking)
                    CommStatus.TotalProgress = 0
                    Me.UpdateProgress(0)
                    SendINSTEONWrapper(modulelinkid.Text, &H2B, GetLinksState.LSB, "", 3)
                    CommStatus.LastPeekAddress = GetLinksState.LSB
                ElseIf GetLinksState.SyncLinks >= 9 Or GetLinksState.MaxLinkNumber = 0 Then '9 SyncLinks... 9 is write a zero byte at last address and we only do this one time (no links if MaxLinkNumber = 0)
                    ' When MaxLinkNumber is 0, this branch catches every job, so GetLinks,
                    ' AddLinks and DelLinks get no peek here. Only a running sync sends anything.
                    ' A sync with no records jumps straight to state 9 and writes the end marker
                    ' into the first slot.
                    If GetLinksState.SyncLinks > 0 Then
                        GetLinksState.SyncLinks = 9
                        SetText(StatusStrip1, ToolStrip_MessageBar, "Synch Device ID: " & modulelinkid.Text & "   Writing End of Link List marker in slot " & Convert.ToString(GetLinksState.CurrLinkNumber))
                        SendINSTEONWrapper(modulelinkid.Text, &H2B, GetLinksState.LSB, "", 3)
                        CommStatus.LastPeekAddress = GetLinksState.LSB
                    End If
                ElseIf GetLinksState.GetLinks = 1 Then '1 GetLinks... 1 is Getting list of records
                    ' Reading the list peeks the current slot's flags byte. The &H2B branch then
                    ' uses bit 7 to decide whether to read the other seven bytes.
                    SendINSTEONWrapper(modulelinkid.Text, &H2B, GetLinksState.LSB, "", 3)
                    CommStatus.LastPeekAddress = GetLinksState.LSB
                ElseIf GetLinksState.AddLinks = 1 Then
                    ' Adding peeks the slot's flags byte so the &H2B branch can tell whether the
                    ' slot is free.
                    SendINSTEONWrapper(modulelinkid.Text, &H2B, GetLinksState.LSB, "", 3)
                    CommStatus.LastPeekAddress = GetLinksState.LSB
                ElseIf GetLinksState.DelLinks = 1 Then
                    ' Deleting peeks LastPeekAddress rather than LSB, so the address of the flags
                    ' byte to clear must already be in LastPeekAddress when the delete starts.
                    SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                End If
            ' In an &H2B reply, cmd2 is the byte just peeked. In the write jobs the peek only sets
            ' the address, and the next step pokes a byte there. The tests run in this order:
            ' SyncLinks, then DelLinks, then GetLinks, then AddLinks.
            Case &H2B 'EXT GET/SET
                If GetLinksState.SyncLinks > 0 Then
                    If GetLinksState.SyncLinks = 1 Then
                        'Start read message proc and gathering link data for writing to device
                        LinkListStruct(1).RecordNumber = CShort(syncStringArray(syncSelectedIndex).Substring(11, syncStringArray(syncSelectedIndex).IndexOf("""", 11, 5) - 11))
                        ' Each field is two hex digits right after its attribute's opening quote,
                        ' so Grp="0A" gives 10. Convert.ToInt32 with base 16 throws
                        ' FormatException on text that is not hex.
                        LinkListStruct(1).GID = Convert.ToInt16(Convert.ToInt32(syncStringArray(syncSelectedIndex).Substring(syncStringArray(syncSelectedIndex).IndexOf("Grp=""") + 5, 2), 16))
                        ' ID and LD each hold three two-digit bytes with one separator character
                        ' between them, read at offsets 4, 7 and 10 after the attribute name. A
                        ' value laid out as 1A.2B.3C gives 26, 43 and 60.
                        LinkListStruct(1).DevID1 = Convert.ToInt16(Convert.ToInt32(syncStringArray(syncSelectedIndex).Substring(syncStringArray(syncSelectedIndex).IndexOf("ID=""") + 4, 2), 16))
                        LinkListStruct(1).DevID2 = Convert.ToInt16(Convert.ToInt32(syncStringArray(syncSelectedIndex).Substring(syncStringArray(syncSelectedIndex).IndexOf("ID=""") + 7, 2), 16))
                        LinkListStruct(1).DevID3 = Convert.ToInt16(Convert.ToInt32(syncStringArray(syncSelectedIndex).Substring(syncStringArray(syncSelectedIndex).IndexOf("ID=""") + 10, 2), 16))
                        LinkListStruct(1).LinkData1 = Convert.ToInt16(Convert.ToInt32(syncStringArray(syncSelectedIndex).Substring(syncStringArray(syncSelectedIndex).IndexOf("LD=""") + 4, 2), 16))
                        LinkListStruct(1).LinkData2 = Convert.ToInt16(Convert.ToInt32(syncStringArray(syncSelectedIndex).Substring(syncStringArray(syncSelectedIndex).IndexOf("LD=""") + 7, 2), 16))
                        LinkListStruct(1).LinkData3 = Convert.ToInt16(Convert.ToInt32(syncStringArray(syncSelectedIndex).Substring(syncStringArray(syncSelectedIndex).IndexOf("LD=""") + 10, 2), 16))
                        ' Because the test is IndexOf > 0, the controller marker only counts if it
                        ' appears after the first character of the line.
                        If syncStringArray(syncSelectedIndex).IndexOf("Cntrlr=""1""") > 0 Then 'Should handle new record
                            isControllerLink = True
                        Else
                            isControllerLink = False
                        End If
                        CommStatus.TotalProgress = 0
                        Me.UpdateProgress(0)
                        SetText(StatusStrip1, ToolStrip_MessageBar, "Synch Device ID: " & modulelinkid.Text & "   Writing link record " & Convert.ToString(GetLinksState.CurrLinkNumber) & " of " & Convert.ToString(GetLinksState.MaxLinkNumber) & " in slot " & Convert.ToString(GetLinksState.CurrLinkNumber))
                        ' State 1 pokes the flags byte at the address just peeked. &HE2 and &HA2
                        ' differ only in bit 6, which is what marks controller versus responder
                        ' here. Bit 7 is set in both, so the slot reads as in use to the scans.
                        If isControllerLink Then
                            SendINSTEONWrapper(modulelinkid.Text, &H29, &HE2, "", 3)
                        Else
                            SendINSTEONWrapper(modulelinkid.Text, &H29, &HA2, "", 3)
                        End If
                    ElseIf GetLinksState.SyncLinks > 1 Then 'Write LinkEntry to Device
                        ' States 2 to 8 poke the other seven record bytes in this order: group,
                        ' three ID bytes, three link-data bytes. Before each one, the &H29 branch
                        ' has peeked the next address up. State 9 pokes 0 into the flags byte of
                        ' the slot after the last record, which is the end-of-list marker.
                        Select Case GetLinksState.SyncLinks
                            Case 2
                                SendINSTEONWrapper(modulelinkid.Text, &H29, LinkListStruct(1).GID, "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 3
                                SendINSTEONWrapper(modulelinkid.Text, &H29, LinkListStruct(1).DevID1, "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 4
                                SendINSTEONWrapper(modulelinkid.Text, &H29, LinkListStruct(1).DevID2, "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 5
                                SendINSTEONWrapper(modulelinkid.Text, &H29, LinkListStruct(1).DevID3, "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 6
                                SendINSTEONWrapper(modulelinkid.Text, &H29, LinkListStruct(1).LinkData1, "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 7
                                SendINSTEONWrapper(modulelinkid.Text, &H29, LinkListStruct(1).LinkData2, "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 8
                                SendINSTEONWrapper(modulelinkid.Text, &H29, LinkListStruct(1).LinkData3, "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 9
                                SendINSTEONWrapper(modulelinkid.Text, &H29, 0, "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                        End Select
                    End If
                ElseIf GetLinksState.DelLinks = 1 Then 'Delete command works... but the actual dell record is a modifyalllinks for the dest of the old addr... a delete without this results in a partial record
                    ' A delete has only one poke, and progress wraps back to 0 once it passes 100.
                    CommStatus.TotalProgress += CommStatus.ProgressStep
                    If CommStatus.TotalProgress > 100 Then
                        CommStatus.TotalProgress = 0
                    End If
                    Me.UpdateProgress(CommStatus.TotalProgress)
                    ' &H2 has bit 7 clear, so both scans see this slot as unused. It also has bit
                    ' 1 set, so a GetLinks scan carries on past it instead of stopping.
                    SendINSTEONWrapper(modulelinkid.Text, &H29, &H2, "", 3)
                ElseIf GetLinksState.GetLinks > 0 Then 'Get the links in a list box
                    ' GetLinks 1 handles a flags byte. Values 2 to 8 mean that many bytes of the
                    ' record have been or are being read.
                    If GetLinksState.GetLinks = 1 Then
                        '1 GetLinks... 1 is peek record... Link data will start with reference of link data location of LastPeekAddress... the fun starts here
                        'usually either trying to find controllers or responders and delete them... to get all controllers/responders from all devices with a different LID
                        If (cmd2 And &H80) = &H80 Then
                            'Found a record... 2 GetLinks... 2-8 is reading link data bytes
                            SetText(StatusStrip1, ToolStrip_MessageBar, "Found a record... retrieving")
                            ' Bit 7 marks a slot in use. Its flags byte goes into LinkData(0), and
                            ' GetLinks becomes 2 to read the next byte up.
                            LinkData(0) = cmd2 'First byte of linkdata should be flags of record
                            CommStatus.LastPeekAddress += 1 'This is a misnomer... Normally it is the db address... but in this case it is an index of linkdata
                            GetLinksState.GetLinks += 1
                            SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3) 'Should be reading link data
                        Else
                            'No record was found... next link
                            SetText(StatusStrip1, ToolStrip_MessageBar, "Getting Links")
                            LinkData(0) = 0 'First byte of linkdata should be flags of record
                            ' An unused slot continues the scan only while bit 1 is set and slots
                            ' remain. A flags byte with both bit 7 and bit 1 clear, such as 0,
                            ' ends the list.
                            If (cmd2 And &H2) = &H2 And GetLinksState.CurrLinkNumber < GetLinksState.MaxLinkNumber Then 'Next link
                                GetLinksState.CurrLinkNumber += 1
                                ' When decrementlsb returns True, the high byte is sent again with
                                ' &H28, and that reply then peeks GetLinksState.LSB. Otherwise the
                                ' code steps the address down by itself.
                                If decrementlsb() Then
                                    SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
                                Else
                                    ' Records are eight bytes and stored downward. From a flags
                                    ' byte at &HF8, the next slot's flags byte is at &HF0.
                                    CommStatus.LastPeekAddress -= 8 'Get ready to peek at another record
                                    CommStatus.TotalProgress += CommStatus.ProgressStep
                                    Me.UpdateProgress(CommStatus.TotalProgress)
                                    SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                                End If
                            Else 'No more links or links... done
                                ' Scan finished: progress and state are cleared, and &H28 is sent
                                ' with 0 to set the high address byte back to 0.
                                UpdateProgress(0)
                                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                GetLinksState.GetLinks = 0
                                SendINSTEONWrapper(modulelinkid.Text, &H28, 0, "", 3)
                                GetLinksState.CurrLinkNumber = 0
                            End If
                        End If
                    ElseIf GetLinksState.GetLinks < 8 Then 'We are reading linkdata...
                        ' GetLinks state n stores the reply in LinkData(n - 1), so states 2 to 7
                        ' fill LinkData(1) to LinkData(6). Each one then peeks the next address
                        ' up.
                        LinkData(GetLinksState.GetLinks - 1) = cmd2
                        GetLinksState.GetLinks += 1
                        CommStatus.LastPeekAddress += 1
                        SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                    Else 'All linkdata has been read... get ready to peek at next record
                        'Seen a link... check for flags... if none set... next link
                        LinkData(GetLinksState.GetLinks - 1) = cmd2 'cmd2 is the last linkdata
                        UpdateLinkListBox(CType(LinkData, Short()))
                        If GetLinksState.CurrLinkNumber < GetLinksState.MaxLinkNumber Then
                            GetLinksState.CurrLinkNumber += 1
                            If decrementlsb() Then
                                GetLinksState.GetLinks = 1
                                SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
                            Else
                                ' After eight reads, LastPeekAddress points at this record's last
                                ' byte. Subtracting 15 lands on the next lower record's flags
                                ' byte: flags at &HF8, last byte at &HFF, and &HFF - 15 = &HF0.
                                CommStatus.LastPeekAddress -= 15
                                GetLinksState.GetLinks = 1
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                                SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                            End If
                        Else 'Should be here the last record of table was a valid record... We need to get out here
                            ' When every slot up to MaxLinkNumber held a valid record, there is no
                            ' unused flags byte to stop on, so the scan ends on the slot count
                            ' instead.
                            UpdateProgress(0)
                            SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                            GetLinksState.GetLinks = 0
                            SendINSTEONWrapper(modulelinkid.Text, &H28, 0, "", 3)
                            GetLinksState.CurrLinkNumber = 0
                        End If
                    End If
                ElseIf GetLinksState.AddLinks >= 1 Then 'Add a Link Membership
                    ' AddLinks 1 decides where to write. The later states poke the record's bytes.
                    If GetLinksState.AddLinks = 1 Then
                        ' With Modify set, the slot is already chosen, so the flags byte is poked
                        ' at once without testing bit 7. Modify is then cleared.
                        If GetLinksState.Modify Then
                            SetText(StatusStrip1, ToolStrip_MessageBar, "modifying record in slot " & Convert.ToString(GetLinksState.CurrLinkNumber))
                            If AddLinkController.Checked = True Then
                                SendINSTEONWrapper(modulelinkid.Text, &H29, &HE2, "", 3)
                            Else
                                SendINSTEONWrapper(modulelinkid.Text, &H29, &HA2, "", 3)
                            End If
                            CommStatus.TotalProgress += CommStatus.ProgressStep
                            Me.UpdateProgress(CommStatus.TotalProgress)
                            GetLinksState.Modify = False
                        ElseIf (cmd2 And &H80) = &H80 Then 'Scanning through link database look for a slot to put link... like end of db
                            If GetLinksState.CurrLinkNumber >= GetLinksState.MaxLinkNumber Then
                                UpdateProgress(0)
                                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                GetLinksState.AddLinks = 0
                                SendINSTEONWrapper(modulelinkid.Text, &H28, 0, "", 3) 'Probably should do this next line again (only seen on simulator)
                                GetLinksState.CurrLinkNumber = 0
                                MsgBox("No room for link - link not added!", Microsoft.VisualBasic.MsgBoxStyle.Critical)
                            Else
                                GetLinksState.CurrLinkNumber += 1
                                If decrementlsb() Then
                                    SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
                                Else
                                    CommStatus.LastPeekAddress -= 8
                                    SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                                End If
                            End If
                        Else '(ext Add controller or responder member or we just came out of a getlinks state machine
                            ' Reached when bit 7 is clear, so this slot is free. The flags byte is
                            ' written here, chosen by the AddLinkController checkbox.
                            SetText(StatusStrip1, ToolStrip_MessageBar, "adding record in slot" & Convert.ToString(GetLinksState.CurrLinkNumber))
                            If AddLinkController.Checked = True Then
                                'Write ext add linklist for controller member
                                SendINSTEONWrapper(modulelinkid.Text, &H29, &HE2, "", 3)
                            Else
                                'Write ext add linklist for responder member
                                SendINSTEONWrapper(modulelinkid.Text, &H29, &HA2, "", 3)
                            End If
                            CommStatus.TotalProgress += CommStatus.ProgressStep
                            Me.UpdateProgress(CommStatus.TotalProgress)
                        End If
                    ElseIf GetLinksState.AddLinks > 1 Then
                        ' States 2 to 8 poke the group, the three ID bytes and the three link-data
                        ' bytes from the form's AddLink controls, in that order. This matches the
                        ' byte order the sync path writes from LinkListStruct(1).
                        Select Case GetLinksState.AddLinks
                            Case 2
                                SendINSTEONWrapper(modulelinkid.Text, &H29, Convert.ToInt16(Me.AddLinkGI.Value), "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 3
                                SendINSTEONWrapper(modulelinkid.Text, &H29, Convert.ToInt16(Me.AddLinkHID.Value), "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 4
                                SendINSTEONWrapper(modulelinkid.Text, &H29, Convert.ToInt16(Me.AddLinkMID.Value), "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 5
                                SendINSTEONWrapper(modulelinkid.Text, &H29, Convert.ToInt16(Me.AddLinkLID.Value), "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 6
                                SendINSTEONWrapper(modulelinkid.Text, &H29, Convert.ToInt16(Me.AddLinkHLD.Value), "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 7
                                SendINSTEONWrapper(modulelinkid.Text, &H29, Convert.ToInt16(Me.AddLinkMLD.Value), "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                            Case 8
                                SendINSTEONWrapper(modulelinkid.Text, &H29, Convert.ToInt16(Me.AddLinkLLD.Value), "", 3)
                                CommStatus.TotalProgress += CommStatus.ProgressStep
                                Me.UpdateProgress(CommStatus.TotalProgress)
                        End Select
                    End If
                End If
            ' An &H29 reply means a byte was written. For sync states 1 to 7, the code moves to
            ' the next state and peeks the next address, so the &H2B branch can poke the next byte
            ' there.
            Case &H29 'EXT SET/GET GET/SET response... this Is used while writing a link to a device, writing an end of list marker at the end of a synch, peeking at memory... the GET/SET GET response... peekaddress always goes here
                If GetLinksState.SyncLinks >= 1 And GetLinksState.SyncLinks <= 7 Then
                    GetLinksState.SyncLinks += 1
                    CommStatus.LastPeekAddress += 1
                    SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                ElseIf GetLinksState.SyncLinks > 7 Then
                    ' Any poke reply after state 7 finishes the current sync line, so the next
                    ' line is selected.
                    syncSelectedIndex += 1S
                    ' If records remain, the next one starts at state 1 in the next slot. For
                    ' example, with MaxLinkNumber 3, CurrLinkNumber 2 passes because 3 <= 3. At
                    ' CurrLinkNumber 3 the test 4 <= 3 fails, and the end marker comes next.
                    If GetLinksState.SyncLinks = 8 And GetLinksState.CurrLinkNumber + 1 <= GetLinksState.MaxLinkNumber Then 'there is another record that needs to be written
                        GetLinksState.SyncLinks = 1
                        GetLinksState.CurrLinkNumber += 1
                        If decrementlsb() Then
                            SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
                        Else
                            ' The new slot's address is taken from GetLinksState.LSB rather than
                            ' counted from LastPeekAddress.
                            CommStatus.LastPeekAddress = GetLinksState.LSB
                            CommStatus.TotalProgress += CommStatus.ProgressStep
                            Me.UpdateProgress(CommStatus.TotalProgress)
                            SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                        End If
                    ElseIf GetLinksState.SyncLinks >= 9 Or GetLinksState.MaxLinkNumber = 0 Then 'Everything was written Set SyncLinks back to zero
                        UpdateProgress(0)
                        SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                        GetLinksState.SyncLinks = 0
                        GetLinksState.CurrLinkNumber = 0
                        CommStatus.LastPeekAddress = 0
                        SendINSTEONWrapper(modulelinkid.Text, &H28, 0, "", 3)
                    Else
                        ' State 8 is finished and no records are left. The code moves to the next
                        ' slot and enters state 9, so the next peek and &H2B reply write the 0 end
                        ' marker there.
                        UpdateProgress(0)
                        CommStatus.TotalProgress = 0
                        GetLinksState.SyncLinks += 1
                        GetLinksState.CurrLinkNumber += 1
                        SetText(StatusStrip1, ToolStrip_MessageBar, "Synch Device ID: " & modulelinkid.Text & "   Writing End of Link List marker in slot " & Convert.ToString(GetLinksState.CurrLinkNumber))
                        If decrementlsb() Then
                            SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
                        Else
                            CommStatus.LastPeekAddress = GetLinksState.LSB
                            CommStatus.TotalProgress += CommStatus.ProgressStep
                            Me.UpdateProgress(CommStatus.TotalProgress)
                            SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                        End If
                    End If
                ElseIf GetLinksState.AddLinks >= 1 And GetLinksState.AddLinks <= 7 Then
                    ' Add states 1 to 7 move forward like a sync: next state, next address, then a
                    ' peek that the &H2B branch answers with the next byte.
                    GetLinksState.AddLinks += 1
                    CommStatus.LastPeekAddress += 1
                    SendINSTEONWrapper(modulelinkid.Text, &H2B, CommStatus.LastPeekAddress, "", 3)
                ElseIf GetLinksState.AddLinks > 7 Then
                    'Write completed... reset link state
                    UpdateProgress(0)
                    ' AddLinks 8 means all eight bytes of the new record are written. State is
                    ' cleared and the high address byte is set back to 0.
                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    GetLinksState.AddLinks = 0
                    GetLinksState.CurrLinkNumber = 0
                    CommStatus.LastPeekAddress = 0
                    SendINSTEONWrapper(modulelinkid.Text, &H28, 0, "", 3)
                ElseIf GetLinksState.DelLinks > 0 Then
                    ' A delete is complete after its single flags poke. The list box is cleared,
                    ' and AddLinks is reset along with DelLinks.
                    ClearLinkListBox()
                    UpdateProgress(0)
                    SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                    GetLinksState.DelLinks = 0
                    GetLinksState.AddLinks = 0
                    CommStatus.LastPeekAddress = 0
                    SendINSTEONWrapper(modulelinkid.Text, &H28, 0, "", 3)
                End If
        End Select
    End Sub

End Class
End Namespace
