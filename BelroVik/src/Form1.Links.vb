' Drives the link-management, EZIO and EZBridge setup controls of the form. Button handlers set
' the shared GetLinksState, EZIOState and CommStatus fields, call DisableAllStateMachines, and
' send one opening request to the device through SendINSTEONWrapper. A link record is addressed by
' a page byte (MSB) and an offset byte (LSB): Set_MSB_LSB derives them from CurrLinkNumber, and
' decrementlsb steps back one record at a time. UpdateLinkListBox and ClearLinkListBox keep
' LinksList and the LinkListStruct array in step. LinksList_SelectedIndexChanged either starts a
' device sync or copies a record into the add-link fields, while bridge settings go as XML-style
' text over EZBridgeConnection.stream and firmware goes by FTP upload.
#Region "Imports"
Imports System
Imports System.IO
Imports System.Text
Imports System.Net.Sockets
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
#End Region

Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "NTP Server Functions"

    ''' <summary>
    ''' Sends the server name from textBox7 as a SetNTPServer command. The password is nested inside
    ''' the command only when security is on, giving for example
    ''' &lt;command&gt;SetNTPServer&lt;NTPServer&gt;name&lt;/NTPServer&gt;&lt;secpasswd&gt;pw&lt;/secpasswd&gt;&lt;/command&gt;.
    ''' </summary>
    Private Sub NTPServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NTPServer.Click
        Dim sendBytes As [Byte]()
        Dim sendStr As String
        ' Or evaluates both sides, and either flag being set is enough to send; with neither set
        ' the user is told to connect first.
        If PLCConnection.Connected Or EZBridgeConnection.ClientConnection Then
            sendStr = "<command>SetNTPServer"
            sendStr &= "<NTPServer>"
            sendStr &= textBox7.Text
            sendStr &= "</NTPServer>"
            If SecurityEnabled.Checked Then
                sendStr &= "<secpasswd>" & Password1.Text & "</secpasswd>"
            End If
            sendStr &= "</command>"

            ' The command goes out as ASCII bytes in a single write, and no reply is awaited here.
            sendBytes = Encoding.ASCII.GetBytes(sendStr)
            EZBridgeConnection.stream.Write(sendBytes, 0, sendBytes.Length)
        Else
            MsgBox("Connect to EZBridge First")
        End If
    End Sub

#End Region

#Region "Upgrade"

    ''' <summary>
    ''' Uploads the chosen .bin file by FTP as image.bin at the address in Field_EZBridgeIP, showing
    ''' progress, then drops the bridge connection whatever the outcome.
    ''' </summary>
    Private Sub UpgradeModule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeModule.Click
        Dim file As New OpenFileDialog
        file.InitialDirectory = "c:\"
        file.Filter = "ezbridge upgrade file (*.bin)|*.bin"
        file.FilterIndex = 1
        file.RestoreDirectory = True
        Dim BinaryReader As System.IO.FileStream = Nothing
        Dim RequestStream As System.IO.Stream = Nothing
        Dim Response As System.Net.FtpWebResponse = Nothing
        If file.ShowDialog() = DialogResult.OK Then
            Try
                Dim Request As System.Net.FtpWebRequest
                '/// Create an FTP Request
                Request = DirectCast(System.Net.WebRequest.Create("ftp://" & Field_EZBridgeIP.Text & "/image.bin"), System.Net.FtpWebRequest)
                '/// Change the WebRequest to Upload a File
                Request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                ' With no proxy and no kept-alive connection, the request goes directly to the
                ' address given and the control connection is not reused afterwards.
                Request.Proxy = Nothing
                Request.KeepAlive = False
                '/// Use Binary, notASCII
                Request.UseBinary = True
                '/// Use Passive, not Active
                Request.UsePassive = True
                Request.Credentials = New Net.NetworkCredential("ezbridge", "FTP_PASSWORD_PLACEHOLDER")
                '/// Get the Stream to Write to
                RequestStream = Request.GetRequestStream
                '/// Create a new File Stream and Get the Bytes
                BinaryReader = System.IO.File.Open(file.FileName, IO.FileMode.Open)
                ' VB declares the upper bound, so this buffer holds 513 bytes. Size is the number
                ' of full-buffer reads expected: a 2052-byte file gives Ceiling(2052 / 513) = 4.
                Dim Buffer(512) As Byte
                Dim FileLength As Integer
                Dim Size As Object = Math.Ceiling(BinaryReader.Length / Buffer.Length)
                Dim count As Object = 0
                While True
                    FileLength = BinaryReader.Read(Buffer, 0, Buffer.Length)
                    ' A read of 0 bytes marks the end of the file. An empty file leaves here on
                    ' the first pass, before Size (then 0) is used as a divisor.
                    If FileLength = 0 Then Exit While
                    RequestStream.Write(Buffer, 0, FileLength)
                    count += 1
                    ' Percent of chunks sent: with Size 4 the bar reads 25, 50, 75 and 100 after
                    ' successive reads.
                    ToolStrip_ProgressBar.Value = Math.Round((count * 100) / Size)
                    ' The upload runs on the UI thread, so DoEvents lets the progress bar repaint
                    ' and the form respond between chunks.
                    System.Windows.Forms.Application.DoEvents()
                End While
                ToolStrip_ProgressBar.Value = 0
                RequestStream.Close()
                ' Closing the request stream ends the upload. GetResponse then waits for the
                ' server's reply, and an FTP failure surfaces here as a WebException.
                Response = DirectCast(Request.GetResponse, System.Net.FtpWebResponse)
                MsgBox("Update complete.  Wait two minutes prior to reconnection attempt")
            Catch sysExc As System.UriFormatException
                MsgBox(sysExc.Message)
            Catch ioExc As System.IO.IOException
                MsgBox(ioExc.Message)
            Catch webExc As System.Net.WebException
                MsgBox(webExc.Message)
            Finally
                '/// Cleanup
                If Not (Response Is Nothing) Then Response.Close()
                ' The Finally block runs after success or after any error. Each resource is closed
                ' only if it was opened, so a failure before the file or stream existed still
                ' reaches the disconnect below.
                If Not (BinaryReader Is Nothing) Then BinaryReader.Close()
                If Not (RequestStream Is Nothing) Then RequestStream.Close()

                '// Force Disconnect from EZBridge
                If Not (EZBridgeConnection.stream Is Nothing) Then EZBridgeConnection.stream.Close()
                ' The bridge client is closed and the connect button reset in every case, so after
                ' any upgrade attempt the user must connect again.
                If Not (client Is Nothing) Then client.Close()
                ConnectButton("Connect")
                EZBridgeConnection.ClientConnection = False
            End Try
        End If

    End Sub
#End Region

#Region "Security Found in EZBridge"

    ''' <summary>
    ''' SetSecurity is enabled only while both password boxes hold the same text; any difference
    ''' turns both red. Two empty boxes count as a match.
    ''' </summary>
    Private Sub Password1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Password1.TextChanged
        If Password1.Text <> Password2.Text Then
            Password1.BackColor = Color.Red
            Password2.BackColor = Color.Red
            SetSecurity.Enabled = False
        Else
            Password1.BackColor = Color.White
            Password2.BackColor = Color.White
            SetSecurity.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same check as Password1_TextChanged, so the state is right whichever box was edited last.
    ''' </summary>
    Private Sub Password2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Password2.TextChanged
        If Password1.Text <> Password2.Text Then
            Password1.BackColor = Color.Red
            Password2.BackColor = Color.Red
            SetSecurity.Enabled = False
        Else
            Password1.BackColor = Color.White
            Password2.BackColor = Color.White
            SetSecurity.Enabled = True
        End If
    End Sub

