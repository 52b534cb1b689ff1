Public Class FormTests
    ' Values written by one Form1 come back in the next; the clock labels run.
    <Fact>
    Public Sub SettingsComeBackAtNextStart()
        Dim form = Start()
        Ctl(form, "Field_EZBridgeIP").Text = "127.0.0.1"
        CType(Ctl(form, "CheckBox_Logging"), CheckBox).Checked = True
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = 2
        Ctl(form, "modulelinkid").Text = "12.34.56"
        form.Close()
        IO.File.WriteAllText("LINKMGRID", "12.34.56")
        form = Start(False)
        Assert.Equal("127.0.0.1", Ctl(form, "Field_EZBridgeIP").Text)
        Assert.True(CType(Ctl(form, "CheckBox_Logging"), CheckBox).Checked)
        Assert.Equal("8SA", Ctl(form, "ComboBox3").Text)
        Assert.Equal("12.34.56", Ctl(form, "modulelinkid").Text)
        Pump(1200)
        Assert.NotEqual("", Ctl(form, "CompTimeforPLC").Text)
        form.Close()
    End Sub

    ' A good ID is added and saved, a malformed one refused; a column click sorts; a double-click
    ' on a module ID field picks a saved ID.
    <Fact>
    Public Sub SavedIDsAddRefuseAndSort()
        Dim form = Start()
        For Each entry In {"0B.00.01=porch", "0A.00.02=attic", "bad=no"}
            Ctl(form, "txtSaveDeviceID").Text = entry.Split("="c)(0)
            Ctl(form, "txtSaveDescription").Text = entry.Split("="c)(1)
            Click(form, "btnAddSaved")
        Next
        Assert.Contains(Messages, Function(m) m.Contains("format of the Device ID is invalid"))
        Assert.Equal({"0B.00.01=porch", "0A.00.02=attic"}, IO.File.ReadAllLines("SavedIDs"))
        Dim list = CType(Ctl(form, "listviewSavedDeviceIDs"), ListView)
        Raise(list, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal("attic", list.Items(0).SubItems(1).Text)
        Raise(list, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal("porch", list.Items(0).SubItems(1).Text)
        For Each field In {"TextBoxDest", "EZUIRTID", "PLCTimerDeviceID"}
            Raise(Ctl(form, field), "OnDoubleClick", EventArgs.Empty)
            Assert.Equal("0B.00.01", Ctl(form, field).Text)
        Next
        form.Close()
        form = Start(False)
        Assert.Equal(2, CType(Ctl(form, "listviewSavedDeviceIDs"), ListView).Items.Count)
        form.Close()
    End Sub
End Class
