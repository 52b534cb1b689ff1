' Drives the XML console and help labels, the traffic logs and the EZBridge macro commands. Macro
' actions come from the command tables that Form1_Load fills. ActionTable picks a table by device
' type, MacroActorType_SelectedIndexChanged fills an action list from its texts, and MacroCommand
' turns the chosen command into the form that AddMacro carries. AddMacro, LstMacros and DelMacro
' are written straight to EZBridgeConnection.stream, so they need an open EZBridge connection.
Imports System.Text

Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "XML console templates and help"
    Private Sub Button_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Clear.Click
        ' The template choice is cleared first. The TextChanged events raised by the next lines
        ' then reach UpdateTemplate with no template and leave the send box alone until it is
        ' emptied last.
        ComboBox_Templates.SelectedIndex = -1
        ComboBox_C1C2.SelectedIndex = -1
        TextBoxDest.Text = ""
        TextBox_Flags.Text = ""
        TextBox_C1C2.Text = ""
        senddata.Text = ""
    End Sub

    ''' <summary>
    ''' Each help label shows the help text it holds in ToolTip1.
    ''' </summary>
    Private Sub HelpLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        Label155.Click, Label156.Click, Label161.Click, Label162.Click, Label163.Click, Label164.Click, Label166.Click, _
        Label167.Click, Label23.Click, Label36.Click, Label37.Click, Label46.Click, Label47.Click, LabelHelp1.Click, _
        LabelHelp2.Click, LabelHelp4.Click, LabelHelp5.Click, LabelHelp6.Click, LabelHelp7.Click, label32.Click
        ' Every handled label keeps its help in ToolTip1, so adding a label to this handler needs
        ' only its tooltip text.
        MsgBox(ToolTip1.GetToolTip(CType(sender, Control)), MsgBoxStyle.Information, "Help")
    End Sub
#End Region

#Region "INSTEON traffic"
    Private Sub ClearReceivedTraffic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearReceivedTraffic.Click
        ReceivedInsteonTraffic.Clear()
        ' Numbering starts again at 1 with the next logged line.
        FromTrafficCount = 0
    End Sub

    Private Sub ClearSentTraffic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearSentTraffic.Click
        SentInsteonTraffic.Clear()
        ToTrafficCount = 0
    End Sub
#End Region

#Region "EZBridge macros"
    ''' <summary>
    ''' The action texts of an EZBridge device type, in the order of EZBridgeTimerDeviceType.
    ''' </summary>
    Private Function ActionTable(ByVal devicetype As Integer, ByVal texts As Boolean) As String()
        ' Index 0 and any unmatched index, including -1 from an empty selection, use the on/off
        ' table. Index 2 is the X10 table.
        Select Case devicetype
            Case 1 : Return If(texts, DimmerCmdText, DimmerCmd)
            Case 2 : Return If(texts, OnOffX10CmdText, OnOffX10Cmd)
            Case 3 : Return If(texts, EZRainCmdText, EZRainCmd)
            Case 4 : Return If(texts, EZIOCmdText, EZIOCmd)
            Case Else : Return If(texts, OnOffCmdText, OnOffCmd)
        End Select
    End Function

    Private Sub MacroActorType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MacroActorType.SelectedIndexChanged, MacroResponderType.SelectedIndexChanged
        ' Filled item by item, so that the actor and responder lists keep their own selections.
        Dim actions As ComboBox = If(sender Is MacroActorType, MacroActorAction, MacroResponderAction)
        actions.Items.Clear()
        actions.Items.AddRange(ActionTable(CType(sender, ComboBox).SelectedIndex, True))
        ' Every table has entries, so index 0 always exists and an action is always selected.
        actions.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A device's command for the EZBridge: "C1xxC2yy" from the two bytes of the action, or the X10 action as it is.
    ''' </summary>
    Private Function MacroCommand(ByVal devicetype As ComboBox, ByVal action As ComboBox) As String
        ' A missing action selection falls back to the first action.
        Dim command As String = ActionTable(devicetype.SelectedIndex, False)(Math.Max(action.SelectedIndex, 0))
        ' X10 entries are words such as X10ON and are sent as they are. Byte-pair entries are
        ' split at offsets 0 and 3, so 11 FF becomes C111C2FF.
        If devicetype.SelectedIndex = 2 Then Return command
        Return "C1" & command.Substring(0, 2) & "C2" & command.Substring(3, 2)
    End Function

    ''' <summary>
    ''' A window edge: the sunrise or sunset offset when its box is ticked, else the hour and minute.
    ''' </summary>
    Private Function MacroTime(ByVal offset As Boolean, ByVal hour As NumericUpDown, ByVal minute As NumericUpDown) As String
        ' Offset edges take their hours and minutes from MacroRTHour and MacroRTMinute, not from
        ' the boxes passed in. Sunrise plus with 1 and 30 gives R+0130.
        If offset Then
            Dim edge As String = If(MacroSunriseP.Checked, "R+", If(MacroSunriseM.Checked, "R-", If(MacroSunsetP.Checked, "T+", "T-")))
            Return edge & MacroRTHour.Value.ToString("00") & MacroRTMinute.Value.ToString("00")
        End If
        ' Fixed times are four digits, so 7 and 5 give 0705.
        Return hour.Value.ToString("00") & minute.Value.ToString("00")
    End Function

    Private Sub AddMacro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMacro.Click
        Dim cmd As New StringBuilder("<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?> <command>AddMacro ")
        cmd.Append("<actor>" & MacroActorID.Text & "</actor> <acmd>" & MacroCommand(MacroActorType, MacroActorAction) & "</acmd> ")
        cmd.Append("<responder>" & MacroResponderID.Text & "</responder> <rcmd>" & MacroCommand(MacroResponderType, MacroResponderAction) & "</rcmd> ")
        ' The delay is six digits of hours, minutes and seconds, so 0, 2 and 30 give 000230.
        cmd.Append("<delay>" & MacroResponderDelayHour.Value.ToString("00") & MacroResponderDelayMinute.Value.ToString("00") & MacroResponderDelaySecond.Value.ToString("00") & "</delay> ")
        cmd.Append("<days>")
        ' Days are numbered as for timers, 1 = Sunday through 7 = Saturday.
        Dim days As CheckBox() = {MacroSunday, MacroMonday, MacroTuesday, MacroWednesday, MacroThursday, MacroFriday, MacroSaturday}
        For day As Integer = 0 To 6
            ' Only ticked days are appended, with no separators. Sunday, Tuesday and Thursday give
            ' 135, and no ticked day leaves the element empty.
            If days(day).Checked Then cmd.Append(day + 1)
        Next
        cmd.Append("</days> <window>")
        If MacroAnytime.Checked Then
            cmd.Append("anytime")
        Else
            ' Each edge is formatted on its own, so one window can mix both forms, for example
            ' 0700-T-0030.
            cmd.Append(MacroTime(MacroWindowP.Checked, MacroWindowStartHour, MacroWindowStartMinute) & "-" & MacroTime(MacroWindowM.Checked, MacroWindowEndHour, MacroWindowEndMinute))
        End If
        cmd.Append("</window> </command>")
        Dim Bytecmd() As Byte = Encoding.ASCII.GetBytes(cmd.ToString())
        EZBridgeConnection.stream.Write(Bytecmd, 0, Bytecmd.Length)
    End Sub

    Private Sub ListMacros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMacros.Click
        receivedata.Text = ""
        Dim Bytecmd() As Byte = Encoding.ASCII.GetBytes("<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?> <command>LstMacros</command>")
        EZBridgeConnection.stream.Write(Bytecmd, 0, Bytecmd.Length)
    End Sub

    Private Sub DeleteMacro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMacro.Click
        If MacroList.SelectedItem Is Nothing Then Return
        ' The record number follows "<MR>" up to the next tag.
        Dim selMacro As String = MacroList.SelectedItem.ToString
        ' An item "<MR>12<..." gives 12, the text from offset 4 up to the next "<".
        selMacro = selMacro.Substring(4, selMacro.IndexOf("<", 4) - 4)
        Dim Bytecmd() As Byte = Encoding.ASCII.GetBytes("<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?> <command>DelMacro <record>" & selMacro & "</record> </command>")
        EZBridgeConnection.stream.Write(Bytecmd, 0, Bytecmd.Length)
        ' The item is removed as soon as the command is written, without waiting for an answer.
        MacroList.Items.RemoveAt(MacroList.SelectedIndex)
    End Sub
#End Region

End Class
End Namespace
