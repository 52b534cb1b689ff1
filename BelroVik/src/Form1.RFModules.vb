' Starts each operation on the EZX10RF, EZSnsRF and EZUIRT modules. Every handler first calls its
' module's Start function, which checks the ID, clears all state machines through Starting and
' replaces that module's state with a fresh one. Only after that does the handler set the flag or
' record address for the operation and send the opening message: &H28 for every operation except a
' factory reset, which sends &H4F. The state machines that handle the replies read the flags set
' here, so those flags must be set after the reset.
Namespace BelroVik
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' First address of the code records of the EZX10RF, EZSnsRF and EZUIRT, clear of the fixed
    ''' bytes their state machines read (0 to 5, and the X10 filters at 4 to 35).
    ''' </summary>
    Const CodeRecordBase As Short = 64

    ''' <summary>
    ''' Clears every state machine before a module's own starts from idle; False, with a
    ''' message, when the module has no ID.
    ''' </summary>
    Private Function Starting(ByVal id As TextBox) As Boolean
        ' An empty ID returns before DisableAllStateMachines, so any operation already running
        ' keeps going.
        If id.Text = "" Then
            SetText(StatusStrip1, ToolStrip_MessageBar, "Error - No ID set")
            Return False
        End If
        DisableAllStateMachines()
        SetText(StatusStrip1, ToolStrip_MessageBar, "busy")
        Return True
    End Function

