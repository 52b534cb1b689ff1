' Keeps a list of saved device IDs with descriptions in a list view, and lets the user add,
' delete, sort and pick from it. The list is stored in a plain text file named SavedIDs, one
' ID=description line per entry. LoadSavedIDs fills the list from that file, and every add or
' delete rewrites the whole file through SaveSavedIDs. Separate handlers import device and link
' lines from an XML file into syncStringArray and the LinksList box, and export the lines shown in
' LinksList back out as XML. Both XML handlers set flags in GetLinksState and remember the last
' path used in the files XMLreadPATH and XMLwritePATH.
Option Explicit On
Imports System.IO
Imports SDM3Server
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "version history"
    '1.0.0            11-27-2013
    '       Initial release.
    'keyword search SHU-103-100 to find desired changes
#End Region

#Region "Variable Declarations"

    ''' <summary>
    ''' In this file only CurrentModuleID is read, as the ID written into an exported XML device
    ''' header.
    ''' </summary>
    Public Structure Struct_CommStatus
        Dim SentMessage As Boolean
        Dim SendingMessage As Boolean
        Dim LastCmd1 As Short
        Dim command1, command2 As Short
        Dim CurrentModuleID As String 'SA.SA.SA
        Dim CurrentHops As Short
        Dim RetrySending As Short
        Dim TimerSending As Short
        Dim LastPeekAddress As Integer
        Dim LastPokeAddress As Integer
        Dim TotalProgress As Short
        Dim ProgressStep As Short
        Dim GetSetStep As Short
    End Structure

    ''' <summary>
    ''' In this file XMLLinksList, WriteLinks and SyncLinks are each set to 1 and getlinksactive to
    ''' True, and MaxLinkNumber caps how many link lines WriteXML_Button_Click writes.
    ''' </summary>
    Public Structure Struct_GetLinksState
        Dim getlinksactive As Boolean
        Dim AddLinks As Short
        Dim GetLinks As Short
        Dim DelLinks As Short
        Dim WriteLinks As Short
        Dim XMLLinksList As Short
        Dim SyncLinks As Short
        Dim CurrLinkNumber As Short
        Dim MaxLinkNumber As Short
        Dim MSB As Short
        Dim LSB As Short
        Dim Modify As Boolean
    End Structure

    Public Structure Struct_PLCConnection
        Dim UsePLC As Boolean
        Dim Connected As Boolean
        Dim PLCID As String
    End Structure

    Public Structure Struct_EZIOState
        Dim EZIOOutputPort As Short
        Dim SelectedDevice As Short
        Dim WriteAlarm As Short
        Dim GetGroupBehavior As Short
        Dim SetGroupBehavior As Short
        Dim EZIOGetFirmwareState As Short
        Dim EZIOActive As Boolean
        Dim GetOutTimes As Boolean
        Dim SetOutTimes As Boolean
        Dim ADRaw, ADRaw1 As UInt16
        Dim HoldByte As Short
        Dim RefreshOutput As Short
        Dim Override As Short
    End Structure

    Public Structure Struct_EZX10RFState
        Dim GetFirmwareState As Short
        Dim X10FilterRead As Short
        Dim X10FilterWrite As Short
        Dim GetLastUnitActivated As Boolean
        Dim Active As Boolean
        Dim ReadCodes As Short
        Dim WriteCodes As Short
        Dim CodeStep As Short
        Dim GlobalRetval As Short
        Dim FactoryReset As Short
    End Structure

    Public Structure Struct_EZRainState
        Dim EZRainGetFirmwareState As Short
        Dim LastEZRainCommand As Short
        Dim EZRainStartAddress, EZRainStopAddress As Short
        Dim GetEZRainTimes As Short
        Dim PutEZRainTimes As Short
        Dim EZRainActive As Boolean
    End Structure

    Public Structure Struct_EZSnsRFState
        Dim GetFirmwareState As Short
        Dim GetLastUnitActivated As Boolean
        Dim Active As Boolean
        Dim ReadCodes As Short
        Dim WriteCodes As Short
        Dim CodeStep As Short
        Dim GlobalRetval As Short
        Dim FactoryReset As Short
    End Structure

    Public Structure Struct_EZUIRT
        Dim GetFirmwareState As Short
        Dim GetLastCodeActivated As Boolean
        Dim Active As Boolean
        Dim ReadCodes As Short
        Dim WriteCodes As Short
        Dim ReadHouse As Boolean
        Dim WriteHouse As Boolean
        Dim CodeStep As Short
        Dim GlobalRetval As Short
        Dim FactoryReset As Short
        Dim selectedirtype As Short
        Dim houselabel As Short
    End Structure
    ''' <summary>
    ''' Holds one link entry's three-part device ID, group, controller flag and three data values,
    ''' the same fields each exported &lt;Link Rec&gt; line carries.
    ''' </summary>
    Public Structure Struct_LinkListStruct
        Dim RecordNumber As Short
        Dim DevID1 As Short
        Dim DevID2 As Short
        Dim DevID3 As Short
        Dim GID As Short
        Dim Controller As Boolean
        Dim LinkData1 As Short
        Dim LinkData2 As Short
        Dim LinkData3 As Short
    End Structure
    ''' <summary>
    ''' Keeps a multicast address, its port and the socket used with them together in one value.
    ''' </summary>
    Public Structure Struct_FindEZBridge
        Dim mcastAddress As System.Net.IPAddress
        Dim mcastPort As Integer
        Dim mcastSocket As System.Net.Sockets.Socket
    End Structure
    Public Structure Struct_EZBridgeConnection
        Dim stream As System.Net.Sockets.NetworkStream
        Dim ClientConnection As Boolean
        Dim UseEZBridge As Boolean
    End Structure

#End Region

#Region "ListView_Form1"
    '+++++++++++++++++++++++++++++ ListView on Window form1 functions ++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub LoadSavedIDs()

        'this procedure loads the listview control with data from disk file SavedIDs

        While listviewSavedDeviceIDs.Items.Count >= 1
            ' Always removes index 0 until nothing is left, so the list is empty before reloading
            ' and entries are not duplicated across calls.
            listviewSavedDeviceIDs.Items.RemoveAt(0)
        End While

        Try
            ' The relative name "SavedIDs" resolves against the process's current directory at the
            ' time of the call.
            Using savedfilereader = New IO.StreamReader("SavedIDs")
                Do While Not savedfilereader.EndOfStream
                    Dim addvalue As String = savedfilereader.ReadLine
                    ' Lines without "=" are skipped, and the split is at the first "=", so
                    ' "AA.BB.CC=Hall=Light" gives ID "AA.BB.CC" and description "Hall=Light".
                    If addvalue.IndexOf("=") >= 0 Then
                        Dim addkey As String = addvalue.Substring(0, addvalue.IndexOf("="))
                        Dim addval As String = addvalue.Substring(addvalue.IndexOf("=") + 1)
                        ' Dim record(2) makes three slots, 0 to 2, and only the first two are
                        ' filled, one per list column.
                        Dim record(2) As String
                        record(0) = addkey
                        record(1) = addval
                        Dim listrecord As New ListViewItem(record)
                        listviewSavedDeviceIDs.Items.Add(listrecord)
                    End If
                Loop
                savedfilereader.Close()
            End Using

        Catch ex As Exception
            'ignore this exception if file does not exist yet
        End Try
    End Sub

    Private Sub SaveSavedIDs()
        'this procedure writes the items in the SavedIDs listview control to disk
        Try
            ' Creating the writer truncates the file, so each call replaces the whole file with
            ' the current list in display order.
            Using wrt = New StreamWriter("SavedIDs")
                For Each itm As ListViewItem In listviewSavedDeviceIDs.Items
                    ' Writes the same ID=description layout that LoadSavedIDs parses, and a
                    ' description containing "=" survives the round trip because loading splits
                    ' only at the first "=".
                    wrt.WriteLine("{0}={1}", itm.SubItems(0).Text, itm.SubItems(1).Text)
                Next
                wrt.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show("Could not write SavedIDs file to disk.", "File open error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'SHU-103-100

    Private Sub MaxLinkNum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaxLinkNum.ValueChanged
        ' Keeps the upper link number from falling below the starting one; the assignment raises
        ' ValueChanged again, but the condition is then false, so it goes no deeper.
        If MaxLinkNum.Value < FromLinkNumber.Value Then
            MaxLinkNum.Value = FromLinkNumber.Value
        End If
    End Sub

    Private Sub ReadXML_Button_Click(sender As System.Object, e As System.EventArgs) Handles ReadXML_Button.Click
        ' Numbering starts at 1, so this handler never fills syncStringArray(0) and the stored
        ' lines run from index 1.
        Dim LineCount As Short = 1
        Dim FileIDIndex As Short = 0
        Dim MSBIndex As Short = 0

        Dim Linkline As String
        Dim FoundDeviceRecord As Boolean = False
        Dim myStream As Stream = Nothing

        ClearSyncListBox()

        Dim openSyncFileDialog1 As New OpenFileDialog()

        ' set for XML file   SHU-103-110
        GetLinksState.XMLLinksList = 1
        DisableAllStateMachines()
        GetLinksState.getlinksactive = True

        openSyncFileDialog1.InitialDirectory = "c:\"
        Try
            ' The first line of XMLreadPATH, which the Finally block below writes after each
            ' successful open, becomes the starting folder; if that file can't be read the dialog
            ' opens at "c:\".
            Using rdr = New IO.StreamReader("XMLreadPATH")
                Dim readpath As String = rdr.ReadLine
                openSyncFileDialog1.InitialDirectory = readpath
                rdr.Close()
            End Using
        Catch ex As Exception
            'ignore the exception when the file doesn't contain a previous path
        End Try
        openSyncFileDialog1.Filter = "xml files (*.xml)|*.xml|All files (*.*)|*.*"
        openSyncFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog, so the
        ' relative names XMLreadPATH and SavedIDs still resolve to the same folder.
        openSyncFileDialog1.RestoreDirectory = True
        If openSyncFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                myStream = openSyncFileDialog1.OpenFile()
                If (myStream IsNot Nothing) Then
                    Dim sr As New StreamReader(myStream)
                    Do
                        Linkline = sr.ReadLine()
                        ' Only lines that begin exactly with "<Device Rec=" or "<Link Rec=" are
                        ' used, so a line with leading whitespace is ignored.
                        If Linkline.StartsWith("<Device Rec=") Then
                            FileIDIndex = Linkline.IndexOf("ID=")
                            MSBIndex = Linkline.IndexOf("MSB=")
                            ' A device line is kept only if Protocol="2" appears after position 0
                            ' and name="Default_01" is absent; a filtered device line is skipped,
                            ' but the link lines that follow it are still stored.
                            If Linkline.IndexOf("Protocol=""2""") > 0 And Linkline.IndexOf("name=""Default_01""") < 0 Then
                                syncStringArray(LineCount) = Linkline
                                LineCount += 1
                                ' The cut ends 13 characters past "ID=", which covers ID=, the two
                                ' quotes and an eight-character ID, and eight characters from
                                ' "MSB=" are appended, so a line with ID="1A.2B.3C" and MSB="3F"
                                ' shows as its text through ID="1A.2B.3C", two spaces, then
                                ' MSB="3F".
                                UpdateSyncListBox(Linkline.Substring(0, FileIDIndex + 13) & "  " & Linkline.Substring(MSBIndex, 8))
                                FoundDeviceRecord = True
                            End If
                        ElseIf Linkline.StartsWith("<Link Rec=") Then
                            ' Link lines are stored unfiltered and listed with five spaces of
                            ' indent under the device line above them.
                            syncStringArray(LineCount) = Linkline
                            LineCount += 1
                            UpdateSyncListBox("     " & Linkline)
                        End If
                    Loop Until sr.EndOfStream
                    sr.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("Cannot read file. Original error: " & ex.Message)
            Finally
                ' Check this again, since we need to make sure we didn't throw an exception on open.
                If (myStream IsNot Nothing) Then
                    ' Remembers the chosen file's full path for the next open dialog; this runs
                    ' whenever the file was opened, even if reading then failed.
                    Using wrt = New StreamWriter("XMLreadPATH")
                        wrt.Write(openSyncFileDialog1.FileName)
                        wrt.Close()
                    End Using
                    ' The slot after the last stored line is overwritten with spaces, so text left
                    ' there by an earlier, longer import is not read as part of this one.
                    syncStringArray(LineCount) = "                                   "
                    myStream.Close()
                End If
            End Try
        End If
        ' FoundDeviceRecord is set only by device lines that passed the protocol and name filter,
        ' so a file holding only links or filtered devices reports none found.
        If FoundDeviceRecord Then
            SetText(StatusStrip1, ToolStrip_MessageBar, "Select <Device Rec> entry to Synch Device")
        Else
            SetText(StatusStrip1, ToolStrip_MessageBar, "No <Device Rec> entries found in XML file")
        End If
        ' SHU-100-10
        GetLinksState.SyncLinks = 1
    End Sub

    Sub UpdateSyncListBox(ByVal localSyncData As String)
        ' Off the UI thread the text is passed to UpdateLinkListBox through Me.Invoke; on the UI
        ' thread it is added directly.
        If LinksList.InvokeRequired Then
            Dim d As New SetUpdateLinkListBox(AddressOf UpdateLinkListBox)
            Me.Invoke(d, New Object() {localSyncData})
        Else
            LinksList.Items.Add(localSyncData)
        End If
    End Sub

    Sub ClearSyncListBox()
        ' PLCAddTimer's InvokeRequired decides the thread; off the UI thread the method calls
        ' itself through Me.Invoke, and that second call takes the Clear branch.
        If PLCAddTimer.InvokeRequired Then
            Dim d As New SetClearSyncListBox(AddressOf ClearSyncListBox)
            Me.Invoke(d, New Object() {})
        Else
            LinksList.Items.Clear()
        End If
    End Sub

    Private Sub WriteXML_Button_Click(sender As System.Object, e As System.EventArgs) Handles WriteXML_Button.Click

        '2A.2A.2A Cntrlr="1" LD="42-XX-FF"
        Dim CntrlFlag As String
        Dim DevNum1, DevNum2, DevNum3 As String
        Dim Gnum As String
        Dim LineOfText As String
        Dim DeviceIndex As Short
        Dim LineCounter, j As Short
        Dim CurrentLink As Short
        Dim LinkLineNumber, LineLength As Short
        Dim RecordNumber, LastLinkNumber, LinkCount As Short
        Dim CurrentController As Boolean = False
        Dim GroupIndex As Short
        Dim DataNum1, DataNum2, DataNum3 As String
        Dim DataIndex As Short
        Dim MsbNum As String

        Dim myStream As Stream = Nothing
        Dim sr As StreamWriter = Nothing

        LineCounter = 0

        Dim saveFileDialog1 As New SaveFileDialog()

        GetLinksState.WriteLinks = 1  ' SHU-103-100
        GetLinksState.getlinksactive = True
        LastLinkNumber = GetLinksState.MaxLinkNumber - 1  ' end at zero
        saveFileDialog1.InitialDirectory = "c:\"

        Try
            Using rdr = New IO.StreamReader("XMLwritePATH")
                Dim readpath As String = rdr.ReadLine
                saveFileDialog1.InitialDirectory = readpath
                rdr.Close()
            End Using
        Catch ex As Exception
            'ignore the exception
        End Try

        saveFileDialog1.Filter = "xml files (*.xml)|*.xml|All files (*.*)|*.*"
        saveFileDialog1.FilterIndex = 1
        saveFileDialog1.RestoreDirectory = True

        ' The header's MSB attribute is "3F" when LinkDBSize shows "Large" and "0F" for any other
        ' text.
        If LinkDBSize.Text = "Large" Then
            MsbNum = "3F"
        Else
            MsbNum = "0F"
        End If

        Try
            ' LinkLineNumber is still 0 here, so this probe parses the first LinksList line; j
            ' becomes 1 only if the parse succeeds, and j = 0 below means the list is empty or its
            ' first line lacks the expected layout.
            LineOfText = LinksList.Items(LinkLineNumber)
            CurrentLink = LineOfText.IndexOf("Link Record ")  'Link Record 1-0*
            LineLength = LineOfText.IndexOf("-", (CurrentLink + 14), 4) - 13
            ' RecordNumber is a Short, so the substring after "Link Record " goes through VB's
            ' implicit string-to-number conversion, and non-numeric text throws.
            RecordNumber = LineOfText.Substring(CurrentLink + 12, LineLength)
            j = 1
        Catch ex As Exception
            'ignore the error
        End Try

        If j = 0 Then
            MessageBox.Show("Display Link Records list is empty or invalid for Save Display Link Records function.")
        Else

            If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    myStream = saveFileDialog1.OpenFile()
                    If (myStream IsNot Nothing) Then
                        sr = New StreamWriter(myStream)

                        ' check for if first link is record 1
                        LineOfText = ""
                        ' The <Device> header with ?-filled attributes and the <Links> opener are
                        ' written only when the first listed record is 1; CurrentController then
                        ' also triggers the closing tags, so a list that starts elsewhere yields
                        ' bare link lines.
                        If RecordNumber = 1 Then
                            LineOfText = "<Device Rec=""?"" name=""???????"" ID=""" + UCase(CommStatus.CurrentModuleID) + """ DevCat=""0x????"" Protocol=""2"" MSB=""" & MsbNum & """ Status=""0"">"
                            sr.WriteLine(LineOfText)
                            LineOfText = "<Links>"
                            sr.WriteLine(LineOfText)
                            CurrentController = True
                        End If

                        ' write out all link records 
                        LinkCount = LinksList.Items.Count
                        ' j enters the loop at 1 from the probe, so at most MaxLinkNumber lines
                        ' are written, and the loop also stops at the end of LinksList.
                        Do While j <= GetLinksState.MaxLinkNumber And LinkLineNumber < LinkCount
                            LineOfText = LinksList.Items(LinkLineNumber)
                            CurrentLink = LineOfText.IndexOf("Link Record ")  'Link Record 1-0*
                            LineLength = LineOfText.IndexOf("-", (CurrentLink + 14), 4) - 13
                            RecordNumber = LineOfText.Substring(CurrentLink + 12, LineLength)

                            ' A line is flagged as a controller entry when "Controller of Device:"
                            ' appears after position 0.
                            If LineOfText.IndexOf("Controller of Device:") > 0 Then
                                CntrlFlag = "Cntrlr=""1"""
                            Else
                                CntrlFlag = "Cntrlr=""0"""
                            End If

                            ' get ID number
                            DeviceIndex = LineOfText.IndexOf("Device:") + 8
                            DevNum1 = LineOfText.Substring(DeviceIndex, 2).Trim
                            DevNum2 = LineOfText.Substring(DeviceIndex + 3, 2).Trim
                            DevNum3 = LineOfText.Substring(DeviceIndex + 6, 2).Trim

                            ' get group number
                            GroupIndex = LineOfText.IndexOf("Group:") + 7
                            Gnum = LineOfText.Substring(GroupIndex, 2).Trim

                            ' get data
                            DataIndex = LineOfText.IndexOf("Data:") + 6
                            DataNum1 = LineOfText.Substring(DataIndex, 2).Trim
                            DataNum2 = LineOfText.Substring(DataIndex + 3, 2).Trim
                            DataNum3 = LineOfText.Substring(DataIndex + 6, 2).Trim

                            ' Each field is parsed as hex and printed again with Hex$, padded to
                            ' two digits, which fixes case and width; " a" trims to "a", converts
                            ' to 10 and is written as "0A", while non-hex text throws and ends at
                            ' the Catch message.
                            LineOfText = "<Link Rec=""" + RecordNumber.ToString + """  ID=""" + Hex$(Convert.ToInt32(DevNum1, 16)).PadLeft(2, "0"c) +
                                        "." + Hex$(Convert.ToInt32(DevNum2, 16)).PadLeft(2, "0"c) + "." + Hex$(Convert.ToInt32(DevNum3, 16)).PadLeft(2, "0"c) + """  "
                            ' For record 5, ID 1A.2B.3C, group 01, a controller entry and data
                            ' FF-1F-00, the line becomes <Link Rec="5"  ID="1A.2B.3C"  Grp="01"
                            ' Cntrlr="1" LD="FF-1F-00"/>.
                            LineOfText = LineOfText + "Grp=""" + Hex$(Convert.ToInt32(Gnum, 16)).PadLeft(2, "0"c) + """ " + CntrlFlag + " LD=""" + Hex$(Convert.ToInt32(DataNum1, 16)).PadLeft(2, "0"c) +
                                              "-" + Hex$(Convert.ToInt32(DataNum2, 16)).PadLeft(2, "0"c) +
                                              "-" + Hex$(Convert.ToInt32(DataNum3, 16)).PadLeft(2, "0"c) + """/>"

                            sr.WriteLine(LineOfText)
                            j = j + 1
                            LinkLineNumber = LinkLineNumber + 1
                        Loop

                        ' The closing tags, including an empty <scenes> element, are written only
                        ' when the matching header was.
                        If CurrentController Then
                            'write out the end of the XML file
                            LineOfText = "</Links>"
                            sr.WriteLine(LineOfText)
                            LineOfText = "<scenes>"
                            sr.WriteLine(LineOfText)
                            LineOfText = "</scenes>"
                            sr.WriteLine(LineOfText)
                            LineOfText = "</Device>"
                            sr.WriteLine(LineOfText)
                        End If
                        sr.Close()

                    End If
                Catch Ex As Exception
                    MessageBox.Show("Cannot write to file. Original error: " & Ex.Message)
                Finally
                    ' Lines written before an error are flushed to the file.
                    If sr IsNot Nothing Then sr.Close()
                    ' Check this again, since we need to make sure we didn't throw an exception on open.
                    If (myStream IsNot Nothing) Then
                        ' Stores the chosen path so the next save dialog starts from it; this runs
                        ' whenever the file was opened, even if writing then failed.
                        Using wrt As StreamWriter = New StreamWriter("XMLwritePATH")
                            wrt.Write(saveFileDialog1.FileName)
                            wrt.Close()
                        End Using
                        myStream.Close()
                    End If
                End Try
            End If
        End If
    End Sub


    Private Sub btnAddSaved_Click(sender As System.Object, e As System.EventArgs) Handles btnAddSaved.Click
        Dim validateID As String = txtSaveDeviceID.Text
        Dim validateparts() As String = validateID.Split("."c)
        Dim wrongID As Boolean = False
        Dim savedparts() As String
        Dim newListItem As ListViewItem

        If validateparts.Length <> 3 Then
            wrongID = True
        Else
            ' Only the shape is checked: three dot-separated parts of exactly two characters each,
            ' so "AA.BB.CC" passes and "A.BB.CC" or "AA.BB" is rejected.
            If validateparts(0).Length <> 2 Or validateparts(1).Length <> 2 Or validateparts(2).Length <> 2 Then
                wrongID = True
            End If
        End If
        If wrongID Then
            MessageBox.Show("The format of the Device ID is invalid.  It should be three hexadecimal numbers separated by periods (example: AA.BB.CC)", "Invalid ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        For Each itm As ListViewItem In listviewSavedDeviceIDs.Items
            ' IDs match without regard to case, so "aa.bb.cc" finds an existing "AA.BB.CC".
            If String.Compare(itm.SubItems(0).Text, txtSaveDeviceID.Text, True) = 0 Then
                If MessageBox.Show("This device is already in your list.  Overwrite the description?", "ID already exists", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' The loop is left at once after the removal, since removing from Items while For
                ' Each walks it would break the enumeration; the new entry is then appended at the
                ' end.
                listviewSavedDeviceIDs.Items.Remove(itm)
                Exit For
            End If
        Next

        ReDim savedparts(2)
        savedparts(0) = txtSaveDeviceID.Text
        savedparts(1) = txtSaveDescription.Text
        newListItem = New ListViewItem(savedparts)
        listviewSavedDeviceIDs.Items.Add(newListItem)

        ' Every add rewrites the SavedIDs file, so the disk copy follows the list.
        SaveSavedIDs()
    End Sub

    Private Sub btnDeleteSaved_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteSaved.Click
        If listviewSavedDeviceIDs.SelectedItems.Count = 0 Then
            MessageBox.Show("Select the item you want to delete, and then click this button again.", "Nothing selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Each selected item is offered in turn. The first Yes deletes that item, saves and stops,
        ' so at most one entry goes per click, while No or Cancel moves on to the next selected
        ' item.
        For Each itm As ListViewItem In listviewSavedDeviceIDs.SelectedItems
            If MessageBox.Show("Do you want to delete Device ID " + itm.SubItems(0).Text + "?", "Confirm", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                listviewSavedDeviceIDs.Items.Remove(itm)
                SaveSavedIDs()
                Exit For
            End If
        Next
    End Sub

    Private Sub listviewSavedDeviceIDs_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles listviewSavedDeviceIDs.SelectedIndexChanged
        ' With several items selected the text boxes end up holding the last one, and with none
        ' selected they keep their text.
        For Each itm As ListViewItem In listviewSavedDeviceIDs.SelectedItems
            txtSaveDeviceID.Text = itm.SubItems(0).Text
            txtSaveDescription.Text = itm.SubItems(1).Text
        Next
    End Sub

    Private Sub listviewSavedDeviceIDs_ColumnClick(sender As System.Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles listviewSavedDeviceIDs.ColumnClick
        Dim NewColumnHeader As System.Windows.Forms.ColumnHeader = listviewSavedDeviceIDs.Columns(e.Column)
        ' Tag starts as Nothing, which converts to False, so the first click on a column sorts
        ' ascending and each later click flips the direction.
        NewColumnHeader.Tag = Not CType(NewColumnHeader.Tag, Boolean)
        Dim SortData As Boolean = CType(NewColumnHeader.Tag, Boolean)
        Dim ItemCount As Integer = listviewSavedDeviceIDs.Items.Count
        ' BeginUpdate and EndUpdate hold off redrawing while every item is wrapped, removed and
        ' re-added in sorted order.
        listviewSavedDeviceIDs.BeginUpdate()
        Dim SortWrappers As New System.Collections.ArrayList()
        Dim i As Integer
        For i = 0 To ItemCount - 1
            SortWrappers.Add(New SortWrapper(listviewSavedDeviceIDs.Items(i), e.Column))
        Next
        SortWrappers.Sort(0, SortWrappers.Count, New SortWrapper.SortComparer(SortData))
        listviewSavedDeviceIDs.Items.Clear()
        For i = 0 To ItemCount - 1
            listviewSavedDeviceIDs.Items.Add(CType(SortWrappers(i), SortWrapper).sortItem)
        Next
        listviewSavedDeviceIDs.EndUpdate()
    End Sub

    Private Sub InsteonID_DoubleClick(sender As System.Object, e As System.EventArgs) Handles _
        TextBoxDest.DoubleClick, modulelinkid.DoubleClick, EZUIRTID.DoubleClick, EZSnsRFID.DoubleClick, _
        EZX10RFID.DoubleClick, MacroActorID.DoubleClick, Field_EZRainID1.DoubleClick, EZBridgeTimerDeviceID.DoubleClick, _
        PLCTimerDeviceID.DoubleClick, field_EZIOModuleID1.DoubleClick
        ' One handler serves every listed ID box: it opens the picker modally over the saved-ID
        ' list and writes a non-blank choice into whichever box was double-clicked.
        Dim idform As New IDpick
        idform.ParentListView = listviewSavedDeviceIDs
        idform.ShowDialog()
        If idform.SelectedID <> "" Then CType(sender, TextBox).Text = idform.SelectedID
    End Sub

#End Region

    Private Sub ComboBox_C1C2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_C1C2.SelectedIndexChanged
        ' VB compares a string with Nothing as if Nothing were empty, so empty combo text skips
        ' the update; otherwise the text before the first "-" goes into TextBox_C1C2, so "42-Name"
        ' gives "42".
        If ComboBox_C1C2.Text <> Nothing Then
            TextBox_C1C2.Text = ComboBox_C1C2.Text.Split("-")(0)
            UpdateTemplate(sender, e)
        End If
    End Sub

End Class

''' <summary>
''' Pairs a ListViewItem with one column index so an ArrayList of wrappers can be sorted by that
''' column's text and the items read back in order.
''' </summary>
Public Class SortWrapper
    Friend sortItem As ListViewItem
    Friend sortColumn As Integer


    Public Sub New(ByVal Item As ListViewItem, ByVal iColumn As Integer)
        sortItem = Item
        sortColumn = iColumn
    End Sub

    Public ReadOnly Property Text() As String
        Get
            Return sortItem.SubItems(sortColumn).Text
        End Get
    End Property


    Public Class SortComparer

        Implements System.Collections.IComparer

        ''' <summary>
        ''' True keeps the comparison's order (ascending), and False negates it.
        ''' </summary>
        Dim ascending As Boolean

        Public Sub New(ByVal asc As Boolean)
            ascending = asc
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
           Implements System.Collections.IComparer.Compare

            Dim s1 As SortWrapper = CType(x, SortWrapper)
            Dim s2 As SortWrapper = CType(y, SortWrapper)

            Dim text1 As String = s1.sortItem.SubItems(s1.sortColumn).Text
            Dim text2 As String = s2.sortItem.SubItems(s2.sortColumn).Text

            ' String.CompareTo compares culture-aware and character by character, so "10" sorts
            ' before "9"; both arguments must be SortWrapper objects or the casts above throw.
            Return text1.CompareTo(text2) * IIf(ascending, 1, -1)

        End Function

    End Class

End Class
End Namespace
