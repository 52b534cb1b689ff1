Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does, in a fresh working directory, and drives it as a user would:
''' finds controls by name, clicks, waits while the window pumps its messages, and answers the
''' message boxes it shows.
''' </summary>
Public Module UI
    Public Answer As DialogResult = DialogResult.Yes
    Public Messages As New List(Of String)
    ''' <summary>The file that the next file dialog is answered with.</summary>
    Public FileToPick As String
    Private boxTimer As Windows.Forms.Timer

    Public Function NewDirectory() As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "belrovik-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        Return dir
    End Function

    Public Function Start(Optional ByVal freshDirectory As Boolean = True) As BelroVik.Form1
        If freshDirectory Then NewDirectory()
        Messages.Clear()
        Answer = DialogResult.Yes
        If boxTimer Is Nothing Then
            boxTimer = New Windows.Forms.Timer() With {.Interval = 100}
            AddHandler boxTimer.Tick, AddressOf AnswerBoxes
            boxTimer.Start()
        End If
        Dim form As New BelroVik.Form1()
        form.Show()
        Pump(300)
        Return form
    End Function

    Private Sub AnswerBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
                f.Close()
            ElseIf TypeOf f Is BelroVik.IDpick AndAlso f.Visible Then
                ' The ID picker: the user chooses the first saved ID and clicks OK.
                Dim list = CType(f.Controls("listviewPickID"), ListView)
                list.Items(0).Selected = True
                CType(f.Controls("btnPickOK"), Button).PerformClick()
            ElseIf f.GetType().Name = "DialogForm" AndAlso FileToPick IsNot Nothing Then
                Dim controls = f.Controls.Cast(Of Control)()
                controls.Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = FileToPick
                FileToPick = Nothing
                CType(controls.First(Function(c) c.Text = "Open" Or c.Text = "Save"), Button).PerformClick()
            End If
        Next
    End Sub

    Public Function Ctl(ByVal form As Form, ByVal name As String) As Object
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Brings the control's tab pages to the front, as the user does, and clicks it.</summary>
    Public Sub Click(ByVal form As Form, ByVal name As String)
        Show(Ctl(form, name))
        CType(Ctl(form, name), Button).PerformClick()
        Pump(50)
    End Sub

    Public Sub Show(ByVal control As Control)
        Dim parent As Control = control.Parent
        While parent IsNot Nothing
            If TypeOf parent Is TabPage Then CType(parent.Parent, TabControl).SelectedTab = CType(parent, TabPage)
            parent = parent.Parent
        End While
        Pump(20)
    End Sub

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While Date.Now < until
    End Sub

    ''' <summary>Pumps until the condition holds, failing after the given seconds.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10, Optional ByVal what As String = "condition")
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > until Then Throw New TimeoutException("waited for " & what)
            Application.DoEvents()
            Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>Waits until the status bar says "ready" again after a module exchange.</summary>
    Public Sub WaitReady(ByVal form As Form, Optional ByVal seconds As Integer = 20)
        Pump(100)
        WaitFor(Function() Status(form) = "ready", seconds, "ready")
        ' Some sequences say "ready" as they send their last byte: let it reach the module.
        Pump(200)
    End Sub

    Public Function Status(ByVal form As Form) As String
        Return CType(Ctl(form, "StatusStrip1"), StatusStrip).Items("ToolStrip_MessageBar").Text
    End Function

    ''' <summary>Raises a protected On... event method of a control, as the user's action would.</summary>
    Public Sub Raise(ByVal control As Object, ByVal method As String, ByVal args As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, New Object() {args})
        Pump(50)
    End Sub
End Module

''' <summary>The stand-ins the tests talk to, started once in this process.</summary>
Public Module Hosts
    Public Const BridgePort As Integer = 2323
    Public Const GeocoderPort As Integer = 8765
    Public Bridge As EZBridgeStandIn

    Public Sub StartHosts()
        If Bridge IsNot Nothing Then Return
        Bridge = New EZBridgeStandIn()
        Bridge.Start(BridgePort)
        GeocoderStandIn.Start(GeocoderPort)
        My.MySettings.Default("GeocodeURL") = "http://127.0.0.1:" & GeocoderPort & "/geocode?location="
    End Sub

    ''' <summary>Starts Form1 and connects it to the EZBridge stand-in as the user does.</summary>
    Public Function StartOnBridge() As BelroVik.Form1
        StartHosts()
        Dim form = Start()
        Ctl(form, "Field_EZBridgeIP").Text = "127.0.0.1"
        Ctl(form, "Field_EZBridgePort").Text = CStr(BridgePort)
        Click(form, "Button_ConnecttoCommDevice")
        WaitFor(Function() Connection(form).StartsWith("Connected to EZBridge"), 10, "connection")
        Return form
    End Function

    Public Function Connection(ByVal form As Form) As String
        Return CType(Ctl(form, "StatusStrip1"), StatusStrip).Items("ToolStrip_ConnectionStatus").Text
    End Function

    Public Function Received(ByVal form As Form) As String
        Return Ctl(form, "receivedata").Text
    End Function
End Module

Public Module PLC
    ''' <summary>Starts Form1 and connects it to the PLC (the SDM3 server stand-in) as the user does.</summary>
    Public Function StartOnPLC() As BelroVik.Form1
        Dim form = Start()
        CType(Ctl(form, "UsePLC"), RadioButton).Checked = True
        Click(form, "Button_ConnecttoCommDevice")
        Assert.Equal("Connected to PLC", Connection(form))
        Return form
    End Function
End Module
