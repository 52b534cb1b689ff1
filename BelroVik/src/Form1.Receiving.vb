' Handles the receiving side of the EZBridge link, plus the form's XML send, file and EZRain
' controls. ReceiveMsg reads ASCII chunks from EZBridgeConnection.stream, echoes them and
' optionally logs them. It then cuts out each block that ends in </Response> and parses revisions,
' Insteon standard messages, timer lists and macro lists from it. Acknowledged Insteon messages go
' to ProcessInsteon, which checks them against CommStatus, the command currently in flight, and
' passes a matching reply to the first state machine whose Active flag is set. The EZRain buttons
' clear the state machines and then set EZRainActive before sending, so that replies reach
' ProcessEZRainInsteon. The control setters defined here use InvokeRequired and Invoke so that the
' reader loop can call them.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "ProcessInsteon"
    ''' <summary>
    ''' Classifies an incoming message against CommStatus. While a send is pending, a reply from a
    ''' different module or with a different cmd1 is logged twice, as received and as expected, and
    ''' the send stays pending. A matching reply completes the send. When no send is pending, the
    ''' message is only logged as ignored.
    ''' </summary>
    Public Sub ProcessInsteon(ByVal fromID As String, ByVal flags As Int16, ByVal cmd1 As Int16, ByVal cmd2 As Int16, ByVal extendedData As String)
        ' Only CurrentModuleID is upper-cased, so a match needs fromID in that same upper-case
        ' dotted form, such as the one ReceiveMsg builds. VB's And and Or evaluate both sides.
        If CommStatus.SendingMessage = True And (UCase(CommStatus.CurrentModuleID) <> fromID Or CommStatus.LastCmd1 <> cmd1) Then
            ReceivedInsteon_Callback("<unexp> from ID:" & fromID & " flags:" & Hex(flags) & " cmd1:" & Hex(cmd1) & " cmd2:" & Hex(cmd2) & vbCrLf)
            ReceivedInsteon_Callback("<exped> from ID:" & UCase(CommStatus.CurrentModuleID) & " flags:" & Hex(flags) & " cmd1:" & Hex(CommStatus.LastCmd1) & " cmd2:" & Hex(cmd2) & vbCrLf)
            TracePLCRaw = True
        ElseIf CommStatus.SendingMessage = True Then
            ' These three assignments mark the pending command as acknowledged. A later reply
            ' therefore falls through to the ignored branch, because SendingMessage is now False.
            CommStatus.SendingMessage = False
            CommStatus.SentMessage = True
            CommStatus.TimerSending = 0
            ReceivedInsteon_Callback("from ID:" & fromID & " flags:" & Hex(flags) & " cmd1:" & Hex(cmd1) & " cmd2:" & Hex(cmd2) & vbCrLf)
            ' The state machine flags are tested in a fixed order, so if several are set, only the
            ' first one in this chain receives the reply. If none is set, the reply is logged and
            ' nothing else happens.
            If EZRainState.EZRainActive = True Then
                Call ProcessEZRainInsteon(fromID, flags, cmd1, cmd2, extendedData)
            ElseIf EZIOState.EZIOActive = True Then
                Call ProcessEZIOInsteon(fromID, flags, cmd1, cmd2, extendedData)
            ElseIf GetLinksState.getlinksactive = True Then
                Call ProcessLinksInsteon(fromID, flags, cmd1, cmd2, extendedData)
            ElseIf EZX10RFState.Active = True Then
                Call ProcessEZX10RFInsteon(fromID, flags, cmd1, cmd2, extendedData)
            ElseIf EZSnsRFState.Active = True Then
                Call ProcessEZSnsRFInsteon(fromID, flags, cmd1, cmd2, extendedData)
            ElseIf EZUIRTState.Active = True Then
                Call ProcessEZUIRTInsteon(fromID, flags, cmd1, cmd2, extendedData)
            End If
        Else
            ' Reached whenever SendingMessage is False, including an unsolicited broadcast or a
            ' late duplicate of an already acknowledged reply.
            ReceivedInsteon_Callback("<ignored> from ID:" & fromID & " flags:" & Hex(flags) & " cmd1:" & Hex(cmd1) & " cmd2:" & Hex(cmd2) & vbCrLf)
        End If
    End Sub

#End Region

