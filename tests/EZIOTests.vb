Public Class EZIOTests
    Private Shared Function Num(ByVal form As Form, ByVal name As String) As NumericUpDown
        Return CType(Ctl(form, name), NumericUpDown)
    End Function

    Private Shared Function OnBridgeWithEZIO(ByVal model As Integer) As BelroVik.Form1
        Dim form = StartOnBridge()
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = model
        Ctl(form, "field_EZIOModuleID1").Text = "11.22.33"
        WaitFor(Function() Ctl(form, "LabelEZIOFirmware1").Text.StartsWith("Connected v"), 10, "firmware")
        Return form
    End Function

    ' Puts bytes into the module stand-in's memory at page 0, as the module's own inputs would.
    Private Shared Sub Poke(ByVal address As Integer, ByVal value As Integer)
        InsteonModules.Answer("11.22.33", &H28, 0)
        InsteonModules.Answer("11.22.33", &H2B, address)
        InsteonModules.Answer("11.22.33", &H29, value)
    End Sub

    ' J17: each model sets its controls and picture and is remembered.
    <Fact>
    Public Sub ModelChoiceSetsControls()
        Dim form = Start()
        Dim combo = CType(Ctl(form, "ComboBox3"), ComboBox)
        Dim outputs As Integer() = {8, 2, 8, 0, 4}
        For model As Integer = 0 To 4
            combo.SelectedIndex = model
            Dim enabled = Enumerable.Range(1, 8).Count(Function(i) Ctl(form, "Activate0" & i).Enabled)
            Assert.Equal(outputs(model), enabled)
            Assert.NotNull(CType(Ctl(form, "EZIOPic1"), PictureBox).Image)
            Assert.Equal(combo.Text, IO.File.ReadAllText("EZIOModel"))
        Next
        form.Close()
    End Sub

    ' J19, J20: all on, all off, a hex value on the port; inputs, sensor and both analog values read.
    <Fact>
    Public Sub OutputsAndInputs()
        Dim form = OnBridgeWithEZIO(1)
        Click(form, "AllON")
        WaitFor(Function() Ctl(form, "Activate08").Text = "Off", 10, "all on")
        Ctl(form, "OutportValue").Text = "A5"
        Click(form, "OutPort")
        WaitFor(Function() Ctl(form, "Activate02").Text = "On", 10, "A5 written")
        Assert.Equal("Off On Off On On Off On Off", String.Join(" ", Enumerable.Range(1, 8).Select(Function(i) CStr(Ctl(form, "Activate0" & i).Text))))
        Click(form, "AllOff")
        WaitFor(Function() Ctl(form, "Activate01").Text = "On", 10, "all off")
        Click(form, "RefreshInputs")
        WaitFor(Function() Ctl(form, "Input1Val").Text = "Off", 10, "inputs")
        Poke(&H4F, 1) : Poke(&H4E, 255) : Poke(&H4D, 2) : Poke(&H4C, 16)
        Click(form, "RefreshAnalog1")
        WaitFor(Function() Ctl(form, "ADDataVal").Text = "528", 10, "analog 1")
        Click(form, "RefreshAnalog2")
        WaitFor(Function() Ctl(form, "ADDataVal1").Text = "511", 10, "analog 2")
        CType(Ctl(form, "ComboBox3"), ComboBox).SelectedIndex = 0
        Click(form, "RefreshSensor")
        WaitReady(form)
        Assert.Equal("0", Ctl(form, "SensorDataVal").Text)
        form.Close()
    End Sub
End Class