#Region "EZX10RF"
    Private Sub EZX10RFID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZX10RFID.TextChanged
        SetText(EZX10RFMsg, EZX10RFMsg, "Not Connected")
        ' Only a complete eight-character ID such as AA.BB.CC starts the firmware query. Every
        ' partial edit just marks the module as not connected.
        If EZX10RFID.Text.Length = 8 Then
            ' Starting cannot fail here because an eight-character ID is not empty, so the result
            ' is not checked.
            StartEZX10RF()
            ' Set after StartEZX10RF, because the reset inside it would clear the flag.
            EZX10RFState.GetFirmwareState = 1
            SendINSTEONWrapper(EZX10RFID.Text, &H28, 0, "", 3)
        End If
    End Sub

    Private Function StartEZX10RF() As Boolean
        If Not Starting(EZX10RFID) Then Return False
        ResetX10RFState()
        EZX10RFState.Active = True
        Return True
    End Function

    Private Sub ReadCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadCodes.Click
        If Not StartEZX10RF() Then Exit Sub
        ' Records sit at CodeRecordBase plus the index times the record size, eight bytes here.
        ' Code 3 is therefore at 64 + 24 = 88.
        EZX10RFState.ReadCodes = CodeRecordBase + CodeIndex.Value * 8
        SendINSTEONWrapper(EZX10RFID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub WriteCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteCodes.Click
        If Not StartEZX10RF() Then Exit Sub
        EZX10RFState.WriteCodes = CodeRecordBase + CodeIndex.Value * 8
        SendINSTEONWrapper(EZX10RFID.Text, &H28, 0, "", 3)
    End Sub

    ''' <summary>
    ''' This also runs when a house is picked. A cleared selection (-1) is ignored before any state
    ''' is touched.
    ''' </summary>
    Private Sub EZX10RFFilterRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZX10RFFilterRead.Click, FilterHouseID.SelectedIndexChanged
        If FilterHouseID.SelectedIndex < 0 OrElse Not StartEZX10RF() Then Exit Sub
        ' Stored as the index plus one, so house A is 1 and the reset value 0 stays distinct from
        ' every house.
        EZX10RFState.X10FilterRead = FilterHouseID.SelectedIndex + 1
        SendINSTEONWrapper(EZX10RFID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub EZX10RFFilterWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZX10RFFilterWrite.Click
        If FilterHouseID.SelectedIndex < 0 OrElse Not StartEZX10RF() Then Exit Sub
        EZX10RFState.X10FilterWrite = FilterHouseID.SelectedIndex + 1
        SendINSTEONWrapper(EZX10RFID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub RefreshLastUnitActivated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshLastUnitActivated.Click
        If Not StartEZX10RF() Then Exit Sub
        EZX10RFState.GetLastUnitActivated = True
        SendINSTEONWrapper(EZX10RFID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub EZX10RF_RestoreFactoryConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZX10RF_RestoreFactoryConfiguration.Click
        ' AndAlso asks the question first, so answering No leaves every state machine as it is.
        If MsgBox("This will restore the EZX10RF factory configuration.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes AndAlso StartEZX10RF() Then
            EZX10RFState.FactoryReset = 1
            SendINSTEONWrapper(EZX10RFID.Text, &H4F, 0, "", 3)
        End If
    End Sub
#End Region

#Region "EZSnsRF"
    Private Sub EZSnsRFID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZSnsRFID.TextChanged
        SetText(Label_EZSnsRFConnect, Label_EZSnsRFConnect, "Not Connected")
        If EZSnsRFID.Text.Length = 8 Then
            StartEZSnsRF()
            EZSnsRFState.GetFirmwareState = 1
            SendINSTEONWrapper(EZSnsRFID.Text, &H28, 0, "", 3)
        End If
    End Sub

    Private Function StartEZSnsRF() As Boolean
        If Not Starting(EZSnsRFID) Then Return False
        ResetSnsRFState()
        EZSnsRFState.Active = True
        Return True
    End Function

    Private Sub RFCodeRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RFCodeRead.Click
        If Not StartEZSnsRF() Then Exit Sub
        ' EZSnsRF records are eight bytes, laid out as on the EZX10RF.
        EZSnsRFState.ReadCodes = CodeRecordBase + EZSnsRFCodeID.Value * 8
        SendINSTEONWrapper(EZSnsRFID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub RFCodeWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RFCodeWrite.Click
        If Not StartEZSnsRF() Then Exit Sub
        EZSnsRFState.WriteCodes = CodeRecordBase + EZSnsRFCodeID.Value * 8
        SendINSTEONWrapper(EZSnsRFID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub RefreshLastRFCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshLastRFCode.Click
        If Not StartEZSnsRF() Then Exit Sub
        EZSnsRFState.GetLastUnitActivated = True
        SendINSTEONWrapper(EZSnsRFID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub EZSnsRF_ResetFactoryConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZSnsRF_ResetFactoryConfiguration.Click
        If MsgBox("This will reset the EZSnsRF factory configuration.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes AndAlso StartEZSnsRF() Then
            EZSnsRFState.FactoryReset = 1
            SendINSTEONWrapper(EZSnsRFID.Text, &H4F, 0, "", 3)
        End If
    End Sub
#End Region

#Region "EZUIRT"
    Private Sub EZUIRTID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZUIRTID.TextChanged
        SetText(EZUIRT_Label, EZUIRT_Label, "Not Connected")
        If EZUIRTID.Text.Length = 8 Then
            StartEZUIRT()
            EZUIRTState.GetFirmwareState = 1
            SendINSTEONWrapper(EZUIRTID.Text, &H28, 0, "", 3)
        End If
    End Sub

    Private Function StartEZUIRT() As Boolean
        If Not Starting(EZUIRTID) Then Return False
        ResetEZUIRTState()
        EZUIRTState.Active = True
        Return True
    End Function

    Private Sub IRRecordRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IRRecordRead.Click
        If Not StartEZUIRT() Then Exit Sub
        ' EZUIRT records are six bytes, so record 3 is at 64 + 18 = 82.
        EZUIRTState.ReadCodes = CodeRecordBase + IRCodeNumber.Value * 6
        SendINSTEONWrapper(EZUIRTID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub IRRecordWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IRRecordWrite.Click
        If Not StartEZUIRT() Then Exit Sub
        EZUIRTState.WriteCodes = CodeRecordBase + IRCodeNumber.Value * 6
        ' When no IR type is chosen, the first type is used.
        EZUIRTState.selectedirtype = Math.Max(IRType.SelectedIndex, 0)
        SendINSTEONWrapper(EZUIRTID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub IRCodeRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IRCodeRefresh.Click
        If Not StartEZUIRT() Then Exit Sub
        EZUIRTState.GetLastCodeActivated = True
        SendINSTEONWrapper(EZUIRTID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub IRReadHouseCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IRReadHouseCode.Click
        If Not StartEZUIRT() Then Exit Sub
        EZUIRTState.ReadHouse = True
        SendINSTEONWrapper(EZUIRTID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub IRWriteHouseCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IRWriteHouseCode.Click
        ' A house must be chosen, and its code from X10HouseCodes is the value that gets written.
        If IRHouseCodeLabel.SelectedIndex < 0 OrElse Not StartEZUIRT() Then Exit Sub
        EZUIRTState.WriteHouse = True
        EZUIRTState.houselabel = X10HouseCodes(IRHouseCodeLabel.SelectedIndex)
        SendINSTEONWrapper(EZUIRTID.Text, &H28, 0, "", 3)
    End Sub

    Private Sub EZUIRTReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZUIRTReset.Click
        If MsgBox("This will reset the EZUIRT factory configuration.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes AndAlso StartEZUIRT() Then
            EZUIRTState.FactoryReset = 1
            SendINSTEONWrapper(EZUIRTID.Text, &H4F, 0, "", 3)
        End If
    End Sub
#End Region

End Class
End Namespace
