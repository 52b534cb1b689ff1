' Sends commands to a device whose ID is typed into Field_EZRainID1 and sends settings to the
' bridge. Each device handler calls DisableAllStateMachines, raises EZRainState.EZRainActive, sets
' any request flags it needs and then makes one SendINSTEONWrapper call. Value reads and writes
' use Combo_ZoneRunTimeSelect to pick an eight-address window, flag GetEZRainTimes or
' PutEZRainTimes, and send the same &H28 command. GetEZRainTimeValue and UpdateEZRainTimes map any
' address onto the eight Numeric_Zone controls. The Update helpers marshal onto the UI thread
' through Invoke, so other threads can call them. The bridge handlers build tagged command
' strings, add the password when SecurityEnabled is checked, and write the strings as ASCII bytes
' to EZBridgeConnection.stream.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.VisualBasic.DateAndTime

Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles zone 2. The button caption is the only record of whether this zone was started here,
    ''' so the "Run Zone 2" text compared below must match the designer caption exactly, or the
    ''' handler will always take the stop branch.
    ''' </summary>
    Private Sub ActivateZone02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivateZone02.Click
        ' An empty ID stops the handler before any state changes, so a rejected click leaves the
        ' flags and captions untouched.
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If


        ' DisableAllStateMachines runs before EZRainActive is raised, so the flag set on the next
        ' line is in place after the other machines have been turned off.
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If ActivateZone02.Text = "Run Zone 2" Then
            ' Start command &H40 with a zone index. Each handler passes its zone number minus one,
            ' so Zone 2 sends 1 and Zone 8 sends 7.
            SendINSTEONWrapper(Field_EZRainID1.Text, &H40, 1, "", 3)
            ActivateZone02.Text = "Stop Zone 2"
            ' Only the captions of the other zones are reset. No stop command is sent for them, so
            ' the form shows at most one zone as running.
            ActivateZone01.Text = "Run Zone 1"
            ActivateZone03.Text = "Run Zone 3"
            ActivateZone04.Text = "Run Zone 4"
            ActivateZone05.Text = "Run Zone 5"
            ActivateZone06.Text = "Run Zone 6"
            ActivateZone07.Text = "Run Zone 7"
            ActivateZone08.Text = "Run Zone 8"
        Else
            ' Stop command &H41 for the same index. The other captions are left as they were.
            SendINSTEONWrapper(Field_EZRainID1.Text, &H41, 1, "", 3)
            ActivateZone02.Text = "Run Zone 2"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as zone 2, with index 2 for both start and stop.
    ''' </summary>
    Private Sub ActivateZone03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivateZone03.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If ActivateZone03.Text = "Run Zone 3" Then
            SendINSTEONWrapper(Field_EZRainID1.Text, &H40, 2, "", 3)
            ActivateZone03.Text = "Stop Zone 3"
            ActivateZone02.Text = "Run Zone 2"
            ActivateZone01.Text = "Run Zone 1"
            ActivateZone04.Text = "Run Zone 4"
            ActivateZone05.Text = "Run Zone 5"
            ActivateZone06.Text = "Run Zone 6"
            ActivateZone07.Text = "Run Zone 7"
            ActivateZone08.Text = "Run Zone 8"
        Else
            SendINSTEONWrapper(Field_EZRainID1.Text, &H41, 2, "", 3)
            ActivateZone03.Text = "Run Zone 3"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as zone 2, with index 3.
    ''' </summary>
    Private Sub ActivateZone04_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateZone04.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If ActivateZone04.Text = "Run Zone 4" Then
            SendINSTEONWrapper(Field_EZRainID1.Text, &H40, 3, "", 3)
            ActivateZone04.Text = "Stop Zone 4"
            ActivateZone02.Text = "Run Zone 2"
            ActivateZone03.Text = "Run Zone 3"
            ActivateZone01.Text = "Run Zone 1"
            ActivateZone05.Text = "Run Zone 5"
            ActivateZone06.Text = "Run Zone 6"
            ActivateZone07.Text = "Run Zone 7"
            ActivateZone08.Text = "Run Zone 8"
        Else
            SendINSTEONWrapper(Field_EZRainID1.Text, &H41, 3, "", 3)
            ActivateZone04.Text = "Run Zone 4"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as zone 2, with index 4.
    ''' </summary>
    Private Sub ActivateZone05_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateZone05.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If ActivateZone05.Text = "Run Zone 5" Then
            SendINSTEONWrapper(Field_EZRainID1.Text, &H40, 4, "", 3)
            ActivateZone05.Text = "Stop Zone 5"
            ActivateZone02.Text = "Run Zone 2"
            ActivateZone03.Text = "Run Zone 3"
            ActivateZone04.Text = "Run Zone 4"
            ActivateZone01.Text = "Run Zone 1"
            ActivateZone06.Text = "Run Zone 6"
            ActivateZone07.Text = "Run Zone 7"
            ActivateZone08.Text = "Run Zone 8"
        Else
            SendINSTEONWrapper(Field_EZRainID1.Text, &H41, 4, "", 3)
            ActivateZone05.Text = "Run Zone 5"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as zone 2, with index 5.
    ''' </summary>
    Private Sub ActivateZone06_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateZone06.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If ActivateZone06.Text = "Run Zone 6" Then
            SendINSTEONWrapper(Field_EZRainID1.Text, &H40, 5, "", 3)
            ActivateZone06.Text = "Stop Zone 6"
            ActivateZone02.Text = "Run Zone 2"
            ActivateZone03.Text = "Run Zone 3"
            ActivateZone04.Text = "Run Zone 4"
            ActivateZone05.Text = "Run Zone 5"
            ActivateZone01.Text = "Run Zone 1"
            ActivateZone07.Text = "Run Zone 7"
            ActivateZone08.Text = "Run Zone 8"
        Else
            SendINSTEONWrapper(Field_EZRainID1.Text, &H41, 5, "", 3)
            ActivateZone06.Text = "Run Zone 6"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as zone 2, with index 6.
    ''' </summary>
    Private Sub ActivateZone07_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateZone07.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If ActivateZone07.Text = "Run Zone 7" Then
            SendINSTEONWrapper(Field_EZRainID1.Text, &H40, 6, "", 3)
            ActivateZone07.Text = "Stop Zone 7"
            ActivateZone02.Text = "Run Zone 2"
            ActivateZone03.Text = "Run Zone 3"
            ActivateZone04.Text = "Run Zone 4"
            ActivateZone05.Text = "Run Zone 5"
            ActivateZone06.Text = "Run Zone 6"
            ActivateZone01.Text = "Run Zone 1"
            ActivateZone08.Text = "Run Zone 8"
        Else
            SendINSTEONWrapper(Field_EZRainID1.Text, &H41, 6, "", 3)
            ActivateZone07.Text = "Run Zone 7"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as zone 2, with index 7, the highest index any zone handler sends.
    ''' </summary>
    Private Sub ActivateZone08_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateZone08.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        If ActivateZone08.Text = "Run Zone 8" Then
            SendINSTEONWrapper(Field_EZRainID1.Text, &H40, 7, "", 3)
            ActivateZone08.Text = "Stop Zone 8"
            ActivateZone02.Text = "Run Zone 2"
            ActivateZone03.Text = "Run Zone 3"
            ActivateZone04.Text = "Run Zone 4"
            ActivateZone05.Text = "Run Zone 5"
            ActivateZone06.Text = "Run Zone 6"
            ActivateZone07.Text = "Run Zone 7"
            ActivateZone01.Text = "Run Zone 1"
        Else
            SendINSTEONWrapper(Field_EZRainID1.Text, &H41, 7, "", 3)
            ActivateZone08.Text = "Run Zone 8"
        End If
    End Sub

    ''' <summary>
    ''' Every edit resets the firmware label. A query goes out only when the text is exactly eight
    ''' characters long, so typing an ID character by character sends once, on the eighth character,
    ''' and sends again whenever an edit brings the length back to eight.
    ''' </summary>
    Private Sub Field_EZRainID1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Field_EZRainID1.TextChanged
        UpdateEZRainFirmware("Not Connected")
        If Field_EZRainID1.Text.Length = 8 Then
            ' GetFirmwareState is set to 1 before &H28 is sent, so the state already exists when
            ' the send is made.
            EZRainState.EZRainGetFirmwareState = 1
            DisableAllStateMachines()
            EZRainState.EZRainActive = True
            SendINSTEONWrapper(Field_EZRainID1.Text, &H28, 0, "", 3)
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if it is attached with AddHandler. It
    ''' reads Field_EZRainID1, not a second field, and it sends before setting the flags.
    ''' </summary>
    Private Sub Field_EZRainID2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateEZRainFirmware("Not Connected")
        If Field_EZRainID1.Text.Length = 8 Then
            SendINSTEONWrapper(Field_EZRainID1.Text, &H28, 0, "", 3)
            EZRainState.EZRainGetFirmwareState = 1
            DisableAllStateMachines()
            EZRainState.EZRainActive = True
        End If
    End Sub

    ''' <summary>
    ''' Requests the eight values in the window chosen in Combo_ZoneRunTimeSelect. The window bounds
    ''' and GetEZRainTimes are stored in EZRainState before the single &amp;H28 send.
    ''' </summary>
    Private Sub Button_EZRainGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_EZRainGet.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Colours the Get button light blue, the same colour the zone fields take when they are
        ' edited.
        UpdateEZRainColor(Button_EZRainGet, Color.LightBlue)

        ' Index 4 selects addresses 0–7, and indexes 0 to 3 select 8–15, 16–23, 24–31 and 32–39.
        ' For example, index 2 gives start 24 and stop 31, and LastEZRainCommand is set to the
        ' same value as the start. Any other index, including -1 when nothing is selected, keeps
        ' the previous window.
        If Combo_ZoneRunTimeSelect.SelectedIndex = 4 Then
            EZRainState.LastEZRainCommand = 0
            EZRainState.EZRainStartAddress = 0
            EZRainState.EZRainStopAddress = 7
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 0 Then
            EZRainState.LastEZRainCommand = 8
            EZRainState.EZRainStartAddress = 8
            EZRainState.EZRainStopAddress = 15
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 1 Then
            EZRainState.LastEZRainCommand = 16
            EZRainState.EZRainStartAddress = 16
            EZRainState.EZRainStopAddress = 23
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 2 Then
            EZRainState.LastEZRainCommand = 24
            EZRainState.EZRainStartAddress = 24
            EZRainState.EZRainStopAddress = 31
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 3 Then
            EZRainState.LastEZRainCommand = 32
            EZRainState.EZRainStartAddress = 32
            EZRainState.EZRainStopAddress = 39
        End If

        ' The flags are set after DisableAllStateMachines and before the send, the same order the
        ' zone handlers use.
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        EZRainState.GetEZRainTimes = 1
        SetText(StatusStrip1, ToolStrip_MessageBar, "busy")
        SendINSTEONWrapper(Field_EZRainID1.Text, &H28, 0, "", 3)
    End Sub

    ''' <summary>
    ''' Writes the selected window. It uses the same window table as the Get handler but sets
    ''' PutEZRainTimes instead of GetEZRainTimes.
    ''' </summary>
    Private Sub Button_StoreEZRain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_StoreEZRain.Click

        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        UpdateEZRainColor(Button_StoreEZRain, Color.LightBlue)

        ' This index-to-window table appears three times in this file. All copies must stay
        ' identical, or Get, Store and the selection change will address different windows.
        If Combo_ZoneRunTimeSelect.SelectedIndex = 4 Then
            EZRainState.LastEZRainCommand = 0
            EZRainState.EZRainStartAddress = 0
            EZRainState.EZRainStopAddress = 7
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 0 Then
            EZRainState.LastEZRainCommand = 8
            EZRainState.EZRainStartAddress = 8
            EZRainState.EZRainStopAddress = 15
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 1 Then
            EZRainState.LastEZRainCommand = 16
            EZRainState.EZRainStartAddress = 16
            EZRainState.EZRainStopAddress = 23
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 2 Then
            EZRainState.LastEZRainCommand = 24
            EZRainState.EZRainStartAddress = 24
            EZRainState.EZRainStopAddress = 31
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 3 Then
            EZRainState.LastEZRainCommand = 32
            EZRainState.EZRainStartAddress = 32
            EZRainState.EZRainStopAddress = 39
        End If

        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        EZRainState.PutEZRainTimes = 1
        SetText(StatusStrip1, ToolStrip_MessageBar, "busy")
        SendINSTEONWrapper(Field_EZRainID1.Text, &H28, 0, "", 3)
    End Sub

    ''' <summary>
    ''' A change of selection immediately requests the new window, exactly as if Get were pressed,
    ''' and colours Button_EZRainGet. With an empty ID the error box also appears when the index is
    ''' changed from code.
    ''' </summary>
    Private Sub Combo_ZoneRunTimeSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_ZoneRunTimeSelect.SelectedIndexChanged
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        UpdateEZRainColor(Button_EZRainGet, Color.LightBlue)

        If Combo_ZoneRunTimeSelect.SelectedIndex = 4 Then
            EZRainState.LastEZRainCommand = 0
            EZRainState.EZRainStartAddress = 0
            EZRainState.EZRainStopAddress = 7
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 0 Then
            EZRainState.LastEZRainCommand = 8
            EZRainState.EZRainStartAddress = 8
            EZRainState.EZRainStopAddress = 15
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 1 Then
            EZRainState.LastEZRainCommand = 16
            EZRainState.EZRainStartAddress = 16
            EZRainState.EZRainStopAddress = 23
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 2 Then
            EZRainState.LastEZRainCommand = 24
            EZRainState.EZRainStartAddress = 24
            EZRainState.EZRainStopAddress = 31
        ElseIf Combo_ZoneRunTimeSelect.SelectedIndex = 3 Then
            EZRainState.LastEZRainCommand = 32
            EZRainState.EZRainStartAddress = 32
            EZRainState.EZRainStopAddress = 39
        End If

        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        EZRainState.GetEZRainTimes = 1
        SetText(StatusStrip1, ToolStrip_MessageBar, "busy")
        SendINSTEONWrapper(Field_EZRainID1.Text, &H28, 0, "", 3)
    End Sub

    '*****************************ZONE NUMERIC UPDATES**************************************
    Private Sub Numeric_Zone1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numeric_Zone1.ValueChanged
        ' Each zone field turns light blue when its value changes. This includes changes made by
        ' UpdateEZRainTimes, because setting Value raises ValueChanged whenever the value actually
        ' differs.
        UpdateEZRainColor(Numeric_Zone1, Color.LightBlue)
    End Sub
    Private Sub Numeric_Zone2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numeric_Zone2.ValueChanged
        UpdateEZRainColor(Numeric_Zone2, Color.LightBlue)
    End Sub
    Private Sub Numeric_Zone3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numeric_Zone3.ValueChanged
        UpdateEZRainColor(Numeric_Zone3, Color.LightBlue)
    End Sub
    Private Sub Numeric_Zone4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numeric_Zone4.ValueChanged
        UpdateEZRainColor(Numeric_Zone4, Color.LightBlue)
    End Sub
    Private Sub Numeric_Zone5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numeric_Zone5.ValueChanged
        UpdateEZRainColor(Numeric_Zone5, Color.LightBlue)
    End Sub
    Private Sub Numeric_Zone6_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numeric_Zone6.ValueChanged
        UpdateEZRainColor(Numeric_Zone6, Color.LightBlue)
    End Sub
    Private Sub Numeric_Zone7_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numeric_Zone7.ValueChanged
        UpdateEZRainColor(Numeric_Zone7, Color.LightBlue)
    End Sub
    Private Sub Numeric_Zone8_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numeric_Zone8.ValueChanged
        UpdateEZRainColor(Numeric_Zone8, Color.LightBlue)
    End Sub
    '*****************************End Numeric Updates**************************************

    '*****************************Start Thread Safe Code************************************
    Delegate Sub SetUpdateEZRainFirmware(ByVal text As String)
    ''' <summary>
    ''' Sets the firmware label from any thread. Off the UI thread it calls itself again through
    ''' Invoke, which blocks the caller until the UI thread has set the text.
    ''' </summary>
    Private Sub UpdateEZRainFirmware(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.Label_EZRainFirmware1.InvokeRequired Then
            Dim d As New SetUpdateEZRainFirmware(AddressOf UpdateEZRainFirmware)
            Me.Invoke(d, New Object() {text})
        Else
            Label_EZRainFirmware1.Text = text
        End If
    End Sub
    ''' <summary>
    ''' The confirmation comes before the ID check, so a user who answers Yes with no ID still sees
    ''' the error. Only a Yes reply sends &amp;H44 with 0.
    ''' </summary>
    Private Sub EZRainRestoreDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZRainRestoreDefaults.Click
        Dim response = MsgBox("All current presets will be cleared!  Continue?", MsgBoxStyle.YesNo)
        If response = MsgBoxResult.Yes Then ' User chose Yes.
            If Field_EZRainID1.Text = vbNullString Then
                MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            DisableAllStateMachines()
            EZRainState.EZRainActive = True
            SendINSTEONWrapper(Field_EZRainID1.Text, &H44, 0, "", 3)
        End If
    End Sub
    ''' <summary>
    ''' Sends &amp;H44 with 7. This handler and the next five have no empty-ID check, so the field
    ''' text is passed on whatever it holds.
    ''' </summary>
    Private Sub pumpcnfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pumpcnfg.Click
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, 7, "", 3)
    End Sub
    ''' <summary>
    ''' Sends &amp;H44 with 8.
    ''' </summary>
    Private Sub ValveCnfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValveCnfg.Click
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, 8, "", 3)
    End Sub
    ''' <summary>
    ''' Sends &amp;H44 with 9. The handler below uses 10, so the two differ only in that value.
    ''' </summary>
    Private Sub EZRainEnableMsgBroadcast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZRainEnableMsgBroadcast.Click
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, 9, "", 3)
    End Sub
    Private Sub EZRainDisableMsgBroadcast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZRainDisableMsgBroadcast.Click
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, 10, "", 3)
    End Sub
    ''' <summary>
    ''' Sends &amp;H44 with 3, paired with 4 in the next handler.
    ''' </summary>
    Private Sub EZRainInhibitOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZRainInhibitOn.Click
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, 3, "", 3)
    End Sub
    Private Sub EZRainInhibitOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZRainInhibitOff.Click
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, 4, "", 3)
    End Sub
    ''' <summary>
    ''' Checks the ID, then sends &amp;H44 with 254.
    ''' </summary>
    Private Sub EZRainDiagON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZRainDiagON.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, 254, "", 3)
    End Sub
    ''' <summary>
    ''' Sends &amp;H44 with &amp;HFF, which is 255, one above the value the ON handler uses.
    ''' </summary>
    Private Sub EZRainDiagOFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZRainDiagOFF.Click
        If Field_EZRainID1.Text = vbNullString Then
            MsgBox("Error - No ID set for EZRainID", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        DisableAllStateMachines()
        EZRainState.EZRainActive = True
        SendINSTEONWrapper(Field_EZRainID1.Text, &H44, &HFF, "", 3)
    End Sub
    Delegate Sub SetUpdateEZRainColor(ByVal button As Object, ByVal color As Color)
    ''' <summary>
    ''' Sets BackColor on any object passed in. With Option Strict Off, backcolor is bound at run
    ''' time, so an object without that property raises MissingMemberException. Numeric_Zone1 is
    ''' used as the thread check for every control on the form.
    ''' </summary>
    Private Sub UpdateEZRainColor(ByVal button As Object, ByVal color As Color)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.Numeric_Zone1.InvokeRequired Then
            Dim d As New SetUpdateEZRainColor(AddressOf UpdateEZRainColor)
            Me.Invoke(d, New Object() {button, color})
        Else
            button.backcolor = color
        End If
    End Sub
    ''' <summary>
    ''' Folds the slot into the range 1 to 8 by subtracting 8 while it is above 8. For example, 13
    ''' becomes 5 and reads Numeric_Zone5, 16 becomes 8, and 9 becomes 1. A slot of 0 or below
    ''' matches no branch and returns 0. The Decimal Value is converted to Integer implicitly, and
    ''' fractions are rounded to the nearest even number. Unlike the Update helpers, this function
    ''' reads the controls without Invoke.
    ''' </summary>
    Private Function GetEZRainTimeValue(ByVal timeslot As Integer) As Integer

        Dim timetoget As Integer
        While timeslot > 8
            timeslot = timeslot - 8
        End While

        If timeslot = 1 Then
            timetoget = Numeric_Zone1.Value
        ElseIf timeslot = 2 Then
            timetoget = Numeric_Zone2.Value
        ElseIf timeslot = 3 Then
            timetoget = Numeric_Zone3.Value
        ElseIf timeslot = 4 Then
            timetoget = Numeric_Zone4.Value
        ElseIf timeslot = 5 Then
            timetoget = Numeric_Zone5.Value
        ElseIf timeslot = 6 Then
            timetoget = Numeric_Zone6.Value
        ElseIf timeslot = 7 Then
            timetoget = Numeric_Zone7.Value
        ElseIf timeslot = 8 Then
            timetoget = Numeric_Zone8.Value
        End If

        Return timetoget
    End Function
    Delegate Sub SetUpdateEZRainTimes(ByVal timeslot As Integer, ByVal timetoupdate As Integer)
    ''' <summary>
    ''' Writes a value into the zone field chosen by the same folding, so slot 10 updates
    ''' Numeric_Zone2. Slots of 0 or below change nothing. A value outside a control's
    ''' Minimum/Maximum makes NumericUpDown throw ArgumentOutOfRangeException, which Invoke passes
    ''' back to the calling thread.
    ''' </summary>
    Private Sub UpdateEZRainTimes(ByVal timeslot As Integer, ByVal timetoupdate As Integer)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.Numeric_Zone1.InvokeRequired Then
            Dim d As New SetUpdateEZRainTimes(AddressOf UpdateEZRainTimes)
            Me.Invoke(d, New Object() {timeslot, timetoupdate})
        Else
            While timeslot > 8
                timeslot = timeslot - 8
            End While
            If timeslot = 1 Then
                Numeric_Zone1.Value = timetoupdate
            ElseIf timeslot = 2 Then
                Numeric_Zone2.Value = timetoupdate
            ElseIf timeslot = 3 Then
                Numeric_Zone3.Value = timetoupdate
            ElseIf timeslot = 4 Then
                Numeric_Zone4.Value = timetoupdate
            ElseIf timeslot = 5 Then
                Numeric_Zone5.Value = timetoupdate
            ElseIf timeslot = 6 Then
                Numeric_Zone6.Value = timetoupdate
            ElseIf timeslot = 7 Then
                Numeric_Zone7.Value = timetoupdate
            ElseIf timeslot = 8 Then
                Numeric_Zone8.Value = timetoupdate
            End If
        End If
    End Sub
    '*****************************End Thread Safe Code************************************

    Private Sub SetSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSecurity.Click
        ' Either connection flag enables the send, and in both cases the bytes go to
        ' EZBridgeConnection.stream.
        If (PLCConnection.Connected = True) Or (EZBridgeConnection.ClientConnection = True) Then
            Dim Commandstring As String
            Dim sendingBuffer() As Byte
            ' With password abc and security on, the result is
            ' <command>SetPasswd<Password>abc</Password><State>ON</State><secpasswd>abc</secpasswd></command>.
            ' The field text is inserted as typed, without escaping.
            Commandstring = "<command>SetPasswd"
            Commandstring = Commandstring & "<Password>"
            Commandstring = Commandstring & Password1.Text
            Commandstring = Commandstring & "</Password>"
            Commandstring = Commandstring & "<State>"
            If SecurityEnabled.Checked = True Then
                Commandstring = Commandstring & "ON"
            Else
                Commandstring = Commandstring & "OFF"
            End If
            Commandstring = Commandstring & "</State>"
            If SecurityEnabled.Checked = True Then
                Commandstring = Commandstring & "<secpasswd>" & Password1.Text & "</secpasswd>"
            End If
            Commandstring = Commandstring & "</command>"
            'send to EZBridge
            sendingBuffer = System.Text.Encoding.ASCII.GetBytes(Commandstring)
            ' The bytes come from Encoding.ASCII, which turns any non-ASCII character into '?', so
            ' such text reaches the bridge altered. The whole buffer is written in one call.
            EZBridgeConnection.stream.Write(sendingBuffer, 0, sendingBuffer.Length)
        Else
            MsgBox("Connect to EZBridge First")
        End If
    End Sub

    ''' <summary>
    ''' Fetches coordinates for the typed address as XML and fills the Latitude and Longitude boxes
    ''' from the elements with those names.
    ''' </summary>
    Private Sub Lookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lookup.Click

        Dim client As WebClient = New WebClient()
        Dim stream As System.IO.Stream = Nothing
        Try
            ' The address is percent-escaped before it is appended to the configured URL, so a
            ' space becomes %20 and reserved characters cannot change the query.
            stream = client.OpenRead(My.Settings.GeocodeURL & Uri.EscapeDataString(Address.Text))
            Dim textReader As XmlTextReader = New XmlTextReader(stream)
            ' DTD processing is set to Ignore and there is no resolver, so no DTD or external
            ' resource is loaded while parsing.
            textReader.DtdProcessing = DtdProcessing.Ignore
            textReader.XmlResolver = Nothing

            ' Read the Xml and extract longitude and lattitude coordinates
            Do While (textReader.Read())
                ' Two separate If checks are used instead of ElseIf. ReadInnerXml consumes the
                ' Latitude element and leaves the reader on the next node, so a Longitude element
                ' that follows directly is still caught by the second check. When an element
                ' occurs more than once, the last value wins.
                If textReader.Name = "Latitude" Then
                    Latitude.Text = textReader.ReadInnerXml()
                End If
                If textReader.Name = "Longitude" Then
                    Longitude.Text = textReader.ReadInnerXml()
                End If
            Loop
        Catch
            ' Any exception from the download or the parse ends up here. A box filled before the
            ' failure keeps its new value.
            MsgBox("Failed to Obtain Latitude / Longitude Information", MsgBoxStyle.Critical)
        Finally
            ' Runs on success and on failure. The stream is closed only if OpenRead returned one,
            ' and the client is always disposed.
            If stream IsNot Nothing Then stream.Close()
            client.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Sends the two coordinate boxes. Both must be non-empty, but their contents are not checked
    ''' as numbers and are sent exactly as typed.
    ''' </summary>
    Private Sub SetLatLong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetLatLong.Click
        If (PLCConnection.Connected = True) Or (EZBridgeConnection.ClientConnection = True) Then
            If (Latitude.Text <> "") And (Longitude.Text <> "") Then
                Dim sendingBuffer() As Byte
                Dim Commandstring As String
                Commandstring = "<command>SetLatLong"
                Commandstring = Commandstring & "<lat>"
                Commandstring = Commandstring & Latitude.Text
                Commandstring = Commandstring & "</lat>"
                Commandstring = Commandstring & "<long>"
                Commandstring = Commandstring & Longitude.Text
                Commandstring = Commandstring & "</long>"
                If SecurityEnabled.Checked = True Then
                    Commandstring = Commandstring & "<secpasswd>" & Password1.Text & "</secpasswd>"
                End If
                Commandstring = Commandstring & "</command>"
                'send to EZBridge
                sendingBuffer = System.Text.Encoding.ASCII.GetBytes(Commandstring)
                EZBridgeConnection.stream.Write(sendingBuffer, 0, sendingBuffer.Length)
            Else
                MsgBox("Use the lookup command to get a lat/long or enter them in by hand first.", MsgBoxStyle.Exclamation)
            End If

        Else
            MsgBox("Connect to EZBridge First")
        End If
    End Sub


    ''' <summary>
    ''' Sends two offsets in seconds derived from the selected index, together with two fixed
    ''' strings that are the same for every selection.
    ''' </summary>
    Private Sub SetTimeZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTimeZone.Click
        If (PLCConnection.Connected = True) Or (EZBridgeConnection.ClientConnection = True) Then
            ' This string sets instructs the EZBridge to set it's time zone via the API
            'NOTE: THIS IS JUST FOR NORTH AMERICA RIGHT NOW
            Dim Commandstring As String
            Dim sendingBuffer() As Byte
            Commandstring = "<command>SetTimeZone"
            ' The first value is (index + 5) × -3600, and the second uses index + 4, so it is
            ' always one hour, 3600, higher. For example, index 0 gives -18000 and -14400, and
            ' index 3 gives -28800 and -25200. With nothing selected, the index -1 gives -14400
            ' and -10800.
            Commandstring = Commandstring & "<parameter1>" & Convert.ToString((TimeZoneSelection.SelectedIndex + 5) * -60 * 60)
            Commandstring = Commandstring & "</parameter1>"
            Commandstring = Commandstring & "<parameter2>" & Convert.ToString((TimeZoneSelection.SelectedIndex + 4) * -60 * 60)
            Commandstring = Commandstring & "</parameter2>"
            Commandstring = Commandstring & "<parameter3>3.2.0/02:00:00</parameter3>"
            Commandstring = Commandstring & "<parameter4>11.1.0/02:00:00</parameter4>"
            If SecurityEnabled.Checked = True Then
                Commandstring = Commandstring & "<secpasswd>" & Password1.Text & "</secpasswd>"
            End If
            Commandstring = Commandstring & "</command>"
            'send to EZBridge
            sendingBuffer = System.Text.Encoding.ASCII.GetBytes(Commandstring)
            EZBridgeConnection.stream.Write(sendingBuffer, 0, sendingBuffer.Length)
        Else
            MsgBox("Connect to EZBridge First")
        End If
    End Sub

    ''' <summary>
    ''' Builds the clock string from the local time of the computer.
    ''' </summary>
    Private Sub SetEZBridgeTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEZBridgeTime.Click
        ' This string sets the EZBridge time to the computer clock time
        If (PLCConnection.Connected = True) Or (EZBridgeConnection.ClientConnection = True) Then
            Dim Commandstring As String
            Dim sendingBuffer() As Byte
            ' The space after SetClock, the space before </Time> and the one before </command> are
            ' part of the string that is sent.
            Commandstring = "<command>SetClock "
            Commandstring = Commandstring & "<Time>"
            ' Month, day, hour and minute are each padded to two digits. For example, 9:05 on
            ' March 7 contributes 0307 for the date and 0905 for the time.
            If Now.Month < 10 Then Commandstring = Commandstring & "0"
            Commandstring = Commandstring & Convert.ToString(Now.Month)
            If Now.Day < 10 Then Commandstring = Commandstring & "0"
            Commandstring = Commandstring & Convert.ToString(Now.Day)
            Commandstring = Commandstring & Convert.ToString(Now.DayOfWeek)
            If Now.Hour < 10 Then Commandstring = Commandstring & "0"
            Commandstring = Commandstring & Convert.ToString(Now.Hour)
            If Now.Minute < 10 Then Commandstring = Commandstring & "0"
            Commandstring = Commandstring & Convert.ToString(Now.Minute)
            ' The year is appended after the minutes as it is, with no padding.
            Commandstring = Commandstring & Convert.ToString(Now.Year)
            Commandstring = Commandstring & " </Time>"
            If SecurityEnabled.Checked = True Then
                Commandstring = Commandstring & "<secpasswd>" & Password1.Text & "</secpasswd>"
            End If
            Commandstring = Commandstring & " </command>"
            'send to EZBridge
            sendingBuffer = System.Text.Encoding.ASCII.GetBytes(Commandstring)
            EZBridgeConnection.stream.Write(sendingBuffer, 0, sendingBuffer.Length)
        Else
            MsgBox("Connect to EZBridge First")
        End If
    End Sub

End Class
End Namespace