#End Region

#Region "Link Management State Machine"

    ''' <summary>
    ''' Steps the record address back by one 8-byte record. From LSB 8 it goes to 0 and returns
    ''' False. From LSB 0 it wraps to 248 on the next lower page (MSB 15 becomes 14) and returns
    ''' True, marking that a new page was entered.
    ''' </summary>
    Public Function decrementlsb() As Boolean
        If GetLinksState.LSB <= 0 Then
            GetLinksState.LSB = 248
            GetLinksState.MSB -= 1
            Return True
        Else
            GetLinksState.LSB -= 8
            Return False
        End If
    End Function


    ''' <summary>
    ''' Maps the 1-based CurrLinkNumber to its record's address. Thirty-two 8-byte records fill a
    ''' 256-byte page from offset 248 down to 0, and pages run down from MSB 15 (Small) or 63
    ''' (Large). Record 1 gives MSB 15, LSB 248; record 32 gives LSB 0; record 33 gives MSB 14, LSB
    ''' 248.
    ''' </summary>
    Private Sub Set_MSB_LSB()
        ' LinkDBSize must have a selection, since its text picks the top page.
        If LinkDBSize.SelectedItem.ToString = "Small" Then
            GetLinksState.MSB = 15
        Else
            GetLinksState.MSB = 63
        End If

        'each sector is independent of the other sectors so it is necessary to modify the most significant byte
        GetLinksState.MSB -= Math.Floor((GetLinksState.CurrLinkNumber - 1) / 32)

        GetLinksState.LSB = GetLinksState.CurrLinkNumber - 1
        ' Reduces the offset to the record's place in its page. For record 33 the value 32 is left
        ' as is, and 248 - 256 = -8 masked with 255 gives 248, the first slot of the page.
        While GetLinksState.LSB > 32
            GetLinksState.LSB -= 32
        End While
        GetLinksState.LSB = (248 - (GetLinksState.LSB * 8)) And 255
    End Sub

    ''' <summary>
    ''' Starts a listing of the module's link records from FromLinkNumber, asking for up to
    ''' MaxLinkNum records; the first request goes to the page of the starting record.
    ''' </summary>
    Private Sub ListLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListLinks.Click

        ' The module ID is written to the file LINKMGRID in the current working directory before
        ' each link operation, replacing any earlier content.
        Using myStream As StreamWriter = New StreamWriter("LINKMGRID")
            myStream.Write(modulelinkid.Text)
            myStream.Close()
        End Using

        GetLinksState.MaxLinkNumber = Convert.ToInt16(MaxLinkNum.Value)
        GetLinksState.XMLLinksList = 0

        DisableAllStateMachines()
        GetLinksState.getlinksactive = True

        SetText(StatusStrip1, ToolStrip_MessageBar, "Getting Links...")
        ClearLinkListBox()
        ' With SyncLinks cleared, a click in the list copies a record into the add-link fields
        ' instead of starting a sync. GetLinks = 1 makes UpdateLinkListBox append lines rather
        ' than replace them.
        GetLinksState.SyncLinks = 0
        GetLinksState.GetLinks = 1
        GetLinksState.CurrLinkNumber = Convert.ToInt16(FromLinkNumber.Value)
        GetLinksState.MaxLinkNumber = Convert.ToInt16(MaxLinkNum.Value)
        Set_MSB_LSB()
        SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
        ' Each record advances progress by an equal share, e.g. 100 / 50 = 2 per record when 50
        ' records are requested.
        CommStatus.ProgressStep = (100 / GetLinksState.MaxLinkNumber)
        CommStatus.TotalProgress = 0

    End Sub

    ''' <summary>
    ''' Deletes the selected record. Its number is read back from the list text, LinkData(0) is
    ''' zeroed to mark the record empty, and the page holding it is requested.
    ''' </summary>
    Private Sub DeleteLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLink.Click

        Using myStream As StreamWriter = New StreamWriter("LINKMGRID")
            myStream.Write(modulelinkid.Text)
            myStream.Close()
        End Using
        GetLinksState.XMLLinksList = 0
        GetLinksState.MaxLinkNumber = Convert.ToInt16(MaxLinkNum.Value)
        DisableAllStateMachines()
        GetLinksState.getlinksactive = True

        If (LinksList.SelectedIndex >= 0) Then
            Dim deviceNumber As String = LinksList.SelectedItem.ToString()
            ' Parses items of the form built by UpdateLinkListBox, 'Link Record 12 -- ...'.
            ' Everything through 'ecord' is dropped, then everything from ' --' on, leaving ' 12',
            ' which Trim turns into '12'.
            deviceNumber = deviceNumber.Remove(0, deviceNumber.IndexOf("ecord") + 5)
            deviceNumber = deviceNumber.Remove(deviceNumber.IndexOf(" --"), deviceNumber.Length - deviceNumber.IndexOf(" --"))
            deviceNumber = deviceNumber.Trim(" "c)
            SetText(StatusStrip1, ToolStrip_MessageBar, "Deleting link record " & deviceNumber)
            GetLinksState.CurrLinkNumber = Convert.ToInt32(deviceNumber, 10)
            ' With LinkData(0) at 0, UpdateLinkListBox removes this record's line instead of
            ' rewriting it.
            LinkData(0) = 0
            GetLinksState.DelLinks = 1
            ' Two steps in all, 50 percent each.
            CommStatus.ProgressStep = (100 / 2)
            CommStatus.TotalProgress = 0
            RecordNumberBox.Value = GetLinksState.CurrLinkNumber
            Set_MSB_LSB()
            ' CommStatus.LastPeekAddress holds the record's offset within the page being
            ' requested.
            CommStatus.LastPeekAddress = GetLinksState.LSB
            SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
        Else
            MsgBox("Select a link record to delete")
        End If
    End Sub

    ''' <summary>
    ''' Writes a link record. With a number in RecordNumberBox, that record's address is used and
    ''' Modify is set; otherwise the address starts at record 1, offset 248 of the top page, with
    ''' Modify left False.
    ''' </summary>
    Private Sub AddLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddLink.Click

        Using myStream As StreamWriter = New StreamWriter("LINKMGRID")
            myStream.Write(modulelinkid.Text)
            myStream.Close()
        End Using

        GetLinksState.XMLLinksList = 0

        DisableAllStateMachines()
        GetLinksState.getlinksactive = True
        GetLinksState.MaxLinkNumber = Convert.ToInt16(MaxLinkNum.Value)
        SetText(StatusStrip1, ToolStrip_MessageBar, "Adding link record")
        ClearLinkListBox()
        GetLinksState.AddLinks = 1
        GetLinksState.Modify = False
        GetLinksState.CurrLinkNumber = 1
        ' Eight steps of 12.5 percent.
        CommStatus.ProgressStep = (100 / 8)
        CommStatus.TotalProgress = 0

        If LinkDBSize.SelectedItem.ToString = "Small" Then
            GetLinksState.MSB = 15
        Else
            GetLinksState.MSB = 63
        End If

        ' Any exception while reading the record number or computing its address falls back to
        ' offset 248. Modify is True only if the whole branch completed, since it is set last.
        Try
            If (RecordNumberBox.Value > 0) Then
                GetLinksState.CurrLinkNumber = Convert.ToInt16(RecordNumberBox.Value)
                Set_MSB_LSB()
                CommStatus.LastPeekAddress = GetLinksState.LSB
                GetLinksState.Modify = True
            Else
                GetLinksState.LSB = 248
            End If
        Catch exp As Exception
            GetLinksState.LSB = 248
        End Try


        SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
    End Sub

    ''' <summary>
    ''' Can be called from any thread. When PLCAddTimer.InvokeRequired is true, the method re-runs
    ''' itself through Me.Invoke, so the list is only cleared on the thread that owns the form.
    ''' </summary>
    Sub ClearLinkListBox()
        If PLCAddTimer.InvokeRequired Then
            Dim d As New SetClearLinkListBox(AddressOf ClearLinkListBox)
            Me.Invoke(d, New Object() {})
        Else
            LinksList.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Shows the record held in the LinkData field under CurrLinkNumber and stores its fields in
    ''' LinkListStruct at the same index as its list line. Calls from other threads are marshalled
    ''' to the UI thread as in ClearLinkListBox.
    ''' </summary>
    Sub UpdateLinkListBox(ByVal localLinkData As Int16())
        If LinksList.InvokeRequired Then
            Dim d As New SetUpdateLinkListBox(AddressOf UpdateLinkListBox)
            Me.Invoke(d, New Object() {localLinkData})
        Else
            ' A listing adds a line; otherwise the line of the current record is replaced.
            Dim linksListIndex As Int16 = If(GetLinksState.GetLinks > 0, LinksList.Items.Count, GetLinksState.CurrLinkNumber - 1)
            Dim theLinkListString As String = "Link Record " & GetLinksState.CurrLinkNumber.ToString & " -- "
            ' A zeroed first byte, as DeleteLink_Click sets it, removes the record's line; bit 7
            ' is then clear too, so nothing is added below.
            If LinkData(0) = 0 Then
                LinksList.Items.RemoveAt(GetLinksState.CurrLinkNumber - 1)
            Else
                ' Bit 6 of the first byte chooses controller or responder.
                If (LinkData(0) And &H40) = &H40 Then
                    theLinkListString &= "Controller of Device: "
                    LinkListStruct(linksListIndex).Controller = True
                Else
                    theLinkListString &= "Responder to Device: "
                    LinkListStruct(linksListIndex).Controller = False
                End If
                ' Hex does not zero-pad and PadLeft pads with spaces, so the bytes 1A, 2B, 05 show
                ' as '1A.2B. 5'.
                theLinkListString &= Hex(LinkData(2)).PadLeft(2) & "." _
                                    & Hex(LinkData(3)).PadLeft(2) & "." _
                                    & Hex(LinkData(4)).PadLeft(2)
                theLinkListString &= "; Group: " & Hex(LinkData(1)).PadLeft(2)
                theLinkListString &= "; Data: " & Hex(LinkData(5)).PadLeft(2) & "," _
                                    & Hex(LinkData(6)).PadLeft(2) & "," _
                                    & Hex(LinkData(7)).PadLeft(2)

                LinkListStruct(linksListIndex).RecordNumber = GetLinksState.CurrLinkNumber
                LinkListStruct(linksListIndex).DevID1 = LinkData(2)
                LinkListStruct(linksListIndex).DevID2 = LinkData(3)
                LinkListStruct(linksListIndex).DevID3 = LinkData(4)
                LinkListStruct(linksListIndex).LinkData1 = LinkData(5)
                LinkListStruct(linksListIndex).LinkData2 = LinkData(6)
                LinkListStruct(linksListIndex).LinkData3 = LinkData(7)
                LinkListStruct(linksListIndex).GID = LinkData(1)

            End If
            'actual record 
            If ((LinkData(0) And &H80) = &H80) Then
                ' Only records with bit 7 set are shown. A listing appends the line; any other
                ' operation overwrites the line at CurrLinkNumber - 1, which requires list
                ' position N - 1 to hold record N.
                If (GetLinksState.GetLinks > 0) Then
                    LinksList.Items.Add(theLinkListString)
                Else
                    LinksList.Items.Item(GetLinksState.CurrLinkNumber - 1) = theLinkListString
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works in two modes. During an XML link list (getlinksactive with XMLLinksList &gt; 0),
    ''' SyncLinks is latched to 1 and a click on a '&lt;Device Rec=' line starts reading that
    ''' device's links. Otherwise the click copies the chosen record into the add-link fields.
    ''' </summary>
    Private Sub LinksList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinksList.SelectedIndexChanged
        Dim LinkListIndex As Int16
        ' Any exception inside is caught and dropped, for example one from SelectedIndex being -1
        ' after the list is cleared, and the event then does nothing more.
        Try

            If (GetLinksState.getlinksactive And GetLinksState.XMLLinksList > 0) Then
                GetLinksState.SyncLinks = 1
            End If
            If (GetLinksState.SyncLinks > 0) Then
                ' In VB, And binds tighter than Or. A device line qualifies when it is not named
                ' EZServe, or when it is and the PLC connection is in use.
                If (LinksList.Items.Item(LinksList.SelectedIndex).StartsWith("<Device Rec=") And _
                    (LinksList.Items.Item(LinksList.SelectedIndex).IndexOf("name=""EZServe""") < 0 Or _
                    LinksList.Items.Item(LinksList.SelectedIndex).IndexOf("name=""EZServe""") >= 0 And _
                    PLCConnection.UsePLC)) Then
                    ' syncStringArray runs two entries ahead of the list items, so list item i
                    ' matches syncStringArray(i + 2); the same offset is saved in
                    ' syncSelectedIndex.
                    LinkListIndex = LinksList.SelectedIndex + 2
                    GetLinksState.MaxLinkNumber = 0
                    ' Counts the consecutive '<Link Rec=' lines after the device line. If entries
                    ' +2, +3 and +4 are link lines and +5 is not, MaxLinkNumber ends at 3.
                    If (syncStringArray(LinkListIndex).IndexOf("Link Rec=") >= 0) Then
                        Do
                            GetLinksState.MaxLinkNumber += 1
                            LinkListIndex += 1
                        Loop While (syncStringArray(LinkListIndex).IndexOf("<Link Rec=") >= 0)
                    End If
                    ' The module ID is the 8 characters that follow ID=" in the device line.
                    modulelinkid.Text = LinksList.Items.Item(LinksList.SelectedIndex).Substring(LinksList.Items.Item(LinksList.SelectedIndex).IndexOf("ID=""") + 4, 8)

                    ' A device line with MSB="3F" (63) marks a large link database; anything else
                    ' is a small one with top page 15.
                    If (LinksList.Items.Item(LinksList.SelectedIndex).IndexOf("MSB=""3F""") > 0) Then
                        LinkDBSize.Text = "Large"
                        GetLinksState.MSB = 63
                    Else
                        LinkDBSize.Text = "Small"
                        GetLinksState.MSB = 15
                    End If
                    ' Reading starts at record 1, offset 248 of the top page, in steps of 12.5
                    ' percent.
                    GetLinksState.LSB = 248
                    CommStatus.ProgressStep = (100 / 8)
                    syncSelectedIndex = LinksList.SelectedIndex + 2
                    GetLinksState.CurrLinkNumber = 1
                    SendINSTEONWrapper(modulelinkid.Text, &H28, GetLinksState.MSB, "", 3)
                ElseIf (LinksList.Items.Item(LinksList.SelectedIndex).StartsWith("<Device Rec=") And _
                            (LinksList.Items.Item(LinksList.SelectedIndex).IndexOf("name=""EZServe""") > 0) And Not PLCConnection.UsePLC) Then
                    MsgBox("Synch Device for EZServe is not supported when connected through EZSrve")
                Else
                    MsgBox("Selected entry must be <Device Rec=x> ")
                End If

            Else
                ' LinkListStruct is indexed by list position, as UpdateLinkListBox fills it, so
                ' these fields match the clicked line.
                RecordNumberBox.Value = LinkListStruct(LinksList.SelectedIndex).RecordNumber
                AddLinkHID.Value = LinkListStruct(LinksList.SelectedIndex).DevID1
                AddLinkMID.Value = LinkListStruct(LinksList.SelectedIndex).DevID2
                AddLinkLID.Value = LinkListStruct(LinksList.SelectedIndex).DevID3
                AddLinkGI.Value = LinkListStruct(LinksList.SelectedIndex).GID
                AddLinkHLD.Value = LinkListStruct(LinksList.SelectedIndex).LinkData1
                AddLinkMLD.Value = LinkListStruct(LinksList.SelectedIndex).LinkData2
                AddLinkLLD.Value = LinkListStruct(LinksList.SelectedIndex).LinkData3
                AddLinkController.Checked = LinkListStruct(LinksList.SelectedIndex).Controller
                AddLinkResponder.Checked = Not LinkListStruct(LinksList.SelectedIndex).Controller
            End If
        Catch exc As Exception
        End Try
    End Sub