#Region "EZBridgeIP"
    ''' <summary>
    ''' Reader loop for the bridge socket. It never returns until Read reports zero bytes.
    ''' receivestring carries text across reads for list responses, while receivedChunk holds only
    ''' the current read and is consumed one response at a time.
    ''' </summary>
    Private Sub ReceiveMsg()
        Dim NumberOfBytesReceived As Integer
        Dim receivedChunk As String
        Dim revision As String
        Dim receivestring As String = ""

        While True
            ' When the stream cannot be read, the loop waits 500 ms and tests again. The outer
            ' loop ends when the bridge closes the connection.
            If EZBridgeConnection.stream.CanRead = True Then
                ' Any exception while parsing, such as a missing tag that makes IndexOf return -1,
                ' abandons the rest of this chunk. The outer loop then reads again, and whatever
                ' receivestring held is kept.
                Try
                    ' Read blocks until data arrives. One read is capped at receivedatabuf.Length
                    ' bytes, so a single response can arrive split over several chunks.
                    NumberOfBytesReceived = EZBridgeConnection.stream.Read(receivedatabuf, 0, receivedatabuf.Length)
                    If NumberOfBytesReceived = 0 Then Exit While
                    receivedChunk = System.Text.Encoding.ASCII.GetString(receivedatabuf, 0, NumberOfBytesReceived)
                    ' The raw chunk is echoed to the receive box before any parsing, so the text
                    ' shows up even if parsing later throws.
                    ReceiveDataCallBack(receivedChunk)

                    If CheckBox_Logging.Checked = True Then
                        Using w As StreamWriter = File.AppendText("log.txt")
                            Log(receivedChunk, w)
                        End Using
                    End If

                    ' Timer and macro lists can span several reads, so each chunk is appended
                    ' here. GetRevision and InsStdMsg are parsed only from the current chunk.
                    receivestring = receivestring & receivedChunk

                    ' Each pass handles one response and then cuts it from the chunk. The loop
                    ' ends when no closing tag is left in the chunk.
                    While InStr(receivedChunk, "</Response>", CompareMethod.Text) > 0
                        ' The text before "</Parameter1>" is searched for ">Revision". The
                        ' substring then skips that 9-character marker plus one more character,
                        ' and what remains is shown as the bridge revision.
                        If (InStr(receivedChunk, "GetRevision", CompareMethod.Text) > 0) Then
                            revision = Microsoft.VisualBasic.Left(receivedChunk, InStr(receivedChunk, "</Parameter1>") - 1)
                            Dim revstartposition As Int16
                            revstartposition = revision.IndexOf(">Revision")
                            revision = revision.Substring(revstartposition + 10)
                            SetConnectionStatus("Connected to EZBridge Rev. " & revision)
                        ElseIf InStr(receivedChunk, "InsStdMsg", CompareMethod.Text) > 0 Then
                            ' Cutting the chunk so that it starts at InsStdMsg also moves the
                            ' later "</Response>" removal, which then drops everything up to the
                            ' first closing tag after InsStdMsg.
                            receivedChunk = receivedChunk.Remove(0, receivedChunk.IndexOf("InsStdMsg"))
                            Dim InsteonFrom As String = ""
                            Dim InsteonFrom1 As String
                            Dim InsteonFrom2 As String
                            Dim InsteonFrom3 As String
                            Dim Flags As String
                            Dim cmd1 As String
                            Dim cmd2 As String
                            Dim modifiedstring As String

                            ' Parameters 3 to 5 carry the three address bytes. Each one is taken
                            ' from just after its "terN>" tag up to the next "</Par".
                            modifiedstring = receivedChunk.Remove(0, receivedChunk.IndexOf("ter3>") + 5)
                            InsteonFrom1 = modifiedstring.Remove(modifiedstring.IndexOf("</Par"), modifiedstring.Length - modifiedstring.IndexOf("</Par"))
                            ' Single characters are padded first and the X is removed afterwards.
                            ' For example, "7" becomes "07", while "0X1A" loses its X to become
                            ' "01A", and the length check below then trims it to "1A".
                            If InsteonFrom1.Length = 1 Then
                                InsteonFrom1 = InsteonFrom1.Insert(0, "0")
                            End If
                            InsteonFrom1 = InsteonFrom1.Replace("X", "")
                            If InsteonFrom1.Length > 2 Then
                                InsteonFrom1 = InsteonFrom1.Remove(0, 1)
                            End If

                            modifiedstring = receivedChunk.Remove(0, receivedChunk.IndexOf("ter4>") + 5)
                            InsteonFrom2 = modifiedstring.Remove(modifiedstring.IndexOf("</Par"), modifiedstring.Length - modifiedstring.IndexOf("</Par"))
                            If InsteonFrom2.Length = 1 Then
                                InsteonFrom2 = InsteonFrom2.Insert(0, "0")
                            End If
                            InsteonFrom2 = InsteonFrom2.Replace("X", "")
                            If InsteonFrom2.Length > 2 Then
                                InsteonFrom2 = InsteonFrom2.Remove(0, 1)
                            End If

                            modifiedstring = receivedChunk.Remove(0, receivedChunk.IndexOf("ter5>") + 5)
                            InsteonFrom3 = modifiedstring.Remove(modifiedstring.IndexOf("</Par"), modifiedstring.Length - modifiedstring.IndexOf("</Par"))
                            If InsteonFrom3.Length = 1 Then
                                InsteonFrom3 = InsteonFrom3.Insert(0, "0")
                            End If
                            InsteonFrom3 = InsteonFrom3.Replace("X", "")
                            If InsteonFrom3.Length > 2 Then
                                InsteonFrom3 = InsteonFrom3.Remove(0, 1)
                            End If

                            ' The address becomes three two-digit hex bytes joined by dots, for
                            ' example "1A.2B.3C". ProcessInsteon compares this form against
                            ' CommStatus.CurrentModuleID.
                            InsteonFrom = InsteonFrom1 & "." & InsteonFrom2 & "." & InsteonFrom3
                            ' The offset is one more than the tag length, so the first character
                            ' of the value is dropped along with the tag before X characters are
                            ' removed. The same offset pattern is used for cmd1 with "ter10>" and
                            ' +7, and for cmd2 with "ter11>" and +8.
                            Flags = receivedChunk.Remove(0, receivedChunk.IndexOf("ter9>") + 6)
                            Flags = Flags.Remove(Flags.IndexOf("</Par"), Flags.Length - Flags.IndexOf("</Par"))
                            Flags = Flags.Replace("X", "")
                            cmd1 = receivedChunk.Remove(0, receivedChunk.IndexOf("ter10>") + 7)
                            cmd1 = cmd1.Remove(cmd1.IndexOf("</Par"), cmd1.Length - cmd1.IndexOf("</Par"))
                            cmd1 = cmd1.Replace("X", "")
                            cmd2 = receivedChunk.Remove(0, receivedChunk.IndexOf("ter11>") + 8)
                            cmd2 = cmd2.Remove(cmd2.IndexOf("</Par"), cmd2.Length - cmd2.IndexOf("</Par"))
                            cmd2 = cmd2.Replace("X", "")
                            ' Convert.ToInt16 with base 16 throws on an empty or non-hex value,
                            ' which ends this chunk through the Catch below. An ACK has bit 0x20
                            ' without 0x80; a NAK has both, 0xA0.
                            If (Convert.ToInt16(Flags, 16) And 160) = 32 Then
                                ' Standard messages carry no extended data, so an empty string is
                                ' passed in its place.
                                ProcessInsteon(InsteonFrom, Convert.ToInt16(Flags, 16), Convert.ToInt16(cmd1, 16), Convert.ToInt16(cmd2, 16), "")
                            ElseIf (Convert.ToInt16(Flags, 16) And 160) = 160 Then
                                ' On a NAK, the pending send is abandoned outright. Both
                                ' CommStatus flags and the retry and timer counters are cleared,
                                ' progress and status are reset, and every state machine is
                                ' stopped.
                                CommStatus.SendingMessage = False
                                CommStatus.SentMessage = False
                                UpdateProgress(0)
                                SetText(StatusStrip1, ToolStrip_MessageBar, "ready")
                                ' MsgBox is modal, so this reader loop stops here, and no further
                                ' bridge data is read until the box is dismissed.
                                MsgBox("Error Sending Message - Please Confirm Module ID or Retry Command", MsgBoxStyle.Exclamation)
                                CommStatus.TimerSending = 0
                                CommStatus.RetrySending = 0
                                Call DisableAllStateMachines()
                            End If
                        ElseIf InStr(receivestring, "LstTimers", CompareMethod.Text) > 0 Then
                            ' The list tests use the accumulated receivestring rather than the
                            ' chunk, so a list that spans several reads is parsed whole once its
                            ' closing tag arrives.
                            Call EZBridgeReceivedTimerList(receivestring)
                            receivestring = ""
                        ElseIf (InStr(receivestring, "LstMacros", CompareMethod.Text)) > 0 Then
                            Call EZBridgeReceivedMacroList(receivestring)
                            receivestring = ""
                        End If
                        ' InStr is 1-based and "</Response>" is 11 characters, so removing InStr +
                        ' 10 characters drops everything up to the end of the tag. For example, a
                        ' tag starting at position 40 ends at 50, and 50 characters are removed.
                        receivedChunk = receivedChunk.Remove(0, InStr(receivedChunk, "</Response>", CompareMethod.Text) + 10)
                        ' receivestring is cleared after every handled response. Text only
                        ' accumulates across reads while no "</Response>" has appeared yet.
                        receivestring = ""
                    End While
                Catch ex As Exception

                End Try
            Else
                ' Polling delay used while the stream reports that it cannot be read.
                System.Threading.Thread.Sleep(500)
            End If
        End While
    End Sub

#Region "Callbacks"
    ''' <summary>
    ''' Sets the connect button caption from any thread.
    ''' </summary>
    Private Sub ConnectButton(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.Button_ConnecttoCommDevice.InvokeRequired Then
            ' Control.Invoke is synchronous, so the calling thread waits until the UI thread has
            ' re-entered this method and set the text.
            Dim d As New ConnectButtonCallBack(AddressOf ConnectButton)
            Me.Invoke(d, New Object() {text})
        Else
            Button_ConnecttoCommDevice.Text = text
        End If
    End Sub

    ''' <summary>
    ''' Appends each received chunk to the receive box, so the box holds the whole session's traffic
    ''' in arrival order.
    ''' </summary>
    Private Sub ReceiveDataCallBack(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.receivedata.InvokeRequired Then
            Dim d As New SetReceiveData(AddressOf ReceiveDataCallBack)
            Me.Invoke(d, New Object() {text})
        Else
            receivedata.Text = receivedata.Text & text
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs the external FindEZBridge.exe from the working directory and blocks the UI until it
    ''' exits. It then loads the first line of the file "EZBridgeIP" that the tool leaves behind.
    ''' </summary>
    Private Sub Button_FindEZBridge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_FindEZBridge.Click
        Dim p As System.Diagnostics.Process
        p = System.Diagnostics.Process.Start("FindEZBridge.exe")
        p.WaitForExit()
        p.Close()

        Dim EZBridgeIP As String

        Try
            ' If the file is missing or unreadable, the exception is swallowed and the IP field
            ' keeps its previous text.
            Using currentfile As StreamReader = New StreamReader("EZBridgeIP")
                EZBridgeIP = currentfile.ReadLine
                ' Setting the text raises Field_EZBridgeIP_TextChanged, which saves the new
                ' address to ipaddr.cfg.
                Field_EZBridgeIP.Text = EZBridgeIP
                currentfile.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Persists the address on every change, including each keystroke. The StreamWriter overwrites
    ''' ipaddr.cfg with only the current text.
    ''' </summary>
    Private Sub Field_EZBridgeIP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Field_EZBridgeIP.TextChanged
        Using SW As StreamWriter = New StreamWriter("ipaddr.cfg")
            SW.WriteLine(Field_EZBridgeIP.Text)
            SW.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Overwrites ipport.cfg with the port field's current text. This method has no Handles clause.
    ''' </summary>
    Private Sub Field_EZBridgePort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using SW As StreamWriter = New StreamWriter("ipport.cfg")
            SW.WriteLine(Field_EZBridgePort.Text)
            SW.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Shows connection text in the status strip. ReceiveMsg calls it from its loop with the parsed
    ''' revision.
    ''' </summary>
    Private Sub SetConnectionStatus(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.StatusStrip1.InvokeRequired Then
            Dim d As New SetConnectionStatusCallBack(AddressOf SetConnectionStatus)
            Me.Invoke(d, New Object() {text})
        Else
            ToolStrip_ConnectionStatus.Text = text
        End If
    End Sub

    ''' <summary>
    ''' Touches the control without marshalling, so it must be called on the UI thread.
    ''' </summary>
    Private Sub EZBridgeUIStatus(ByVal ezbridge_uistatus As Boolean)
        Button_FindEZBridge.Enabled = ezbridge_uistatus
    End Sub

#End Region

#Region "EZBridge IO Functions"
    ''' <summary>
    ''' Loads a chosen XML command file into the send box in full. If the read fails, a message is
    ''' shown and the send box is left as it was.
    ''' </summary>
    Private Sub Button_OpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OpenFile.Click
        Dim openFileDialog1 As New System.Windows.Forms.OpenFileDialog()

        openFileDialog1.Filter = "xml files (*.xml)|*.xml"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = True

        Dim response As DialogResult = openFileDialog1.ShowDialog
        If response = Windows.Forms.DialogResult.OK Then
            Try
                Using sr As StreamReader = New StreamReader(openFileDialog1.FileName)
                    senddata.Text = sr.ReadToEnd.ToString
                    sr.Close()
                End Using
            Catch ex As Exception
                MsgBox("The file could not be read", MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the send box text to the chosen file. The StreamWriter replaces any existing contents.
    ''' </summary>
    Private Sub Button_SaveCommandFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SaveCommandFile.Click
        Dim SaveFileDialog As System.Windows.Forms.SaveFileDialog
        SaveFileDialog = New System.Windows.Forms.SaveFileDialog()

        SaveFileDialog.Filter = "xml files (*.xml)|*.xml"
        SaveFileDialog.FilterIndex = 1
        SaveFileDialog.RestoreDirectory = True

        Dim response As DialogResult = SaveFileDialog.ShowDialog
        If response = Windows.Forms.DialogResult.OK Then
            Try
                Using sw As StreamWriter = New StreamWriter(SaveFileDialog.FileName)
                    sw.Write(senddata.Text)
                    'Close the file
                    sw.Close()
                End Using
            Catch ex As Exception
                MsgBox("Could not write file", MsgBoxStyle.Exclamation)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Splits the send box into pieces that each end in "&lt;/command&gt;" and writes them one by
    ''' one as ASCII. Anything after the last tag is sent as a final piece.
    ''' </summary>
    Private Sub Button_SendXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SendXML.Click
        Dim SendList As ArrayList
        Dim EndStringLocation As Integer
        Dim TempString As String
        Dim SendingCommand As String

        If EZBridgeConnection.ClientConnection = True Then
            SendList = New ArrayList
            SendingCommand = senddata.Text
            While SendingCommand.IndexOf("</command>") <> -1
                ' Adding 10, the length of "</command>", makes the piece include its closing tag,
                ' and the Substring below then continues right after it.
                EndStringLocation = SendingCommand.IndexOf("</command>") + 10
                TempString = SendingCommand.Substring(0, EndStringLocation)
                ' Pieces shorter than 20 characters, such as the line breaks between commands, are
                ' not sent. For example, "<command>A</command>" is exactly 20 characters and is
                ' kept, while a trailing "\r\n" is dropped.
                If TempString.Length >= 20 Then
                    SendList.Add(TempString)
                End If
                SendingCommand = SendingCommand.Substring(TempString.Length)
            End While
            ' Text after the last closing tag is sent only if it is at least 20 characters long.
            If SendingCommand.Length >= 20 Then
                SendList.Add(SendingCommand)
            End If
            For Each SendString As String In SendList
                Dim writeBuffer As Byte() = Encoding.ASCII.GetBytes(SendString)
                EZBridgeConnection.stream.Write(writeBuffer, 0, writeBuffer.Length)
                If Me.CheckBox_Logging.Checked = True Then
                    Using w As StreamWriter = File.AppendText("log.txt")
                        ' Each write logs the entire send box text, not just the piece written, so
                        ' a send with three pieces appends the full text three times.
                        Log(senddata.Text, w)
                    End Using
                End If
                ' The 200 ms gap is used only when there are several pieces. It also applies after
                ' the last one, and it blocks the UI thread while it waits.
                If SendList.Count > 1 Then
                    System.Threading.Thread.Sleep(200)
                End If
            Next
        Else
            MsgBox("Connect to EZBridge First", MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. DoEvents lets a StopXML click set StopXMLFlag, which is checked only
    ''' after a send, so at least one send always happens. The text goes out as one write, without
    ''' the splitting used by Button_SendXML.
    ''' </summary>
    Private Sub RepeatXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepeatXML.Click
        If EZBridgeConnection.ClientConnection = True Then
            StopXMLFlag = False
            While 1 = 1
                Dim writeBuffer As Byte() = Encoding.ASCII.GetBytes(senddata.Text)
                EZBridgeConnection.stream.Write(writeBuffer, 0, writeBuffer.Length)
                If Me.CheckBox_Logging.Checked = True Then
                    Using w As StreamWriter = File.AppendText("log.txt")
                        Log(senddata.Text, w)
                    End Using
                End If
                Application.DoEvents()
                If StopXMLFlag Then Exit While
                ' XMLRepeatPeriod is used as milliseconds. The UI is frozen during the sleep, so a
                ' Stop click made then is processed by DoEvents only after the next send.
                System.Threading.Thread.Sleep(Convert.ToInt32(Me.XMLRepeatPeriod.Value))
            End While
        Else
            MsgBox("Connect to EZBridge First", MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Only raises the flag. RepeatXML_Click stops after its current send, once DoEvents has
    ''' processed this click.
    ''' </summary>
    Private Sub StopXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopXML.Click
        StopXMLFlag = True
    End Sub

    ''' <summary>
    ''' Persists the logging choice as the text TRUE or FALSE in logging.cfg, overwriting the
    ''' previous value.
    ''' </summary>
    Private Sub CheckBox_Logging_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Logging.CheckedChanged
        Using SW As StreamWriter = New StreamWriter("logging.cfg")
            If Me.CheckBox_Logging.Checked = True Then
                SW.WriteLine("TRUE")
            Else
                SW.WriteLine("FALSE")
            End If
            SW.Close()
        End Using
    End Sub

    'Log writing for debugging purposes
    Public Shared Sub Log(ByVal logMessage As String, ByVal w As TextWriter)
        ' Writes one framed entry: a header with the current time and date, the message, and a
        ' separator line. It then flushes. Callers open log.txt with File.AppendText and dispose
        ' of it themselves.
        w.Write(vbCrLf & "Message : ")
        w.WriteLine("{0} {1}", DateTime.Now.ToLongTimeString, DateTime.Now.ToLongDateString())
        w.WriteLine("  :")
        w.WriteLine("  :{0}", logMessage)
        w.WriteLine("-------------------------------")
        w.Flush()
    End Sub

#End Region

#Region "EZBridgeReceivedTimerList"
    ''' <summary>
    ''' Rebuilds the timer list from a response, with one item for each "&lt;Tr&gt;" entry. Each
    ''' item keeps its leading tag, and the last item runs up to "&lt;/Response&gt;", which must be
    ''' present.
    ''' </summary>
    Private Sub EZBridgeReceivedTimerList(ByVal text As String)
        If Me.EZBridgeTimerList.InvokeRequired Then
            Dim d As New SetEZBridgeReceivedTimerList(AddressOf Me.EZBridgeReceivedTimerList)
            Me.Invoke(d, New Object() {text})
        Else
            Me.EZBridgeTimerList.Items.Clear()
            While text.IndexOf("<Tr>") <> -1
                text = text.Remove(0, text.IndexOf("<Tr>"))
                ' temptext is the text after the current tag and is used to find the next tag.
                ' Because text is exactly 4 characters longer, index p in temptext marks the end
                ' of the item in text at p + 4.
                Dim temptext As String = text.Remove(0, 4)
                Dim templistitem As String
                Dim possibletimerlength As Integer
                If temptext.IndexOf("<Tr>") <> -1 Then
                    possibletimerlength = temptext.IndexOf("<Tr>")
                    ' Example: for "<Tr>a,b<Tr>c</Response>", p is 3 and the item is "<Tr>a,b". On
                    ' the next pass, the text "<Tr>c</Response>" has no further tag, so the item
                    ' is cut at "</Response>" and becomes "<Tr>c".
                    templistitem = text.Remove(possibletimerlength + 4, temptext.Length - possibletimerlength)
                Else
                    possibletimerlength = text.IndexOf("</Response>")
                    templistitem = text.Remove(possibletimerlength, text.Length - possibletimerlength)
                End If
                Me.EZBridgeTimerList.Items.Add(templistitem)
                ' Dropping the current tag makes the next IndexOf find the following entry instead
                ' of this one again.
                text = text.Remove(0, 4)
            End While
        End If
    End Sub

    ''' <summary>
    ''' Same splitting as EZBridgeReceivedTimerList, but on "&lt;MR&gt;" entries, filling MacroList.
    ''' </summary>
    Private Sub EZBridgeReceivedMacroList(ByVal text As String)
        'MacroList
        If Me.MacroList.InvokeRequired Then
            Dim d As New SetEZBridgeReceivedMacroList(AddressOf Me.EZBridgeReceivedMacroList)
            Me.Invoke(d, New Object() {text})
        Else
            Me.MacroList.Items.Clear()
            While text.IndexOf("<MR>") <> -1
                text = text.Remove(0, text.IndexOf("<MR>"))
                Dim temptext As String = text.Remove(0, 4)
                Dim templistitem As String
                Dim possiblemacrolength As Integer
                If temptext.IndexOf("<MR>") <> -1 Then
                    possiblemacrolength = temptext.IndexOf("<MR>")
                    templistitem = text.Remove(possiblemacrolength + 4, temptext.Length - possiblemacrolength)
                Else
                    possiblemacrolength = text.IndexOf("</Response>")
                    templistitem = text.Remove(possiblemacrolength, text.Length - possiblemacrolength)
                End If
                Me.MacroList.Items.Add(templistitem)
                text = text.Remove(0, 4)
            End While
        End If
    End Sub
#End Region

#Region "PLC Received Items Delegates"
    ''' <summary>
    ''' Each of these PLC setters marshals to the UI thread. The latitude, longitude, sunrise and
    ''' sunset setters also add a label prefix to the value.
    ''' </summary>
    Private Sub PLCReceivedTime_TextCallBack(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.PLCTimeValue.InvokeRequired Then
            Dim d As New SetPLCReceivedTime(AddressOf PLCReceivedTime_TextCallBack)
            Me.Invoke(d, New Object() {text})
        Else
            Me.PLCTimeValue.Text = text
        End If
    End Sub

    Private Sub PLCReceivedFirmware_TextCallBack(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.GetPLCFirmware.InvokeRequired Then
            Dim d As New SetPLCReceivedFirmware(AddressOf PLCReceivedFirmware_TextCallBack)
            Me.Invoke(d, New Object() {text})
        Else
            Me.GetPLCFirmware.Text = text
        End If
    End Sub

    Private Sub PLCReceivedLatitude_TextCallBack(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.PLCLatitude.InvokeRequired Then
            Dim d As New SetPLCReceivedLatitude(AddressOf PLCReceivedLatitude_TextCallBack)
            Me.Invoke(d, New Object() {text})
        Else
            Me.PLCLatitude.Text = "Latitude: " & text
        End If
    End Sub

    Private Sub PLCReceivedLongitude_TextCallBack(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.PLCLongitude.InvokeRequired Then
            Dim d As New SetPLCReceivedLongitude(AddressOf PLCReceivedLongitude_TextCallBack)
            Me.Invoke(d, New Object() {text})
        Else
            Me.PLCLongitude.Text = "Longitude: " & text
        End If
    End Sub


    Private Sub PLCReceivedSunrise_TextCallBack(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.PLCGetSunrise.InvokeRequired Then
            Dim d As New SetPLCReceivedSunrise(AddressOf PLCReceivedSunrise_TextCallBack)
            Me.Invoke(d, New Object() {text})
        Else
            Me.PLCGetSunrise.Text = "Sunrise: " & text
        End If
    End Sub


    Private Sub PLCReceivedSunset_TextCallBack(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.PLCGetSunset.InvokeRequired Then
            Dim d As New SetPLCReceivedSunset(AddressOf PLCReceivedSunset_TextCallBack)
            Me.Invoke(d, New Object() {text})
        Else
            Me.PLCGetSunset.Text = ("Sunset: " & text)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the PLC timer list. It skips a fixed 10-character header, then splits on "timer" up
    ''' to "endlist" and trims each item at its last comma.
    ''' </summary>
    Private Sub PLCReceivedTimerList(ByVal text As String)
        If Me.PLCTimerList.InvokeRequired Then
            Dim d As New SetPLCReceivedTimerList(AddressOf PLCReceivedTimerList)
            Me.Invoke(d, New Object() {text})
        Else
            Me.PLCTimerList.Items.Clear()
            ' The first 10 characters are discarded unconditionally, so the text must be at least
            ' that long.
            text = text.Remove(0, 10)
            While text.IndexOf("timer") <> -1
                text = text.Remove(0, text.IndexOf("timer"))
                Dim temptext As String = text.Remove(0, 5)
                Dim templistitem As String
                Dim possibletimerlength As Integer
                If temptext.IndexOf("timer") <> -1 Then
                    possibletimerlength = temptext.IndexOf("timer")
                    ' Same arithmetic as the EZBridge list, with a 5-character tag. For "
                    ' a,b,timer c,endlist" the item is "timer c," and, once its last comma is cut,
                    ' it becomes "timer c".
                    templistitem = text.Remove(possibletimerlength + 5, temptext.Length - possibletimerlength)
                Else
                    possibletimerlength = text.IndexOf("endlist")
                    templistitem = text.Remove(possibletimerlength, text.Length - possibletimerlength)
                End If
                ' Every item must contain a comma. Everything from its last comma onward is
                ' removed.
                templistitem = templistitem.Remove(templistitem.LastIndexOf(","), templistitem.Length - templistitem.LastIndexOf(","))
                Me.PLCTimerList.Items.Add(templistitem)
                text = text.Remove(0, 5)
            End While
        End If
    End Sub
#End Region


#Region "EZRain Code"
    ''' <summary>
    ''' The button caption doubles as the program's run state. "Run Prog. 1" sends cmd1 0x42 and
    ''' locks the other program buttons, and the stop caption sends cmd1 0x43 and unlocks them. In
    ''' both cases cmd2 carries the zero-based program number, 0 for program 1.
    ''' </summary>
    Private Sub RunProgram1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunProgram1.Click
        ' In VB, comparing a string with Nothing using = also matches an empty string, so an empty
        ' ID field is rejected here.
        If Field_EZRainID1.Text = Nothing Then
            MsgBox("Error - No ID set for EZRainID")
            Exit Sub
        End If
        ' The EZRain flag is set after DisableAllStateMachines, so ProcessInsteon routes the
        ' acknowledgement to ProcessEZRainInsteon.
        Call DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If RunProgram1.Text = "Run Prog. 1" Then
            RunProgram1.Text = "Stop Prog. 1"
            RunProgram2.Enabled = False
            RunProgram3.Enabled = False
            RunProgram4.Enabled = False
            SendINSTEONWrapper(Field_EZRainID1.Text, &H42, &H0, "", 3)
        Else
            RunProgram1.Text = "Run Prog. 1"
            RunProgram2.Enabled = True
            RunProgram3.Enabled = True
            RunProgram4.Enabled = True
            SendINSTEONWrapper(Field_EZRainID1.Text, &H43, &H0, "", 3)
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as RunProgram1_Click for program 2, with cmd2 set to 1.
    ''' </summary>
    Private Sub RunProgram2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunProgram2.Click
        If Field_EZRainID1.Text = Nothing Then
            MsgBox("Error - No ID set for EZRainID")
            Exit Sub
        End If
        Call DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If RunProgram2.Text = "Run Prog. 2" Then
            RunProgram2.Text = "Stop Prog. 2"
            RunProgram1.Enabled = False
            RunProgram3.Enabled = False
            RunProgram4.Enabled = False
            SendINSTEONWrapper(Field_EZRainID1.Text, &H42, &H1, "", 3)
        Else
            RunProgram2.Text = "Run Prog. 2"
            RunProgram1.Enabled = True
            RunProgram3.Enabled = True
            RunProgram4.Enabled = True
            SendINSTEONWrapper(Field_EZRainID1.Text, &H43, &H1, "", 3)
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for program 3, with cmd2 set to 2.
    ''' </summary>
    Private Sub RunProgram3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunProgram3.Click
        If Field_EZRainID1.Text = Nothing Then
            MsgBox("Error - No ID set for EZRainID")
            Exit Sub
        End If
        Call DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If RunProgram3.Text = "Run Prog. 3" Then
            RunProgram3.Text = "Stop Prog. 3"
            RunProgram2.Enabled = False
            RunProgram1.Enabled = False
            RunProgram4.Enabled = False
            SendINSTEONWrapper(Field_EZRainID1.Text, &H42, &H2, "", 3)
        Else
            RunProgram3.Text = "Run Prog. 3"
            RunProgram2.Enabled = True
            RunProgram1.Enabled = True
            RunProgram4.Enabled = True
            SendINSTEONWrapper(Field_EZRainID1.Text, &H43, &H2, "", 3)
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for program 4, with cmd2 set to 3.
    ''' </summary>
    Private Sub RunProgram4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunProgram4.Click
        If Field_EZRainID1.Text = Nothing Then
            MsgBox("Error - No ID set for EZRainID")
            Exit Sub
        End If
        Call DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If RunProgram4.Text = "Run Prog. 4" Then
            RunProgram4.Text = "Stop Prog. 4"
            RunProgram2.Enabled = False
            RunProgram3.Enabled = False
            RunProgram1.Enabled = False
            SendINSTEONWrapper(Field_EZRainID1.Text, &H42, &H3, "", 3)
        Else
            RunProgram4.Text = "Run Prog. 4"
            RunProgram2.Enabled = True
            RunProgram3.Enabled = True
            RunProgram1.Enabled = True
            SendINSTEONWrapper(Field_EZRainID1.Text, &H43, &H3, "", 3)
        End If
    End Sub

    ''' <summary>
    ''' Sends cmd1 0x44 with cmd2 6. No caption or button state changes.
    ''' </summary>
    Private Sub SkipBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkipBack.Click
        If Field_EZRainID1.Text = Nothing Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Call DisableAllStateMachines()
        EZRainState.EZRainActive = True
        'same button can't be turned on and off, so just send the command
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, &H6, "", 3)
    End Sub


    ''' <summary>
    ''' Sends cmd1 0x44 with cmd2 5. No caption or button state changes.
    ''' </summary>
    Private Sub SkipFwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkipFwd.Click
        If Field_EZRainID1.Text = Nothing Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Call DisableAllStateMachines()
        EZRainState.EZRainActive = True
        'same button can't be turned on and off, so just send the command
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, &H5, "", 3)
    End Sub

    ''' <summary>
    ''' Toggles zone 1 by its caption. The run caption sends cmd1 0x40 and the stop caption sends
    ''' 0x41, both with cmd2 0 for zone 1.
    ''' </summary>
    Private Sub ActivateZone01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivateZone01.Click
        If Field_EZRainID1.Text = Nothing Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Call DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If ActivateZone01.Text = "Run Zone 1" Then 'Turn the zone on
            SendINSTEONWrapper(Field_EZRainID1.Text, &H40, &H0, "", 3)
            ActivateZone01.Text = "Stop Zone 1"
            ' Only the captions of zones 2 to 8 are reset. No command is sent to those zones.
            ActivateZone02.Text = "Run Zone 2" 'pre-set the others to off
            ActivateZone03.Text = "Run Zone 3"
            ActivateZone04.Text = "Run Zone 4"
            ActivateZone05.Text = "Run Zone 5"
            ActivateZone06.Text = "Run Zone 6"
            ActivateZone07.Text = "Run Zone 7"
            ActivateZone08.Text = "Run Zone 8"
        Else 'Turn the zone off
            SendINSTEONWrapper(Field_EZRainID1.Text, &H41, &H0, "", 3)
            ActivateZone01.Text = "Run Zone 1"
        End If

    End Sub
#End Region

End Class
End Namespace