#End Region

#Region "EZIO State Machine"

    ''' <summary>
    ''' Each EZIO handler calls DisableAllStateMachines, sets EZIOActive and sends one request to
    ''' the module in field_EZIOModuleID1. The two reads here use command 49 or 4A hex with a zero
    ''' second byte.
    ''' </summary>
    Private Sub RefreshInputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshInputs.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H49, 0, "", 3)

    End Sub
    Private Sub RefreshSensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshSensor.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H4A, 0, "", 3)

    End Sub
    Private Sub RefreshAnalog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshAnalog1.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        ' Command 2B hex carries an address as its second byte (4D for the first analog input, 4F
        ' for the second), and the same address is kept in CommStatus.LastPeekAddress.
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H2B, &H4D, "", 3)
        CommStatus.LastPeekAddress = &H4D

    End Sub
    Private Sub RefreshAnalog2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshAnalog2.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H2B, &H4F, "", 3)
        CommStatus.LastPeekAddress = &H4F

    End Sub

    ''' <summary>
    ''' Each Activate button flips one bit of the cached output byte with Xor and sends the whole
    ''' byte with command 48 hex. From 05, Activate02 gives 07, and a second press returns to 05.
    ''' The cache holds only what this form has sent.
    ''' </summary>
    Private Sub Activate01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Activate01.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = EZIOState.EZIOOutputPort Xor &H1
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H48, EZIOState.EZIOOutputPort, "", 3)

    End Sub

    Private Sub Activate02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Activate02.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = EZIOState.EZIOOutputPort Xor &H2
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H48, EZIOState.EZIOOutputPort, "", 3)

    End Sub
    Private Sub Activate03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Activate03.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = EZIOState.EZIOOutputPort Xor &H4
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H48, EZIOState.EZIOOutputPort, "", 3)
    End Sub
    Private Sub Activate04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Activate04.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = EZIOState.EZIOOutputPort Xor &H8
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H48, EZIOState.EZIOOutputPort, "", 3)

    End Sub
    Private Sub Activate05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Activate05.Click
        DisableAllStateMachines()
        EZIOState.EZIOActive = True
        EZIOState.EZIOOutputPort = EZIOState.EZIOOutputPort Xor &H10
        SendINSTEONWrapper(field_EZIOModuleID1.Text, &H48, EZIOState.EZIOOutputPort, "", 3)

    End Sub

#End Region


End Class
End Namespace
