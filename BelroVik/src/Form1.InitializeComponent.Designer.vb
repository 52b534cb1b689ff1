Namespace BelroVik
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabControl1 = New System.Windows.Forms.TabControl
        Me.tabControl4 = New System.Windows.Forms.TabControl
        Me.TabControl5 = New System.Windows.Forms.TabControl
        Me.EZIOTab1 = New System.Windows.Forms.TabControl
        Me.TabControl6 = New System.Windows.Forms.TabControl
        Me.TabConnect = New System.Windows.Forms.TabPage
        Me.tabEZBridge = New System.Windows.Forms.TabPage
        Me.tabPLC = New System.Windows.Forms.TabPage
        Me.tabEZIOxx = New System.Windows.Forms.TabPage
        Me.tabEZRain = New System.Windows.Forms.TabPage
        Me.tabLinkManagement = New System.Windows.Forms.TabPage
        Me.tabDeviceIDs = New System.Windows.Forms.TabPage
        Me.tabEZX10RF = New System.Windows.Forms.TabPage
        Me.TabEZSnsRF = New System.Windows.Forms.TabPage
        Me.tabEZUIRT = New System.Windows.Forms.TabPage
        Me.tabAdvanced = New System.Windows.Forms.TabPage
        Me.tabEZBridgeControl = New System.Windows.Forms.TabPage
        Me.tabEZBridgeConfig = New System.Windows.Forms.TabPage
        Me.tabEZBridgeTimers = New System.Windows.Forms.TabPage
        Me.tabEZBridgeMacros = New System.Windows.Forms.TabPage
        Me.tabPLCAdministration = New System.Windows.Forms.TabPage
        Me.tabPLCTimers = New System.Windows.Forms.TabPage
        Me.tabMonitorControl = New System.Windows.Forms.TabPage
        Me.tabIOConfig = New System.Windows.Forms.TabPage
        Me.TabInsteonTraffic = New System.Windows.Forms.TabPage
        Me.UseEZBridge = New System.Windows.Forms.RadioButton
        Me.UsePLC = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Field_EZBridgeIP = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Field_EZBridgePort = New System.Windows.Forms.TextBox
        Me.Button_FindEZBridge = New System.Windows.Forms.Button
        Me.Button_ConnecttoCommDevice = New System.Windows.Forms.Button
        Me.CheckBox_Logging = New System.Windows.Forms.CheckBox
        Me.groupBox30 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBox_Templates = New System.Windows.Forms.ComboBox
        Me.LabelHelp1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxDest = New System.Windows.Forms.TextBox
        Me.LabelHelp2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox_Flags = New System.Windows.Forms.TextBox
        Me.LabelHelp4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBox_C1C2 = New System.Windows.Forms.ComboBox
        Me.LabelHelp5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox_C1C2 = New System.Windows.Forms.TextBox
        Me.LabelHelp6 = New System.Windows.Forms.Label
        Me.Button_Clear = New System.Windows.Forms.Button
        Me.LabelHelp7 = New System.Windows.Forms.Label
        Me.Button_OpenFile = New System.Windows.Forms.Button
        Me.Button_SaveCommandFile = New System.Windows.Forms.Button
        Me.Label155 = New System.Windows.Forms.Label
        Me.Button_SendXML = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.XMLRepeatPeriod = New System.Windows.Forms.NumericUpDown
        Me.RepeatXML = New System.Windows.Forms.Button
        Me.StopXML = New System.Windows.Forms.Button
        Me.Label156 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.senddata = New System.Windows.Forms.RichTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.receivedata = New System.Windows.Forms.RichTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Password1 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Password2 = New System.Windows.Forms.TextBox
        Me.SecurityEnabled = New System.Windows.Forms.CheckBox
        Me.SetSecurity = New System.Windows.Forms.Button
        Me.groupBox25 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Address = New System.Windows.Forms.TextBox
        Me.Lookup = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.Latitude = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Longitude = New System.Windows.Forms.TextBox
        Me.SetLatLong = New System.Windows.Forms.Button
        Me.groupBox27 = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TimeZoneSelection = New System.Windows.Forms.ComboBox
        Me.DaylightSavingsTime = New System.Windows.Forms.CheckBox
        Me.SetTimeZone = New System.Windows.Forms.Button
        Me.groupBox26 = New System.Windows.Forms.GroupBox
        Me.EZBridgeCompTime = New System.Windows.Forms.Label
        Me.SetEZBridgeTime = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.textBox7 = New System.Windows.Forms.TextBox
        Me.NTPServer = New System.Windows.Forms.Button
        Me.groupBox24 = New System.Windows.Forms.GroupBox
        Me.UpgradeModule = New System.Windows.Forms.Button
        Me.groupBox28 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.EZBridgeTimerDeviceType = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.EZBridgeTimerDeviceID = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.EZBridgeTimerDeviceAction = New System.Windows.Forms.ComboBox
        Me.EZBridgeTimerSunday = New System.Windows.Forms.CheckBox
        Me.EZBridgeTimerMonday = New System.Windows.Forms.CheckBox
        Me.EZBridgeTimerTuesday = New System.Windows.Forms.CheckBox
        Me.EZBridgeTimerWednesday = New System.Windows.Forms.CheckBox
        Me.EZBridgeTimerThursday = New System.Windows.Forms.CheckBox
        Me.EZBridgeTimerFriday = New System.Windows.Forms.CheckBox
        Me.EZBridgeTimerSaturday = New System.Windows.Forms.CheckBox
        Me.EZBridgeTimerAbs = New System.Windows.Forms.RadioButton
        Me.Label21 = New System.Windows.Forms.Label
        Me.EZBridgeTimerAbsHour = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.EZBridgeTimerAbsMinute = New System.Windows.Forms.NumericUpDown
        Me.EZBridgeTimerSunriseP = New System.Windows.Forms.RadioButton
        Me.EZBridgeTimerSunriseM = New System.Windows.Forms.RadioButton
        Me.EZBridgeTimerSunsetP = New System.Windows.Forms.RadioButton
        Me.EZBridgeTimerSunsetM = New System.Windows.Forms.RadioButton
        Me.Label33 = New System.Windows.Forms.Label
        Me.EZBridgeTimerRTHour = New System.Windows.Forms.NumericUpDown
        Me.Label34 = New System.Windows.Forms.Label
        Me.EZBridgeTimerRTMinute = New System.Windows.Forms.NumericUpDown
        Me.GroupBox31 = New System.Windows.Forms.GroupBox
        Me.EZBridgeAddTimer = New System.Windows.Forms.Button
        Me.EZBridgeListTimers = New System.Windows.Forms.Button
        Me.EZBridgeDeleteTimer = New System.Windows.Forms.Button
        Me.EZBridgeTimerList = New System.Windows.Forms.ListBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.MacroActorType = New System.Windows.Forms.ComboBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.MacroActorID = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.MacroActorAction = New System.Windows.Forms.ComboBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.MacroResponderType = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.MacroResponderID = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.MacroResponderAction = New System.Windows.Forms.ComboBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.MacroResponderDelayHour = New System.Windows.Forms.NumericUpDown
        Me.Label57 = New System.Windows.Forms.Label
        Me.MacroResponderDelayMinute = New System.Windows.Forms.NumericUpDown
        Me.Label58 = New System.Windows.Forms.Label
        Me.MacroResponderDelaySecond = New System.Windows.Forms.NumericUpDown
        Me.MacroAnytime = New System.Windows.Forms.RadioButton
        Me.MacroWindow = New System.Windows.Forms.RadioButton
        Me.Label59 = New System.Windows.Forms.Label
        Me.MacroWindowStartHour = New System.Windows.Forms.NumericUpDown
        Me.Label60 = New System.Windows.Forms.Label
        Me.MacroWindowStartMinute = New System.Windows.Forms.NumericUpDown
        Me.Label69 = New System.Windows.Forms.Label
        Me.MacroWindowEndHour = New System.Windows.Forms.NumericUpDown
        Me.Label70 = New System.Windows.Forms.Label
        Me.MacroWindowEndMinute = New System.Windows.Forms.NumericUpDown
        Me.GroupBox32 = New System.Windows.Forms.GroupBox
        Me.MacroWindowP = New System.Windows.Forms.CheckBox
        Me.MacroWindowM = New System.Windows.Forms.CheckBox
        Me.MacroSunriseP = New System.Windows.Forms.RadioButton
        Me.MacroSunriseM = New System.Windows.Forms.RadioButton
        Me.MacroSunsetP = New System.Windows.Forms.RadioButton
        Me.MacroSunsetM = New System.Windows.Forms.RadioButton
        Me.Label71 = New System.Windows.Forms.Label
        Me.MacroRTHour = New System.Windows.Forms.NumericUpDown
        Me.Label72 = New System.Windows.Forms.Label
        Me.MacroRTMinute = New System.Windows.Forms.NumericUpDown
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.MacroSunday = New System.Windows.Forms.CheckBox
        Me.MacroMonday = New System.Windows.Forms.CheckBox
        Me.MacroTuesday = New System.Windows.Forms.CheckBox
        Me.MacroWednesday = New System.Windows.Forms.CheckBox
        Me.MacroThursday = New System.Windows.Forms.CheckBox
        Me.MacroFriday = New System.Windows.Forms.CheckBox
        Me.MacroSaturday = New System.Windows.Forms.CheckBox
        Me.AddMacro = New System.Windows.Forms.Button
        Me.ListMacros = New System.Windows.Forms.Button
        Me.DeleteMacro = New System.Windows.Forms.Button
        Me.MacroList = New System.Windows.Forms.ListBox
        Me.GetPLCTime = New System.Windows.Forms.Button
        Me.PLCTimeValue = New System.Windows.Forms.Label
        Me.SetPLCTime = New System.Windows.Forms.Button
        Me.CompTimeforPLC = New System.Windows.Forms.Label
        Me.GetPLCFirmware = New System.Windows.Forms.Button
        Me.PLCGetSunrise = New System.Windows.Forms.Button
        Me.PLCGetSunset = New System.Windows.Forms.Button
        Me.GetPLCLatitudeLongitude = New System.Windows.Forms.Button
        Me.PLCLatitude = New System.Windows.Forms.Label
        Me.PLCLongitude = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.PLCAddress = New System.Windows.Forms.TextBox
        Me.PLCLookupAddress = New System.Windows.Forms.Button
        Me.Label74 = New System.Windows.Forms.Label
        Me.SetPLCLatitude = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.SetPLCLongitude = New System.Windows.Forms.TextBox
        Me.SetPLCLocation = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.DownloadTimerCoreApp = New System.Windows.Forms.Button
        Me.Label82 = New System.Windows.Forms.Label
        Me.PLCTimerDeviceType = New System.Windows.Forms.ComboBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.PLCTimerDeviceID = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.PLCTimerDeviceAction = New System.Windows.Forms.ComboBox
        Me.PLCTimerSunday = New System.Windows.Forms.CheckBox
        Me.PLCTimerMonday = New System.Windows.Forms.CheckBox
        Me.PLCTimerTuesday = New System.Windows.Forms.CheckBox
        Me.PLCTimerWednesday = New System.Windows.Forms.CheckBox
        Me.PLCTimerThursday = New System.Windows.Forms.CheckBox
        Me.PLCTimerFriday = New System.Windows.Forms.CheckBox
        Me.PLCTimerSaturday = New System.Windows.Forms.CheckBox
        Me.PLCTimerTime = New System.Windows.Forms.RadioButton
        Me.Label85 = New System.Windows.Forms.Label
        Me.PLCTimerHour = New System.Windows.Forms.NumericUpDown
        Me.Label86 = New System.Windows.Forms.Label
        Me.PLCTimerMinute = New System.Windows.Forms.NumericUpDown
        Me.PLCSunriseP = New System.Windows.Forms.RadioButton
        Me.PLCSunriseM = New System.Windows.Forms.RadioButton
        Me.PLCSunsetP = New System.Windows.Forms.RadioButton
        Me.PLCSunsetM = New System.Windows.Forms.RadioButton
        Me.Label87 = New System.Windows.Forms.Label
        Me.PLCTimerRSMinutes = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PLCAddTimer = New System.Windows.Forms.Button
        Me.PLCListTimers = New System.Windows.Forms.Button
        Me.PLCDeleteTimer = New System.Windows.Forms.Button
        Me.PLCTimerList = New System.Windows.Forms.ListBox
        Me.Label88 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.field_EZIOModuleID1 = New System.Windows.Forms.TextBox
        Me.label32 = New System.Windows.Forms.Label
        Me.LabelEZIOFirmware1 = New System.Windows.Forms.Label
        Me.EZIOPic1 = New System.Windows.Forms.PictureBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.Activate01 = New System.Windows.Forms.Button
        Me.Label91 = New System.Windows.Forms.Label
        Me.Activate02 = New System.Windows.Forms.Button
        Me.Label92 = New System.Windows.Forms.Label
        Me.Activate03 = New System.Windows.Forms.Button
        Me.Label93 = New System.Windows.Forms.Label
        Me.Activate04 = New System.Windows.Forms.Button
        Me.Label94 = New System.Windows.Forms.Label
        Me.Activate05 = New System.Windows.Forms.Button
        Me.Label95 = New System.Windows.Forms.Label
        Me.Activate06 = New System.Windows.Forms.Button
        Me.Label96 = New System.Windows.Forms.Label
        Me.Activate07 = New System.Windows.Forms.Button
        Me.Label97 = New System.Windows.Forms.Label
        Me.Activate08 = New System.Windows.Forms.Button
        Me.AllON = New System.Windows.Forms.Button
        Me.AllOff = New System.Windows.Forms.Button
        Me.Label98 = New System.Windows.Forms.Label
        Me.OutportValue = New System.Windows.Forms.TextBox
        Me.OutPort = New System.Windows.Forms.Button
        Me.groupBox17 = New System.Windows.Forms.GroupBox
        Me.RefreshInputs = New System.Windows.Forms.Button
        Me.I1Label = New System.Windows.Forms.Label
        Me.Input1Val = New System.Windows.Forms.Label
        Me.I2Label = New System.Windows.Forms.Label
        Me.Input2Val = New System.Windows.Forms.Label
        Me.I3Label = New System.Windows.Forms.Label
        Me.Input3Val = New System.Windows.Forms.Label
        Me.I4Label = New System.Windows.Forms.Label
        Me.Input4Val = New System.Windows.Forms.Label
        Me.I5Label = New System.Windows.Forms.Label
        Me.Input5Val = New System.Windows.Forms.Label
        Me.I6Label = New System.Windows.Forms.Label
        Me.Input6Val = New System.Windows.Forms.Label
        Me.I7Label = New System.Windows.Forms.Label
        Me.Input7Val = New System.Windows.Forms.Label
        Me.I8Label = New System.Windows.Forms.Label
        Me.Input8Val = New System.Windows.Forms.Label
        Me.RefreshSensor = New System.Windows.Forms.Button
        Me.SensorDataVal = New System.Windows.Forms.Label
        Me.RefreshAnalog1 = New System.Windows.Forms.Button
        Me.ADDataVal = New System.Windows.Forms.Label
        Me.RefreshAnalog2 = New System.Windows.Forms.Button
        Me.ADDataVal1 = New System.Windows.Forms.Label
        Me.groupBox15 = New System.Windows.Forms.GroupBox
        Me.StartDiag = New System.Windows.Forms.Button
        Me.StopDiag = New System.Windows.Forms.Button
        Me.EZIODiag = New System.Windows.Forms.GroupBox
        Me.Label99 = New System.Windows.Forms.Label
        Me.OutTimer1 = New System.Windows.Forms.NumericUpDown
        Me.label24 = New System.Windows.Forms.Label
        Me.OutTimer2 = New System.Windows.Forms.NumericUpDown
        Me.label25 = New System.Windows.Forms.Label
        Me.OutTimer3 = New System.Windows.Forms.NumericUpDown
        Me.label26 = New System.Windows.Forms.Label
        Me.OutTimer4 = New System.Windows.Forms.NumericUpDown
        Me.label27 = New System.Windows.Forms.Label
        Me.OutTimer5 = New System.Windows.Forms.NumericUpDown
        Me.label28 = New System.Windows.Forms.Label
        Me.OutTimer6 = New System.Windows.Forms.NumericUpDown
        Me.label29 = New System.Windows.Forms.Label
        Me.OutTimer7 = New System.Windows.Forms.NumericUpDown
        Me.label30 = New System.Windows.Forms.Label
        Me.OutTimer8 = New System.Windows.Forms.NumericUpDown
        Me.GetOutTimes = New System.Windows.Forms.Button
        Me.SetOutTimes = New System.Windows.Forms.Button
        Me.groupBox18 = New System.Windows.Forms.GroupBox
        Me.label31 = New System.Windows.Forms.Label
        Me.InputAlarm = New System.Windows.Forms.ComboBox
        Me.label38 = New System.Windows.Forms.Label
        Me.LHInputAlarm = New System.Windows.Forms.NumericUpDown
        Me.label39 = New System.Windows.Forms.Label
        Me.HLInputAlarm = New System.Windows.Forms.NumericUpDown
        Me.GetInputAlarm = New System.Windows.Forms.Button
        Me.SetInputAlarm = New System.Windows.Forms.Button
        Me.groupBox19 = New System.Windows.Forms.GroupBox
        Me.label40 = New System.Windows.Forms.Label
        Me.GetSetSelection = New System.Windows.Forms.ComboBox
        Me.IOx = New System.Windows.Forms.CheckBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.TimerOverrides = New System.Windows.Forms.CheckBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.label41 = New System.Windows.Forms.Label
        Me.InpTmr = New System.Windows.Forms.NumericUpDown
        Me.label42 = New System.Windows.Forms.Label
        Me.ALGIn = New System.Windows.Forms.NumericUpDown
        Me.label43 = New System.Windows.Forms.Label
        Me.HCmd1In = New System.Windows.Forms.NumericUpDown
        Me.label44 = New System.Windows.Forms.Label
        Me.HCmd2In = New System.Windows.Forms.NumericUpDown
        Me.label45 = New System.Windows.Forms.Label
        Me.LCmd1In = New System.Windows.Forms.NumericUpDown
        Me.label50 = New System.Windows.Forms.Label
        Me.LCmd2In = New System.Windows.Forms.NumericUpDown
        Me.Label46 = New System.Windows.Forms.Label
        Me.GetALGBehavior = New System.Windows.Forms.Button
        Me.SetALGBehavior = New System.Windows.Forms.Button
        Me.Label47 = New System.Windows.Forms.Label
        Me.groupBox20 = New System.Windows.Forms.GroupBox
        Me.Analog0 = New System.Windows.Forms.CheckBox
        Me.Analog1 = New System.Windows.Forms.CheckBox
        Me.InputDebounce = New System.Windows.Forms.CheckBox
        Me.OneW = New System.Windows.Forms.CheckBox
        Me.Timerinseconds = New System.Windows.Forms.CheckBox
        Me.OutChangeBroadcast = New System.Windows.Forms.CheckBox
        Me.OutputTimers = New System.Windows.Forms.CheckBox
        Me.ReadConf = New System.Windows.Forms.Button
        Me.WriteConfByte = New System.Windows.Forms.Button
        Me.MakePermanent = New System.Windows.Forms.Button
        Me.button4 = New System.Windows.Forms.Button
        Me.groupBox23 = New System.Windows.Forms.GroupBox
        Me.label53 = New System.Windows.Forms.Label
        Me.Field_EZRainID1 = New System.Windows.Forms.TextBox
        Me.Label_EZRainFirmware1 = New System.Windows.Forms.Label
        Me.ActivateZone01 = New System.Windows.Forms.Button
        Me.ActivateZone02 = New System.Windows.Forms.Button
        Me.ActivateZone03 = New System.Windows.Forms.Button
        Me.ActivateZone04 = New System.Windows.Forms.Button
        Me.ActivateZone05 = New System.Windows.Forms.Button
        Me.ActivateZone06 = New System.Windows.Forms.Button
        Me.ActivateZone07 = New System.Windows.Forms.Button
        Me.ActivateZone08 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RunProgram1 = New System.Windows.Forms.Button
        Me.RunProgram2 = New System.Windows.Forms.Button
        Me.RunProgram3 = New System.Windows.Forms.Button
        Me.RunProgram4 = New System.Windows.Forms.Button
        Me.SkipBack = New System.Windows.Forms.Button
        Me.SkipFwd = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.label54 = New System.Windows.Forms.Label
        Me.Combo_ZoneRunTimeSelect = New System.Windows.Forms.ComboBox
        Me.Button_EZRainGet = New System.Windows.Forms.Button
        Me.Button_StoreEZRain = New System.Windows.Forms.Button
        Me.label61 = New System.Windows.Forms.Label
        Me.Numeric_Zone1 = New System.Windows.Forms.NumericUpDown
        Me.label62 = New System.Windows.Forms.Label
        Me.Numeric_Zone2 = New System.Windows.Forms.NumericUpDown
        Me.label63 = New System.Windows.Forms.Label
        Me.Numeric_Zone3 = New System.Windows.Forms.NumericUpDown
        Me.label64 = New System.Windows.Forms.Label
        Me.Numeric_Zone4 = New System.Windows.Forms.NumericUpDown
        Me.label65 = New System.Windows.Forms.Label
        Me.Numeric_Zone5 = New System.Windows.Forms.NumericUpDown
        Me.label66 = New System.Windows.Forms.Label
        Me.Numeric_Zone6 = New System.Windows.Forms.NumericUpDown
        Me.label67 = New System.Windows.Forms.Label
        Me.Numeric_Zone7 = New System.Windows.Forms.NumericUpDown
        Me.label68 = New System.Windows.Forms.Label
        Me.Numeric_Zone8 = New System.Windows.Forms.NumericUpDown
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.EZRainRestoreDefaults = New System.Windows.Forms.Button
        Me.pumpcnfg = New System.Windows.Forms.Button
        Me.ValveCnfg = New System.Windows.Forms.Button
        Me.EZRainEnableMsgBroadcast = New System.Windows.Forms.Button
        Me.EZRainDisableMsgBroadcast = New System.Windows.Forms.Button
        Me.EZRainInhibitOn = New System.Windows.Forms.Button
        Me.EZRainInhibitOff = New System.Windows.Forms.Button
        Me.EZRainDiagON = New System.Windows.Forms.Button
        Me.EZRainDiagOFF = New System.Windows.Forms.Button
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.label75 = New System.Windows.Forms.Label
        Me.modulelinkid = New System.Windows.Forms.TextBox
        Me.label76 = New System.Windows.Forms.Label
        Me.LinkDBSize = New System.Windows.Forms.ComboBox
        Me.Label166 = New System.Windows.Forms.Label
        Me.label78 = New System.Windows.Forms.Label
        Me.FromLinkNumber = New System.Windows.Forms.NumericUpDown
        Me.label79 = New System.Windows.Forms.Label
        Me.MaxLinkNum = New System.Windows.Forms.NumericUpDown
        Me.Label167 = New System.Windows.Forms.Label
        Me.ListLinks = New System.Windows.Forms.Button
        Me.AddLinkController = New System.Windows.Forms.RadioButton
        Me.AddLinkResponder = New System.Windows.Forms.RadioButton
        Me.label80 = New System.Windows.Forms.Label
        Me.RecordNumberBox = New System.Windows.Forms.NumericUpDown
        Me.Label161 = New System.Windows.Forms.Label
        Me.label81 = New System.Windows.Forms.Label
        Me.AddLinkHID = New System.Windows.Forms.NumericUpDown
        Me.Label100 = New System.Windows.Forms.Label
        Me.AddLinkMID = New System.Windows.Forms.NumericUpDown
        Me.Label101 = New System.Windows.Forms.Label
        Me.AddLinkLID = New System.Windows.Forms.NumericUpDown
        Me.Label102 = New System.Windows.Forms.Label
        Me.AddLinkGI = New System.Windows.Forms.NumericUpDown
        Me.Label103 = New System.Windows.Forms.Label
        Me.AddLinkHLD = New System.Windows.Forms.NumericUpDown
        Me.Label104 = New System.Windows.Forms.Label
        Me.AddLinkMLD = New System.Windows.Forms.NumericUpDown
        Me.Label105 = New System.Windows.Forms.Label
        Me.AddLinkLLD = New System.Windows.Forms.NumericUpDown
        Me.Label162 = New System.Windows.Forms.Label
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.AddLink = New System.Windows.Forms.Button
        Me.DeleteLink = New System.Windows.Forms.Button
        Me.ReadXML_Button = New System.Windows.Forms.Button
        Me.Label163 = New System.Windows.Forms.Label
        Me.WriteXML_Button = New System.Windows.Forms.Button
        Me.Label164 = New System.Windows.Forms.Label
        Me.LinksList = New System.Windows.Forms.ListBox
        Me.Label106 = New System.Windows.Forms.Label
        Me.txtSaveDeviceID = New System.Windows.Forms.TextBox
        Me.Label107 = New System.Windows.Forms.Label
        Me.txtSaveDescription = New System.Windows.Forms.TextBox
        Me.btnAddSaved = New System.Windows.Forms.Button
        Me.btnDeleteSaved = New System.Windows.Forms.Button
        Me.listviewSavedDeviceIDs = New System.Windows.Forms.ListView
        Me.Label108 = New System.Windows.Forms.Label
        Me.EZX10RFID = New System.Windows.Forms.TextBox
        Me.EZX10RFMsg = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.CodeIndex = New System.Windows.Forms.NumericUpDown
        Me.CodeInUse = New System.Windows.Forms.CheckBox
        Me.CodeLink = New System.Windows.Forms.CheckBox
        Me.Label110 = New System.Windows.Forms.Label
        Me.CodeTimer = New System.Windows.Forms.NumericUpDown
        Me.Label111 = New System.Windows.Forms.Label
        Me.CodeHouseID = New System.Windows.Forms.ComboBox
        Me.Label112 = New System.Windows.Forms.Label
        Me.CodeUnitID = New System.Windows.Forms.NumericUpDown
        Me.Label113 = New System.Windows.Forms.Label
        Me.CodeGroup = New System.Windows.Forms.NumericUpDown
        Me.Label114 = New System.Windows.Forms.Label
        Me.CodeOnCmd1 = New System.Windows.Forms.NumericUpDown
        Me.Label115 = New System.Windows.Forms.Label
        Me.CodeOnCmd2 = New System.Windows.Forms.NumericUpDown
        Me.Label116 = New System.Windows.Forms.Label
        Me.CodeOffCmd1 = New System.Windows.Forms.NumericUpDown
        Me.Label117 = New System.Windows.Forms.Label
        Me.CodeOffCmd2 = New System.Windows.Forms.NumericUpDown
        Me.ReadCodes = New System.Windows.Forms.Button
        Me.WriteCodes = New System.Windows.Forms.Button
        Me.GroupBox34 = New System.Windows.Forms.GroupBox
        Me.Label118 = New System.Windows.Forms.Label
        Me.FilterHouseID = New System.Windows.Forms.ComboBox
        Me.EZX10RFFilterRead = New System.Windows.Forms.Button
        Me.EZX10RFFilterWrite = New System.Windows.Forms.Button
        Me.X10FilterUnit1 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit2 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit3 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit4 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit5 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit6 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit7 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit8 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit9 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit10 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit11 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit12 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit13 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit14 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit15 = New System.Windows.Forms.CheckBox
        Me.X10FilterUnit16 = New System.Windows.Forms.CheckBox
        Me.GroupBox35 = New System.Windows.Forms.GroupBox
        Me.RefreshLastUnitActivated = New System.Windows.Forms.Button
        Me.Label_LastUnitActivated = New System.Windows.Forms.Label
        Me.EZX10RF_RestoreFactoryConfiguration = New System.Windows.Forms.Button
        Me.GroupBox36 = New System.Windows.Forms.GroupBox
        Me.Label119 = New System.Windows.Forms.Label
        Me.EZSnsRFID = New System.Windows.Forms.TextBox
        Me.Label_EZSnsRFConnect = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.EZSnsRFCodeID = New System.Windows.Forms.NumericUpDown
        Me.EZSnsRFInUse = New System.Windows.Forms.CheckBox
        Me.EZSnsRFLinked = New System.Windows.Forms.CheckBox
        Me.Label121 = New System.Windows.Forms.Label
        Me.EZSnsRFTimer = New System.Windows.Forms.NumericUpDown
        Me.Label122 = New System.Windows.Forms.Label
        Me.EZSnsRFRFCode = New System.Windows.Forms.NumericUpDown
        Me.Label123 = New System.Windows.Forms.Label
        Me.EZSnsRFGroup = New System.Windows.Forms.NumericUpDown
        Me.Label124 = New System.Windows.Forms.Label
        Me.EZSnsRFOnCmd1 = New System.Windows.Forms.NumericUpDown
        Me.Label125 = New System.Windows.Forms.Label
        Me.EZSnsRFOnCmd2 = New System.Windows.Forms.NumericUpDown
        Me.Label126 = New System.Windows.Forms.Label
        Me.EZSnsRFOffCmd1 = New System.Windows.Forms.NumericUpDown
        Me.Label127 = New System.Windows.Forms.Label
        Me.EZSnsRFOffCmd2 = New System.Windows.Forms.NumericUpDown
        Me.RFCodeRead = New System.Windows.Forms.Button
        Me.RFCodeWrite = New System.Windows.Forms.Button
        Me.GroupBox37 = New System.Windows.Forms.GroupBox
        Me.RefreshLastRFCode = New System.Windows.Forms.Button
        Me.Label_LastRFCode = New System.Windows.Forms.Label
        Me.EZSnsRF_ResetFactoryConfiguration = New System.Windows.Forms.Button
        Me.GroupBox38 = New System.Windows.Forms.GroupBox
        Me.Label128 = New System.Windows.Forms.Label
        Me.EZUIRTID = New System.Windows.Forms.TextBox
        Me.EZUIRT_Label = New System.Windows.Forms.Label
        Me.Label129 = New System.Windows.Forms.Label
        Me.IRCodeNumber = New System.Windows.Forms.NumericUpDown
        Me.Label130 = New System.Windows.Forms.Label
        Me.IRType = New System.Windows.Forms.ComboBox
        Me.IRRecordInUse = New System.Windows.Forms.CheckBox
        Me.IRRecordLinked = New System.Windows.Forms.CheckBox
        Me.IRRecordToggle = New System.Windows.Forms.CheckBox
        Me.Label131 = New System.Windows.Forms.Label
        Me.IRRecordAddress = New System.Windows.Forms.NumericUpDown
        Me.Label132 = New System.Windows.Forms.Label
        Me.IRRecordCommand = New System.Windows.Forms.NumericUpDown
        Me.Label133 = New System.Windows.Forms.Label
        Me.IRRecordGroup = New System.Windows.Forms.NumericUpDown
        Me.Label134 = New System.Windows.Forms.Label
        Me.IRRecordCMD1 = New System.Windows.Forms.NumericUpDown
        Me.Label135 = New System.Windows.Forms.Label
        Me.IRRecordCMD2 = New System.Windows.Forms.NumericUpDown
        Me.IRRecordRead = New System.Windows.Forms.Button
        Me.IRRecordWrite = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.IRCodeRefresh = New System.Windows.Forms.Button
        Me.Label136 = New System.Windows.Forms.Label
        Me.IRAddressLabel = New System.Windows.Forms.Label
        Me.Label137 = New System.Windows.Forms.Label
        Me.IRCmdLabel = New System.Windows.Forms.Label
        Me.Label138 = New System.Windows.Forms.Label
        Me.IRTypeLabel = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label139 = New System.Windows.Forms.Label
        Me.IRHouseCodeLabel = New System.Windows.Forms.ComboBox
        Me.IRReadHouseCode = New System.Windows.Forms.Button
        Me.IRWriteHouseCode = New System.Windows.Forms.Button
        Me.EZUIRTReset = New System.Windows.Forms.Button
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.ClearSentTraffic = New System.Windows.Forms.Button
        Me.ClearReceivedTraffic = New System.Windows.Forms.Button
        Me.SentInsteonTraffic = New System.Windows.Forms.RichTextBox
        Me.ReceivedInsteonTraffic = New System.Windows.Forms.RichTextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStrip_ConnectionStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip_MessageBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip_ProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.colDeviceID = New System.Windows.Forms.ColumnHeader
        Me.colDescription = New System.Windows.Forms.ColumnHeader
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.EZIOImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'tabControl1
        '
        Me.tabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabConnect, Me.tabEZBridge, Me.tabPLC, Me.tabEZIOxx, Me.tabEZRain, Me.tabLinkManagement, Me.tabDeviceIDs, Me.tabEZX10RF, Me.TabEZSnsRF, Me.tabEZUIRT, Me.tabAdvanced})
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl1.Name = "tabControl1"
        '
        'tabControl4
        '
        Me.tabControl4.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabEZBridgeControl, Me.tabEZBridgeConfig, Me.tabEZBridgeTimers, Me.tabEZBridgeMacros})
        Me.tabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl4.Name = "tabControl4"
        '
        'TabControl5
        '
        Me.TabControl5.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabPLCAdministration, Me.tabPLCTimers})
        Me.TabControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl5.Name = "TabControl5"
        '
        'EZIOTab1
        '
        Me.EZIOTab1.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabMonitorControl, Me.tabIOConfig})
        Me.EZIOTab1.Location = New System.Drawing.Point(8, 64)
        Me.EZIOTab1.Name = "EZIOTab1"
        Me.EZIOTab1.Size = New System.Drawing.Size(950, 520)
        '
        'TabControl6
        '
        Me.TabControl6.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabInsteonTraffic})
        Me.TabControl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl6.Name = "TabControl6"
        '
        'TabConnect
        '
        Me.TabConnect.Name = "TabConnect"
        Me.TabConnect.Text = "Connect"
        Me.TabConnect.UseVisualStyleBackColor = True
        Me.TabConnect.Controls.AddRange(New System.Windows.Forms.Control() {Me.groupBox30})
        '
        'tabEZBridge
        '
        Me.tabEZBridge.Name = "tabEZBridge"
        Me.tabEZBridge.Text = "EZBridge"
        Me.tabEZBridge.UseVisualStyleBackColor = True
        Me.tabEZBridge.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabControl4})
        '
        'tabPLC
        '
        Me.tabPLC.Name = "tabPLC"
        Me.tabPLC.Text = "PLC"
        Me.tabPLC.UseVisualStyleBackColor = True
        Me.tabPLC.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl5})
        '
        'tabEZIOxx
        '
        Me.tabEZIOxx.Name = "tabEZIOxx"
        Me.tabEZIOxx.Text = "EZIO"
        Me.tabEZIOxx.UseVisualStyleBackColor = True
        Me.tabEZIOxx.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label88, Me.ComboBox3, Me.Label89, Me.field_EZIOModuleID1, Me.label32, Me.LabelEZIOFirmware1, Me.EZIOPic1, Me.EZIOTab1})
        '
        'tabEZRain
        '
        Me.tabEZRain.Name = "tabEZRain"
        Me.tabEZRain.Text = "EZRain"
        Me.tabEZRain.UseVisualStyleBackColor = True
        Me.tabEZRain.Controls.AddRange(New System.Windows.Forms.Control() {Me.label53, Me.Field_EZRainID1, Me.Label_EZRainFirmware1, Me.GroupBox3, Me.GroupBox4, Me.GroupBox2, Me.GroupBox10})
        '
        'tabLinkManagement
        '
        Me.tabLinkManagement.Name = "tabLinkManagement"
        Me.tabLinkManagement.Text = "Links"
        Me.tabLinkManagement.UseVisualStyleBackColor = True
        Me.tabLinkManagement.Controls.AddRange(New System.Windows.Forms.Control() {Me.label75, Me.modulelinkid, Me.label76, Me.LinkDBSize, Me.Label166, Me.label78, Me.FromLinkNumber, Me.label79, Me.MaxLinkNum, Me.Label167, Me.ListLinks, Me.GroupBox11, Me.AddLink, Me.DeleteLink, Me.ReadXML_Button, Me.Label163, Me.WriteXML_Button, Me.Label164, Me.LinksList})
        '
        'tabDeviceIDs
        '
        Me.tabDeviceIDs.Name = "tabDeviceIDs"
        Me.tabDeviceIDs.Text = "Device IDs"
        Me.tabDeviceIDs.UseVisualStyleBackColor = True
        Me.tabDeviceIDs.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label106, Me.txtSaveDeviceID, Me.Label107, Me.txtSaveDescription, Me.btnAddSaved, Me.btnDeleteSaved, Me.listviewSavedDeviceIDs})
        '
        'tabEZX10RF
        '
        Me.tabEZX10RF.Name = "tabEZX10RF"
        Me.tabEZX10RF.Text = "EZX10RF"
        Me.tabEZX10RF.UseVisualStyleBackColor = True
        Me.tabEZX10RF.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label108, Me.EZX10RFID, Me.EZX10RFMsg, Me.GroupBox34, Me.GroupBox35, Me.GroupBox36})
        '
        'TabEZSnsRF
        '
        Me.TabEZSnsRF.Name = "TabEZSnsRF"
        Me.TabEZSnsRF.Text = "EZSnsRF"
        Me.TabEZSnsRF.UseVisualStyleBackColor = True
        Me.TabEZSnsRF.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label119, Me.EZSnsRFID, Me.Label_EZSnsRFConnect, Me.GroupBox37, Me.GroupBox38})
        '
        'tabEZUIRT
        '
        Me.tabEZUIRT.Name = "tabEZUIRT"
        Me.tabEZUIRT.Text = "EZUIRT"
        Me.tabEZUIRT.UseVisualStyleBackColor = True
        Me.tabEZUIRT.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label128, Me.EZUIRTID, Me.EZUIRT_Label, Me.GroupBox9, Me.GroupBox6, Me.GroupBox12})
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        Me.tabAdvanced.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl6})
        '
        'tabEZBridgeControl
        '
        Me.tabEZBridgeControl.Name = "tabEZBridgeControl"
        Me.tabEZBridgeControl.Text = "XML console"
        Me.tabEZBridgeControl.UseVisualStyleBackColor = True
        Me.tabEZBridgeControl.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.ComboBox_Templates, Me.LabelHelp1, Me.Label4, Me.TextBoxDest, Me.LabelHelp2, Me.Label5, Me.TextBox_Flags, Me.LabelHelp4, Me.Label7, Me.ComboBox_C1C2, Me.LabelHelp5, Me.Label8, Me.TextBox_C1C2, Me.LabelHelp6, Me.Button_Clear, Me.LabelHelp7, Me.Button_OpenFile, Me.Button_SaveCommandFile, Me.Label155, Me.Button_SendXML, Me.Label23, Me.Label9, Me.XMLRepeatPeriod, Me.RepeatXML, Me.StopXML, Me.Label156, Me.label6, Me.senddata, Me.Label10, Me.receivedata})
        '
        'tabEZBridgeConfig
        '
        Me.tabEZBridgeConfig.Name = "tabEZBridgeConfig"
        Me.tabEZBridgeConfig.Text = "Configuration"
        Me.tabEZBridgeConfig.UseVisualStyleBackColor = True
        Me.tabEZBridgeConfig.Controls.AddRange(New System.Windows.Forms.Control() {Me.groupBox25, Me.groupBox27, Me.groupBox26, Me.groupBox24, Me.groupBox28})
        '
        'tabEZBridgeTimers
        '
        Me.tabEZBridgeTimers.Name = "tabEZBridgeTimers"
        Me.tabEZBridgeTimers.Text = "Timers"
        Me.tabEZBridgeTimers.UseVisualStyleBackColor = True
        Me.tabEZBridgeTimers.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label18, Me.EZBridgeTimerDeviceType, Me.Label19, Me.EZBridgeTimerDeviceID, Me.Label20, Me.EZBridgeTimerDeviceAction, Me.EZBridgeTimerSunday, Me.EZBridgeTimerMonday, Me.EZBridgeTimerTuesday, Me.EZBridgeTimerWednesday, Me.EZBridgeTimerThursday, Me.EZBridgeTimerFriday, Me.EZBridgeTimerSaturday, Me.GroupBox31, Me.EZBridgeAddTimer, Me.EZBridgeListTimers, Me.EZBridgeDeleteTimer, Me.EZBridgeTimerList})
        '
        'tabEZBridgeMacros
        '
        Me.tabEZBridgeMacros.Name = "tabEZBridgeMacros"
        Me.tabEZBridgeMacros.Text = "Macros"
        Me.tabEZBridgeMacros.UseVisualStyleBackColor = True
        Me.tabEZBridgeMacros.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label35, Me.MacroActorType, Me.Label48, Me.MacroActorID, Me.Label49, Me.MacroActorAction, Me.Label51, Me.MacroResponderType, Me.Label52, Me.MacroResponderID, Me.Label55, Me.MacroResponderAction, Me.Label56, Me.MacroResponderDelayHour, Me.Label57, Me.MacroResponderDelayMinute, Me.Label58, Me.MacroResponderDelaySecond, Me.GroupBox32, Me.GroupBox7, Me.MacroSunday, Me.MacroMonday, Me.MacroTuesday, Me.MacroWednesday, Me.MacroThursday, Me.MacroFriday, Me.MacroSaturday, Me.AddMacro, Me.ListMacros, Me.DeleteMacro, Me.MacroList})
        '
        'tabPLCAdministration
        '
        Me.tabPLCAdministration.Name = "tabPLCAdministration"
        Me.tabPLCAdministration.Text = "Administration"
        Me.tabPLCAdministration.UseVisualStyleBackColor = True
        Me.tabPLCAdministration.Controls.AddRange(New System.Windows.Forms.Control() {Me.GetPLCTime, Me.PLCTimeValue, Me.SetPLCTime, Me.CompTimeforPLC, Me.GetPLCFirmware, Me.PLCGetSunrise, Me.PLCGetSunset, Me.GetPLCLatitudeLongitude, Me.PLCLatitude, Me.PLCLongitude, Me.GroupBox5, Me.DownloadTimerCoreApp})
        '
        'tabPLCTimers
        '
        Me.tabPLCTimers.Name = "tabPLCTimers"
        Me.tabPLCTimers.Text = "Timers"
        Me.tabPLCTimers.UseVisualStyleBackColor = True
        Me.tabPLCTimers.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label82, Me.PLCTimerDeviceType, Me.Label83, Me.PLCTimerDeviceID, Me.Label84, Me.PLCTimerDeviceAction, Me.PLCTimerSunday, Me.PLCTimerMonday, Me.PLCTimerTuesday, Me.PLCTimerWednesday, Me.PLCTimerThursday, Me.PLCTimerFriday, Me.PLCTimerSaturday, Me.GroupBox1, Me.PLCAddTimer, Me.PLCListTimers, Me.PLCDeleteTimer, Me.PLCTimerList})
        '
        'tabMonitorControl
        '
        Me.tabMonitorControl.Name = "tabMonitorControl"
        Me.tabMonitorControl.Text = "Monitor and control"
        Me.tabMonitorControl.UseVisualStyleBackColor = True
        Me.tabMonitorControl.Controls.AddRange(New System.Windows.Forms.Control() {Me.groupBox17, Me.groupBox15, Me.EZIODiag})
        '
        'tabIOConfig
        '
        Me.tabIOConfig.Name = "tabIOConfig"
        Me.tabIOConfig.Text = "I/O configuration"
        Me.tabIOConfig.UseVisualStyleBackColor = True
        Me.tabIOConfig.Controls.AddRange(New System.Windows.Forms.Control() {Me.groupBox18, Me.groupBox19, Me.groupBox20, Me.groupBox23})
        '
        'TabInsteonTraffic
        '
        Me.TabInsteonTraffic.Name = "TabInsteonTraffic"
        Me.TabInsteonTraffic.Text = "INSTEON traffic"
        Me.TabInsteonTraffic.UseVisualStyleBackColor = True
        Me.TabInsteonTraffic.Controls.AddRange(New System.Windows.Forms.Control() {Me.ClearSentTraffic, Me.ClearReceivedTraffic, Me.SentInsteonTraffic, Me.ReceivedInsteonTraffic})
        '
        'UseEZBridge
        '
        Me.UseEZBridge.Location = New System.Drawing.Point(8, 20)
        Me.UseEZBridge.Name = "UseEZBridge"
        Me.UseEZBridge.Size = New System.Drawing.Size(98, 24)
        Me.UseEZBridge.Text = "Use EZBridge"
        Me.UseEZBridge.Checked = True
        '
        'UsePLC
        '
        Me.UsePLC.Location = New System.Drawing.Point(114, 20)
        Me.UsePLC.Name = "UsePLC"
        Me.UsePLC.Size = New System.Drawing.Size(152, 24)
        Me.UsePLC.Text = "Use PLC (SDM3 server)"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 18)
        Me.Label1.Text = "EZBridge IP address"
        '
        'Field_EZBridgeIP
        '
        Me.Field_EZBridgeIP.Location = New System.Drawing.Point(147, 52)
        Me.Field_EZBridgeIP.Name = "Field_EZBridgeIP"
        Me.Field_EZBridgeIP.Size = New System.Drawing.Size(120, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(275, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 18)
        Me.Label2.Text = "Port"
        '
        'Field_EZBridgePort
        '
        Me.Field_EZBridgePort.Location = New System.Drawing.Point(309, 52)
        Me.Field_EZBridgePort.Name = "Field_EZBridgePort"
        Me.Field_EZBridgePort.Size = New System.Drawing.Size(90, 20)
        Me.Field_EZBridgePort.Text = "23"
        '
        'Button_FindEZBridge
        '
        Me.Button_FindEZBridge.Location = New System.Drawing.Point(407, 52)
        Me.Button_FindEZBridge.Name = "Button_FindEZBridge"
        Me.Button_FindEZBridge.Size = New System.Drawing.Size(98, 26)
        Me.Button_FindEZBridge.Text = "Find EZBridge"
        Me.Button_FindEZBridge.UseVisualStyleBackColor = True
        '
        'Button_ConnecttoCommDevice
        '
        Me.Button_ConnecttoCommDevice.Location = New System.Drawing.Point(8, 86)
        Me.Button_ConnecttoCommDevice.Name = "Button_ConnecttoCommDevice"
        Me.Button_ConnecttoCommDevice.Size = New System.Drawing.Size(62, 26)
        Me.Button_ConnecttoCommDevice.Text = "Connect"
        Me.Button_ConnecttoCommDevice.UseVisualStyleBackColor = True
        '
        'CheckBox_Logging
        '
        Me.CheckBox_Logging.Location = New System.Drawing.Point(78, 86)
        Me.CheckBox_Logging.Name = "CheckBox_Logging"
        Me.CheckBox_Logging.Size = New System.Drawing.Size(158, 24)
        Me.CheckBox_Logging.Text = "Log traffic to log.txt"
        '
        'groupBox30
        '
        Me.groupBox30.Controls.AddRange(New System.Windows.Forms.Control() {Me.UseEZBridge, Me.UsePLC, Me.Label1, Me.Field_EZBridgeIP, Me.Label2, Me.Field_EZBridgePort, Me.Button_FindEZBridge, Me.Button_ConnecttoCommDevice, Me.CheckBox_Logging})
        Me.groupBox30.Location = New System.Drawing.Point(8, 8)
        Me.groupBox30.Name = "groupBox30"
        Me.groupBox30.Size = New System.Drawing.Size(517, 124)
        Me.groupBox30.Text = "Connection"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 18)
        Me.Label3.Text = "Template"
        '
        'ComboBox_Templates
        '
        Me.ComboBox_Templates.Location = New System.Drawing.Point(70, 8)
        Me.ComboBox_Templates.Name = "ComboBox_Templates"
        Me.ComboBox_Templates.Size = New System.Drawing.Size(130, 21)
        Me.ComboBox_Templates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Templates.Items.AddRange(New Object() {"GetRevision", "SndIns", "LstTimers", "AddTimer", "DelTimer", "LstMacros", "AddMacro", "DelMacro", "SetPasswd", "SetLatLong", "SetTimeZone", "SetClock", "SetNTPServer"})
        '
        'LabelHelp1
        '
        Me.LabelHelp1.Location = New System.Drawing.Point(208, 8)
        Me.LabelHelp1.Name = "LabelHelp1"
        Me.LabelHelp1.Size = New System.Drawing.Size(24, 20)
        Me.LabelHelp1.Text = "(?)"
        Me.LabelHelp1.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.LabelHelp1, "Templates: choose an EZBridge command and its XML is written into the send box. For SndIns, type the module ID (AA.BB.CC), the flags (0F sends with three hops) and pick a command pair; then Send XML.")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(240, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 18)
        Me.Label4.Text = "Module ID"
        '
        'TextBoxDest
        '
        Me.TextBoxDest.Location = New System.Drawing.Point(309, 8)
        Me.TextBoxDest.Name = "TextBoxDest"
        Me.TextBoxDest.Size = New System.Drawing.Size(90, 20)
        '
        'LabelHelp2
        '
        Me.LabelHelp2.Location = New System.Drawing.Point(407, 8)
        Me.LabelHelp2.Name = "LabelHelp2"
        Me.LabelHelp2.Size = New System.Drawing.Size(24, 20)
        Me.LabelHelp2.Text = "(?)"
        Me.LabelHelp2.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.LabelHelp2, "The module to send to, as AA.BB.CC. Double-click to pick a saved device ID.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(439, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 18)
        Me.Label5.Text = "Flags"
        '
        'TextBox_Flags
        '
        Me.TextBox_Flags.Location = New System.Drawing.Point(480, 8)
        Me.TextBox_Flags.Name = "TextBox_Flags"
        Me.TextBox_Flags.Size = New System.Drawing.Size(90, 20)
        Me.TextBox_Flags.Text = "0F"
        Me.TextBox_Flags.Size = New System.Drawing.Size(40, 20)
        '
        'LabelHelp4
        '
        Me.LabelHelp4.Location = New System.Drawing.Point(578, 8)
        Me.LabelHelp4.Name = "LabelHelp4"
        Me.LabelHelp4.Size = New System.Drawing.Size(24, 20)
        Me.LabelHelp4.Text = "(?)"
        Me.LabelHelp4.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.LabelHelp4, "Message flags as two hex digits; the low bits give the hops: 0F sends with three hops.")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 18)
        Me.Label7.Text = "Command pair"
        '
        'ComboBox_C1C2
        '
        Me.ComboBox_C1C2.Location = New System.Drawing.Point(98, 37)
        Me.ComboBox_C1C2.Name = "ComboBox_C1C2"
        Me.ComboBox_C1C2.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox_C1C2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_C1C2.Items.AddRange(New Object() {"1100-Light on", "1300-Light off", "1900-Status request", "2800-Set address MSB", "2B00-Peek a byte", "2900-Poke a byte", "4800-EZIO set outputs", "4900-EZIO read inputs", "4E00-EZIO read configuration", "4000-EZRain zone 1 on", "4100-EZRain zone 1 off"})
        '
        'LabelHelp5
        '
        Me.LabelHelp5.Location = New System.Drawing.Point(306, 37)
        Me.LabelHelp5.Name = "LabelHelp5"
        Me.LabelHelp5.Size = New System.Drawing.Size(24, 20)
        Me.LabelHelp5.Text = "(?)"
        Me.LabelHelp5.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.LabelHelp5, "Pick a command pair: its cmd1 and cmd2 go into the box beside it.")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(338, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 18)
        Me.Label8.Text = "cmd1 cmd2"
        '
        'TextBox_C1C2
        '
        Me.TextBox_C1C2.Location = New System.Drawing.Point(407, 37)
        Me.TextBox_C1C2.Name = "TextBox_C1C2"
        Me.TextBox_C1C2.Size = New System.Drawing.Size(90, 20)
        Me.TextBox_C1C2.Size = New System.Drawing.Size(50, 20)
        '
        'LabelHelp6
        '
        Me.LabelHelp6.Location = New System.Drawing.Point(505, 37)
        Me.LabelHelp6.Name = "LabelHelp6"
        Me.LabelHelp6.Size = New System.Drawing.Size(24, 20)
        Me.LabelHelp6.Text = "(?)"
        Me.LabelHelp6.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.LabelHelp6, "cmd1 and cmd2 as four hex digits, for example 2B48 peeks address 48.")
        '
        'Button_Clear
        '
        Me.Button_Clear.Location = New System.Drawing.Point(537, 37)
        Me.Button_Clear.Name = "Button_Clear"
        Me.Button_Clear.Size = New System.Drawing.Size(60, 26)
        Me.Button_Clear.Text = "Clear"
        Me.Button_Clear.UseVisualStyleBackColor = True
        '
        'LabelHelp7
        '
        Me.LabelHelp7.Location = New System.Drawing.Point(605, 37)
        Me.LabelHelp7.Name = "LabelHelp7"
        Me.LabelHelp7.Size = New System.Drawing.Size(24, 20)
        Me.LabelHelp7.Text = "(?)"
        Me.LabelHelp7.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.LabelHelp7, "Clear empties the send box and the template fields.")
        '
        'Button_OpenFile
        '
        Me.Button_OpenFile.Location = New System.Drawing.Point(8, 71)
        Me.Button_OpenFile.Name = "Button_OpenFile"
        Me.Button_OpenFile.Size = New System.Drawing.Size(98, 26)
        Me.Button_OpenFile.Text = "Open XML file"
        Me.Button_OpenFile.UseVisualStyleBackColor = True
        '
        'Button_SaveCommandFile
        '
        Me.Button_SaveCommandFile.Location = New System.Drawing.Point(114, 71)
        Me.Button_SaveCommandFile.Name = "Button_SaveCommandFile"
        Me.Button_SaveCommandFile.Size = New System.Drawing.Size(98, 26)
        Me.Button_SaveCommandFile.Text = "Save XML file"
        Me.Button_SaveCommandFile.UseVisualStyleBackColor = True
        '
        'Label155
        '
        Me.Label155.Location = New System.Drawing.Point(220, 71)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(24, 20)
        Me.Label155.Text = "(?)"
        Me.Label155.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label155, "Open an XML command file into the send box, or save the send box to a file.")
        '
        'Button_SendXML
        '
        Me.Button_SendXML.Location = New System.Drawing.Point(252, 71)
        Me.Button_SendXML.Name = "Button_SendXML"
        Me.Button_SendXML.Size = New System.Drawing.Size(68, 26)
        Me.Button_SendXML.Text = "Send XML"
        Me.Button_SendXML.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(328, 71)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 20)
        Me.Label23.Text = "(?)"
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label23, "Send XML sends each <command>...</command> of the send box; the answers show in the receive box.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(360, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 18)
        Me.Label9.Text = "Repeat every (ms)"
        '
        'XMLRepeatPeriod
        '
        Me.XMLRepeatPeriod.Location = New System.Drawing.Point(485, 71)
        Me.XMLRepeatPeriod.Name = "XMLRepeatPeriod"
        Me.XMLRepeatPeriod.Size = New System.Drawing.Size(60, 20)
        Me.XMLRepeatPeriod.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.XMLRepeatPeriod.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.XMLRepeatPeriod.Maximum = New Decimal(New Integer() {600000, 0, 0, 0})
        Me.XMLRepeatPeriod.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.XMLRepeatPeriod.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'RepeatXML
        '
        Me.RepeatXML.Location = New System.Drawing.Point(553, 71)
        Me.RepeatXML.Name = "RepeatXML"
        Me.RepeatXML.Size = New System.Drawing.Size(80, 26)
        Me.RepeatXML.Text = "Repeat XML"
        Me.RepeatXML.UseVisualStyleBackColor = True
        '
        'StopXML
        '
        Me.StopXML.Location = New System.Drawing.Point(641, 71)
        Me.StopXML.Name = "StopXML"
        Me.StopXML.Size = New System.Drawing.Size(60, 26)
        Me.StopXML.Text = "Stop"
        Me.StopXML.UseVisualStyleBackColor = True
        '
        'Label156
        '
        Me.Label156.Location = New System.Drawing.Point(709, 71)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(24, 20)
        Me.Label156.Text = "(?)"
        Me.Label156.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label156, "Repeat XML sends the whole send box again every period (milliseconds) until Stop.")
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(8, 108)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(34, 18)
        Me.label6.Text = "Send"
        '
        'senddata
        '
        Me.senddata.Location = New System.Drawing.Point(42, 105)
        Me.senddata.Name = "senddata"
        Me.senddata.Size = New System.Drawing.Size(440, 330)
        Me.senddata.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 446)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 18)
        Me.Label10.Text = "Receive"
        '
        'receivedata
        '
        Me.receivedata.Location = New System.Drawing.Point(63, 443)
        Me.receivedata.Name = "receivedata"
        Me.receivedata.Size = New System.Drawing.Size(440, 330)
        Me.receivedata.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 18)
        Me.Label11.Text = "Password"
        '
        'Password1
        '
        Me.Password1.Location = New System.Drawing.Point(70, 20)
        Me.Password1.Name = "Password1"
        Me.Password1.Size = New System.Drawing.Size(90, 20)
        Me.Password1.UseSystemPasswordChar = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(168, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(118, 18)
        Me.Label12.Text = "Confirm password"
        '
        'Password2
        '
        Me.Password2.Location = New System.Drawing.Point(286, 20)
        Me.Password2.Name = "Password2"
        Me.Password2.Size = New System.Drawing.Size(90, 20)
        Me.Password2.UseSystemPasswordChar = True
        '
        'SecurityEnabled
        '
        Me.SecurityEnabled.Location = New System.Drawing.Point(384, 20)
        Me.SecurityEnabled.Name = "SecurityEnabled"
        Me.SecurityEnabled.Size = New System.Drawing.Size(92, 24)
        Me.SecurityEnabled.Text = "Security on"
        '
        'SetSecurity
        '
        Me.SetSecurity.Location = New System.Drawing.Point(484, 20)
        Me.SetSecurity.Name = "SetSecurity"
        Me.SetSecurity.Size = New System.Drawing.Size(92, 26)
        Me.SetSecurity.Text = "Set security"
        Me.SetSecurity.UseVisualStyleBackColor = True
        '
        'groupBox25
        '
        Me.groupBox25.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label11, Me.Password1, Me.Label12, Me.Password2, Me.SecurityEnabled, Me.SetSecurity})
        Me.groupBox25.Location = New System.Drawing.Point(8, 8)
        Me.groupBox25.Name = "groupBox25"
        Me.groupBox25.Size = New System.Drawing.Size(588, 58)
        Me.groupBox25.Text = "Security"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 18)
        Me.Label13.Text = "Address"
        '
        'Address
        '
        Me.Address.Location = New System.Drawing.Point(63, 20)
        Me.Address.Name = "Address"
        Me.Address.Size = New System.Drawing.Size(260, 20)
        '
        'Lookup
        '
        Me.Lookup.Location = New System.Drawing.Point(331, 20)
        Me.Lookup.Name = "Lookup"
        Me.Lookup.Size = New System.Drawing.Size(60, 26)
        Me.Lookup.Text = "Lookup"
        Me.Lookup.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(399, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 18)
        Me.Label14.Text = "Latitude"
        '
        'Latitude
        '
        Me.Latitude.Location = New System.Drawing.Point(461, 20)
        Me.Latitude.Name = "Latitude"
        Me.Latitude.Size = New System.Drawing.Size(90, 20)
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(559, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 18)
        Me.Label15.Text = "Longitude"
        '
        'Longitude
        '
        Me.Longitude.Location = New System.Drawing.Point(628, 20)
        Me.Longitude.Name = "Longitude"
        Me.Longitude.Size = New System.Drawing.Size(90, 20)
        '
        'SetLatLong
        '
        Me.SetLatLong.Location = New System.Drawing.Point(8, 54)
        Me.SetLatLong.Name = "SetLatLong"
        Me.SetLatLong.Size = New System.Drawing.Size(92, 26)
        Me.SetLatLong.Text = "Set lat/long"
        Me.SetLatLong.UseVisualStyleBackColor = True
        '
        'groupBox27
        '
        Me.groupBox27.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label13, Me.Address, Me.Lookup, Me.Label14, Me.Latitude, Me.Label15, Me.Longitude, Me.SetLatLong})
        Me.groupBox27.Location = New System.Drawing.Point(8, 74)
        Me.groupBox27.Name = "groupBox27"
        Me.groupBox27.Size = New System.Drawing.Size(730, 92)
        Me.groupBox27.Text = "Location"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 18)
        Me.Label16.Text = "Time zone"
        '
        'TimeZoneSelection
        '
        Me.TimeZoneSelection.Location = New System.Drawing.Point(77, 20)
        Me.TimeZoneSelection.Name = "TimeZoneSelection"
        Me.TimeZoneSelection.Size = New System.Drawing.Size(200, 21)
        Me.TimeZoneSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TimeZoneSelection.Items.AddRange(New Object() {"Eastern (UTC-5)", "Central (UTC-6)", "Mountain (UTC-7)", "Pacific (UTC-8)", "Alaska (UTC-9)", "Hawaii (UTC-10)"})
        '
        'DaylightSavingsTime
        '
        Me.DaylightSavingsTime.Location = New System.Drawing.Point(285, 20)
        Me.DaylightSavingsTime.Name = "DaylightSavingsTime"
        Me.DaylightSavingsTime.Size = New System.Drawing.Size(146, 24)
        Me.DaylightSavingsTime.Text = "Daylight saving time"
        '
        'SetTimeZone
        '
        Me.SetTimeZone.Location = New System.Drawing.Point(439, 20)
        Me.SetTimeZone.Name = "SetTimeZone"
        Me.SetTimeZone.Size = New System.Drawing.Size(98, 26)
        Me.SetTimeZone.Text = "Set time zone"
        Me.SetTimeZone.UseVisualStyleBackColor = True
        '
        'groupBox26
        '
        Me.groupBox26.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label16, Me.TimeZoneSelection, Me.DaylightSavingsTime, Me.SetTimeZone})
        Me.groupBox26.Location = New System.Drawing.Point(8, 174)
        Me.groupBox26.Name = "groupBox26"
        Me.groupBox26.Size = New System.Drawing.Size(549, 58)
        Me.groupBox26.Text = "Time zone"
        '
        'EZBridgeCompTime
        '
        Me.EZBridgeCompTime.Location = New System.Drawing.Point(8, 20)
        Me.EZBridgeCompTime.Name = "EZBridgeCompTime"
        Me.EZBridgeCompTime.Size = New System.Drawing.Size(180, 20)
        Me.EZBridgeCompTime.Text = "PC time"
        '
        'SetEZBridgeTime
        '
        Me.SetEZBridgeTime.Location = New System.Drawing.Point(196, 20)
        Me.SetEZBridgeTime.Name = "SetEZBridgeTime"
        Me.SetEZBridgeTime.Size = New System.Drawing.Size(176, 26)
        Me.SetEZBridgeTime.Text = "Set EZBridge clock from PC"
        Me.SetEZBridgeTime.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(380, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 18)
        Me.Label17.Text = "NTP server"
        '
        'textBox7
        '
        Me.textBox7.Location = New System.Drawing.Point(456, 20)
        Me.textBox7.Name = "textBox7"
        Me.textBox7.Size = New System.Drawing.Size(160, 20)
        '
        'NTPServer
        '
        Me.NTPServer.Location = New System.Drawing.Point(624, 20)
        Me.NTPServer.Name = "NTPServer"
        Me.NTPServer.Size = New System.Drawing.Size(104, 26)
        Me.NTPServer.Text = "Set NTP server"
        Me.NTPServer.UseVisualStyleBackColor = True
        '
        'groupBox24
        '
        Me.groupBox24.Controls.AddRange(New System.Windows.Forms.Control() {Me.EZBridgeCompTime, Me.SetEZBridgeTime, Me.Label17, Me.textBox7, Me.NTPServer})
        Me.groupBox24.Location = New System.Drawing.Point(8, 240)
        Me.groupBox24.Name = "groupBox24"
        Me.groupBox24.Size = New System.Drawing.Size(740, 58)
        Me.groupBox24.Text = "Clock"
        '
        'UpgradeModule
        '
        Me.UpgradeModule.Location = New System.Drawing.Point(8, 20)
        Me.UpgradeModule.Name = "UpgradeModule"
        Me.UpgradeModule.Size = New System.Drawing.Size(134, 26)
        Me.UpgradeModule.Text = "Upgrade EZBridge..."
        Me.UpgradeModule.UseVisualStyleBackColor = True
        '
        'groupBox28
        '
        Me.groupBox28.Controls.AddRange(New System.Windows.Forms.Control() {Me.UpgradeModule})
        Me.groupBox28.Location = New System.Drawing.Point(8, 306)
        Me.groupBox28.Name = "groupBox28"
        Me.groupBox28.Size = New System.Drawing.Size(204, 58)
        Me.groupBox28.Text = "Upgrade"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(83, 18)
        Me.Label18.Text = "Device type"
        '
        'EZBridgeTimerDeviceType
        '
        Me.EZBridgeTimerDeviceType.Location = New System.Drawing.Point(91, 8)
        Me.EZBridgeTimerDeviceType.Name = "EZBridgeTimerDeviceType"
        Me.EZBridgeTimerDeviceType.Size = New System.Drawing.Size(130, 21)
        Me.EZBridgeTimerDeviceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EZBridgeTimerDeviceType.Items.AddRange(New Object() {"INSTEON on/off", "INSTEON dimmer", "X10", "EZRain", "EZIO"})
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(229, 11)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 18)
        Me.Label19.Text = "Device ID"
        '
        'EZBridgeTimerDeviceID
        '
        Me.EZBridgeTimerDeviceID.Location = New System.Drawing.Point(298, 8)
        Me.EZBridgeTimerDeviceID.Name = "EZBridgeTimerDeviceID"
        Me.EZBridgeTimerDeviceID.Size = New System.Drawing.Size(90, 20)
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(396, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 18)
        Me.Label20.Text = "Action"
        '
        'EZBridgeTimerDeviceAction
        '
        Me.EZBridgeTimerDeviceAction.Location = New System.Drawing.Point(444, 8)
        Me.EZBridgeTimerDeviceAction.Name = "EZBridgeTimerDeviceAction"
        Me.EZBridgeTimerDeviceAction.Size = New System.Drawing.Size(130, 21)
        Me.EZBridgeTimerDeviceAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'EZBridgeTimerSunday
        '
        Me.EZBridgeTimerSunday.Location = New System.Drawing.Point(8, 37)
        Me.EZBridgeTimerSunday.Name = "EZBridgeTimerSunday"
        Me.EZBridgeTimerSunday.Size = New System.Drawing.Size(62, 24)
        Me.EZBridgeTimerSunday.Text = "Sunday"
        '
        'EZBridgeTimerMonday
        '
        Me.EZBridgeTimerMonday.Location = New System.Drawing.Point(78, 37)
        Me.EZBridgeTimerMonday.Name = "EZBridgeTimerMonday"
        Me.EZBridgeTimerMonday.Size = New System.Drawing.Size(62, 24)
        Me.EZBridgeTimerMonday.Text = "Monday"
        '
        'EZBridgeTimerTuesday
        '
        Me.EZBridgeTimerTuesday.Location = New System.Drawing.Point(148, 37)
        Me.EZBridgeTimerTuesday.Name = "EZBridgeTimerTuesday"
        Me.EZBridgeTimerTuesday.Size = New System.Drawing.Size(68, 24)
        Me.EZBridgeTimerTuesday.Text = "Tuesday"
        '
        'EZBridgeTimerWednesday
        '
        Me.EZBridgeTimerWednesday.Location = New System.Drawing.Point(224, 37)
        Me.EZBridgeTimerWednesday.Name = "EZBridgeTimerWednesday"
        Me.EZBridgeTimerWednesday.Size = New System.Drawing.Size(80, 24)
        Me.EZBridgeTimerWednesday.Text = "Wednesday"
        '
        'EZBridgeTimerThursday
        '
        Me.EZBridgeTimerThursday.Location = New System.Drawing.Point(312, 37)
        Me.EZBridgeTimerThursday.Name = "EZBridgeTimerThursday"
        Me.EZBridgeTimerThursday.Size = New System.Drawing.Size(74, 24)
        Me.EZBridgeTimerThursday.Text = "Thursday"
        '
        'EZBridgeTimerFriday
        '
        Me.EZBridgeTimerFriday.Location = New System.Drawing.Point(394, 37)
        Me.EZBridgeTimerFriday.Name = "EZBridgeTimerFriday"
        Me.EZBridgeTimerFriday.Size = New System.Drawing.Size(62, 24)
        Me.EZBridgeTimerFriday.Text = "Friday"
        '
        'EZBridgeTimerSaturday
        '
        Me.EZBridgeTimerSaturday.Location = New System.Drawing.Point(464, 37)
        Me.EZBridgeTimerSaturday.Name = "EZBridgeTimerSaturday"
        Me.EZBridgeTimerSaturday.Size = New System.Drawing.Size(74, 24)
        Me.EZBridgeTimerSaturday.Text = "Saturday"
        '
        'EZBridgeTimerAbs
        '
        Me.EZBridgeTimerAbs.Location = New System.Drawing.Point(8, 20)
        Me.EZBridgeTimerAbs.Name = "EZBridgeTimerAbs"
        Me.EZBridgeTimerAbs.Size = New System.Drawing.Size(68, 24)
        Me.EZBridgeTimerAbs.Text = "At time"
        Me.EZBridgeTimerAbs.Checked = True
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(84, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(34, 18)
        Me.Label21.Text = "Hour"
        '
        'EZBridgeTimerAbsHour
        '
        Me.EZBridgeTimerAbsHour.Location = New System.Drawing.Point(118, 20)
        Me.EZBridgeTimerAbsHour.Name = "EZBridgeTimerAbsHour"
        Me.EZBridgeTimerAbsHour.Size = New System.Drawing.Size(60, 20)
        Me.EZBridgeTimerAbsHour.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZBridgeTimerAbsHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(186, 23)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 18)
        Me.Label22.Text = "Minute"
        '
        'EZBridgeTimerAbsMinute
        '
        Me.EZBridgeTimerAbsMinute.Location = New System.Drawing.Point(234, 20)
        Me.EZBridgeTimerAbsMinute.Name = "EZBridgeTimerAbsMinute"
        Me.EZBridgeTimerAbsMinute.Size = New System.Drawing.Size(60, 20)
        Me.EZBridgeTimerAbsMinute.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZBridgeTimerAbsMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'EZBridgeTimerSunriseP
        '
        Me.EZBridgeTimerSunriseP.Location = New System.Drawing.Point(8, 52)
        Me.EZBridgeTimerSunriseP.Name = "EZBridgeTimerSunriseP"
        Me.EZBridgeTimerSunriseP.Size = New System.Drawing.Size(80, 24)
        Me.EZBridgeTimerSunriseP.Text = "Sunrise +"
        '
        'EZBridgeTimerSunriseM
        '
        Me.EZBridgeTimerSunriseM.Location = New System.Drawing.Point(96, 52)
        Me.EZBridgeTimerSunriseM.Name = "EZBridgeTimerSunriseM"
        Me.EZBridgeTimerSunriseM.Size = New System.Drawing.Size(80, 24)
        Me.EZBridgeTimerSunriseM.Text = "Sunrise -"
        '
        'EZBridgeTimerSunsetP
        '
        Me.EZBridgeTimerSunsetP.Location = New System.Drawing.Point(184, 52)
        Me.EZBridgeTimerSunsetP.Name = "EZBridgeTimerSunsetP"
        Me.EZBridgeTimerSunsetP.Size = New System.Drawing.Size(74, 24)
        Me.EZBridgeTimerSunsetP.Text = "Sunset +"
        '
        'EZBridgeTimerSunsetM
        '
        Me.EZBridgeTimerSunsetM.Location = New System.Drawing.Point(266, 52)
        Me.EZBridgeTimerSunsetM.Name = "EZBridgeTimerSunsetM"
        Me.EZBridgeTimerSunsetM.Size = New System.Drawing.Size(74, 24)
        Me.EZBridgeTimerSunsetM.Text = "Sunset -"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(348, 55)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(90, 18)
        Me.Label33.Text = "Offset hours"
        '
        'EZBridgeTimerRTHour
        '
        Me.EZBridgeTimerRTHour.Location = New System.Drawing.Point(438, 52)
        Me.EZBridgeTimerRTHour.Name = "EZBridgeTimerRTHour"
        Me.EZBridgeTimerRTHour.Size = New System.Drawing.Size(60, 20)
        Me.EZBridgeTimerRTHour.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZBridgeTimerRTHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(506, 55)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(55, 18)
        Me.Label34.Text = "Minutes"
        '
        'EZBridgeTimerRTMinute
        '
        Me.EZBridgeTimerRTMinute.Location = New System.Drawing.Point(561, 52)
        Me.EZBridgeTimerRTMinute.Name = "EZBridgeTimerRTMinute"
        Me.EZBridgeTimerRTMinute.Size = New System.Drawing.Size(60, 20)
        Me.EZBridgeTimerRTMinute.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZBridgeTimerRTMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.AddRange(New System.Windows.Forms.Control() {Me.EZBridgeTimerAbs, Me.Label21, Me.EZBridgeTimerAbsHour, Me.Label22, Me.EZBridgeTimerAbsMinute, Me.EZBridgeTimerSunriseP, Me.EZBridgeTimerSunriseM, Me.EZBridgeTimerSunsetP, Me.EZBridgeTimerSunsetM, Me.Label33, Me.EZBridgeTimerRTHour, Me.Label34, Me.EZBridgeTimerRTMinute})
        Me.GroupBox31.Location = New System.Drawing.Point(8, 69)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(633, 88)
        Me.GroupBox31.Text = "Time"
        '
        'EZBridgeAddTimer
        '
        Me.EZBridgeAddTimer.Location = New System.Drawing.Point(8, 165)
        Me.EZBridgeAddTimer.Name = "EZBridgeAddTimer"
        Me.EZBridgeAddTimer.Size = New System.Drawing.Size(74, 26)
        Me.EZBridgeAddTimer.Text = "Add timer"
        Me.EZBridgeAddTimer.UseVisualStyleBackColor = True
        '
        'EZBridgeListTimers
        '
        Me.EZBridgeListTimers.Location = New System.Drawing.Point(90, 165)
        Me.EZBridgeListTimers.Name = "EZBridgeListTimers"
        Me.EZBridgeListTimers.Size = New System.Drawing.Size(86, 26)
        Me.EZBridgeListTimers.Text = "List timers"
        Me.EZBridgeListTimers.UseVisualStyleBackColor = True
        '
        'EZBridgeDeleteTimer
        '
        Me.EZBridgeDeleteTimer.Location = New System.Drawing.Point(184, 165)
        Me.EZBridgeDeleteTimer.Name = "EZBridgeDeleteTimer"
        Me.EZBridgeDeleteTimer.Size = New System.Drawing.Size(146, 26)
        Me.EZBridgeDeleteTimer.Text = "Delete selected timer"
        Me.EZBridgeDeleteTimer.UseVisualStyleBackColor = True
        '
        'EZBridgeTimerList
        '
        Me.EZBridgeTimerList.Location = New System.Drawing.Point(8, 199)
        Me.EZBridgeTimerList.Name = "EZBridgeTimerList"
        Me.EZBridgeTimerList.Size = New System.Drawing.Size(900, 200)
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 11)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(76, 18)
        Me.Label35.Text = "Actor type"
        '
        'MacroActorType
        '
        Me.MacroActorType.Location = New System.Drawing.Point(84, 8)
        Me.MacroActorType.Name = "MacroActorType"
        Me.MacroActorType.Size = New System.Drawing.Size(130, 21)
        Me.MacroActorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MacroActorType.Items.AddRange(New Object() {"INSTEON on/off", "INSTEON dimmer", "X10", "EZRain", "EZIO"})
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(222, 11)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(62, 18)
        Me.Label48.Text = "Actor ID"
        '
        'MacroActorID
        '
        Me.MacroActorID.Location = New System.Drawing.Point(284, 8)
        Me.MacroActorID.Name = "MacroActorID"
        Me.MacroActorID.Size = New System.Drawing.Size(90, 20)
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(382, 11)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(90, 18)
        Me.Label49.Text = "Actor action"
        '
        'MacroActorAction
        '
        Me.MacroActorAction.Location = New System.Drawing.Point(472, 8)
        Me.MacroActorAction.Name = "MacroActorAction"
        Me.MacroActorAction.Size = New System.Drawing.Size(130, 21)
        Me.MacroActorAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(8, 40)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(104, 18)
        Me.Label51.Text = "Responder type"
        '
        'MacroResponderType
        '
        Me.MacroResponderType.Location = New System.Drawing.Point(112, 37)
        Me.MacroResponderType.Name = "MacroResponderType"
        Me.MacroResponderType.Size = New System.Drawing.Size(130, 21)
        Me.MacroResponderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MacroResponderType.Items.AddRange(New Object() {"INSTEON on/off", "INSTEON dimmer", "X10", "EZRain", "EZIO"})
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(250, 40)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(90, 18)
        Me.Label52.Text = "Responder ID"
        '
        'MacroResponderID
        '
        Me.MacroResponderID.Location = New System.Drawing.Point(340, 37)
        Me.MacroResponderID.Name = "MacroResponderID"
        Me.MacroResponderID.Size = New System.Drawing.Size(90, 20)
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(438, 40)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(118, 18)
        Me.Label55.Text = "Responder action"
        '
        'MacroResponderAction
        '
        Me.MacroResponderAction.Location = New System.Drawing.Point(556, 37)
        Me.MacroResponderAction.Name = "MacroResponderAction"
        Me.MacroResponderAction.Size = New System.Drawing.Size(130, 21)
        Me.MacroResponderAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(8, 69)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(125, 18)
        Me.Label56.Text = "Responder delay h"
        '
        'MacroResponderDelayHour
        '
        Me.MacroResponderDelayHour.Location = New System.Drawing.Point(133, 66)
        Me.MacroResponderDelayHour.Name = "MacroResponderDelayHour"
        Me.MacroResponderDelayHour.Size = New System.Drawing.Size(60, 20)
        Me.MacroResponderDelayHour.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroResponderDelayHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(201, 69)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(13, 18)
        Me.Label57.Text = "m"
        '
        'MacroResponderDelayMinute
        '
        Me.MacroResponderDelayMinute.Location = New System.Drawing.Point(214, 66)
        Me.MacroResponderDelayMinute.Name = "MacroResponderDelayMinute"
        Me.MacroResponderDelayMinute.Size = New System.Drawing.Size(60, 20)
        Me.MacroResponderDelayMinute.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroResponderDelayMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(282, 69)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(13, 18)
        Me.Label58.Text = "s"
        '
        'MacroResponderDelaySecond
        '
        Me.MacroResponderDelaySecond.Location = New System.Drawing.Point(295, 66)
        Me.MacroResponderDelaySecond.Name = "MacroResponderDelaySecond"
        Me.MacroResponderDelaySecond.Size = New System.Drawing.Size(60, 20)
        Me.MacroResponderDelaySecond.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroResponderDelaySecond.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'MacroAnytime
        '
        Me.MacroAnytime.Location = New System.Drawing.Point(8, 20)
        Me.MacroAnytime.Name = "MacroAnytime"
        Me.MacroAnytime.Size = New System.Drawing.Size(68, 24)
        Me.MacroAnytime.Text = "Anytime"
        Me.MacroAnytime.Checked = True
        '
        'MacroWindow
        '
        Me.MacroWindow.Location = New System.Drawing.Point(84, 20)
        Me.MacroWindow.Name = "MacroWindow"
        Me.MacroWindow.Size = New System.Drawing.Size(92, 24)
        Me.MacroWindow.Text = "Time window"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(184, 23)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(55, 18)
        Me.Label59.Text = "Start h"
        '
        'MacroWindowStartHour
        '
        Me.MacroWindowStartHour.Location = New System.Drawing.Point(239, 20)
        Me.MacroWindowStartHour.Name = "MacroWindowStartHour"
        Me.MacroWindowStartHour.Size = New System.Drawing.Size(60, 20)
        Me.MacroWindowStartHour.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroWindowStartHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(307, 23)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(13, 18)
        Me.Label60.Text = "m"
        '
        'MacroWindowStartMinute
        '
        Me.MacroWindowStartMinute.Location = New System.Drawing.Point(320, 20)
        Me.MacroWindowStartMinute.Name = "MacroWindowStartMinute"
        Me.MacroWindowStartMinute.Size = New System.Drawing.Size(60, 20)
        Me.MacroWindowStartMinute.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroWindowStartMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(388, 23)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(41, 18)
        Me.Label69.Text = "End h"
        '
        'MacroWindowEndHour
        '
        Me.MacroWindowEndHour.Location = New System.Drawing.Point(429, 20)
        Me.MacroWindowEndHour.Name = "MacroWindowEndHour"
        Me.MacroWindowEndHour.Size = New System.Drawing.Size(60, 20)
        Me.MacroWindowEndHour.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroWindowEndHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(497, 23)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(13, 18)
        Me.Label70.Text = "m"
        '
        'MacroWindowEndMinute
        '
        Me.MacroWindowEndMinute.Location = New System.Drawing.Point(510, 20)
        Me.MacroWindowEndMinute.Name = "MacroWindowEndMinute"
        Me.MacroWindowEndMinute.Size = New System.Drawing.Size(60, 20)
        Me.MacroWindowEndMinute.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroWindowEndMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.AddRange(New System.Windows.Forms.Control() {Me.MacroAnytime, Me.MacroWindow, Me.Label59, Me.MacroWindowStartHour, Me.Label60, Me.MacroWindowStartMinute, Me.Label69, Me.MacroWindowEndHour, Me.Label70, Me.MacroWindowEndMinute})
        Me.GroupBox32.Location = New System.Drawing.Point(8, 94)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(582, 56)
        Me.GroupBox32.Text = "When"
        '
        'MacroWindowP
        '
        Me.MacroWindowP.Location = New System.Drawing.Point(8, 20)
        Me.MacroWindowP.Name = "MacroWindowP"
        Me.MacroWindowP.Size = New System.Drawing.Size(122, 24)
        Me.MacroWindowP.Text = "Window starts at"
        '
        'MacroWindowM
        '
        Me.MacroWindowM.Location = New System.Drawing.Point(138, 20)
        Me.MacroWindowM.Name = "MacroWindowM"
        Me.MacroWindowM.Size = New System.Drawing.Size(110, 24)
        Me.MacroWindowM.Text = "Window ends at"
        '
        'MacroSunriseP
        '
        Me.MacroSunriseP.Location = New System.Drawing.Point(256, 20)
        Me.MacroSunriseP.Name = "MacroSunriseP"
        Me.MacroSunriseP.Size = New System.Drawing.Size(80, 24)
        Me.MacroSunriseP.Text = "Sunrise +"
        '
        'MacroSunriseM
        '
        Me.MacroSunriseM.Location = New System.Drawing.Point(344, 20)
        Me.MacroSunriseM.Name = "MacroSunriseM"
        Me.MacroSunriseM.Size = New System.Drawing.Size(80, 24)
        Me.MacroSunriseM.Text = "Sunrise -"
        '
        'MacroSunsetP
        '
        Me.MacroSunsetP.Location = New System.Drawing.Point(432, 20)
        Me.MacroSunsetP.Name = "MacroSunsetP"
        Me.MacroSunsetP.Size = New System.Drawing.Size(74, 24)
        Me.MacroSunsetP.Text = "Sunset +"
        '
        'MacroSunsetM
        '
        Me.MacroSunsetM.Location = New System.Drawing.Point(514, 20)
        Me.MacroSunsetM.Name = "MacroSunsetM"
        Me.MacroSunsetM.Size = New System.Drawing.Size(74, 24)
        Me.MacroSunsetM.Text = "Sunset -"
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(596, 23)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(13, 18)
        Me.Label71.Text = "h"
        '
        'MacroRTHour
        '
        Me.MacroRTHour.Location = New System.Drawing.Point(609, 20)
        Me.MacroRTHour.Name = "MacroRTHour"
        Me.MacroRTHour.Size = New System.Drawing.Size(60, 20)
        Me.MacroRTHour.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroRTHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(677, 23)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(13, 18)
        Me.Label72.Text = "m"
        '
        'MacroRTMinute
        '
        Me.MacroRTMinute.Location = New System.Drawing.Point(690, 20)
        Me.MacroRTMinute.Name = "MacroRTMinute"
        Me.MacroRTMinute.Size = New System.Drawing.Size(60, 20)
        Me.MacroRTMinute.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MacroRTMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.AddRange(New System.Windows.Forms.Control() {Me.MacroWindowP, Me.MacroWindowM, Me.MacroSunriseP, Me.MacroSunriseM, Me.MacroSunsetP, Me.MacroSunsetM, Me.Label71, Me.MacroRTHour, Me.Label72, Me.MacroRTMinute})
        Me.GroupBox7.Location = New System.Drawing.Point(8, 158)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(762, 56)
        Me.GroupBox7.Text = "Sunrise / sunset window"
        '
        'MacroSunday
        '
        Me.MacroSunday.Location = New System.Drawing.Point(8, 222)
        Me.MacroSunday.Name = "MacroSunday"
        Me.MacroSunday.Size = New System.Drawing.Size(62, 24)
        Me.MacroSunday.Text = "Sunday"
        '
        'MacroMonday
        '
        Me.MacroMonday.Location = New System.Drawing.Point(78, 222)
        Me.MacroMonday.Name = "MacroMonday"
        Me.MacroMonday.Size = New System.Drawing.Size(62, 24)
        Me.MacroMonday.Text = "Monday"
        '
        'MacroTuesday
        '
        Me.MacroTuesday.Location = New System.Drawing.Point(148, 222)
        Me.MacroTuesday.Name = "MacroTuesday"
        Me.MacroTuesday.Size = New System.Drawing.Size(68, 24)
        Me.MacroTuesday.Text = "Tuesday"
        '
        'MacroWednesday
        '
        Me.MacroWednesday.Location = New System.Drawing.Point(224, 222)
        Me.MacroWednesday.Name = "MacroWednesday"
        Me.MacroWednesday.Size = New System.Drawing.Size(80, 24)
        Me.MacroWednesday.Text = "Wednesday"
        '
        'MacroThursday
        '
        Me.MacroThursday.Location = New System.Drawing.Point(312, 222)
        Me.MacroThursday.Name = "MacroThursday"
        Me.MacroThursday.Size = New System.Drawing.Size(74, 24)
        Me.MacroThursday.Text = "Thursday"
        '
        'MacroFriday
        '
        Me.MacroFriday.Location = New System.Drawing.Point(394, 222)
        Me.MacroFriday.Name = "MacroFriday"
        Me.MacroFriday.Size = New System.Drawing.Size(62, 24)
        Me.MacroFriday.Text = "Friday"
        '
        'MacroSaturday
        '
        Me.MacroSaturday.Location = New System.Drawing.Point(464, 222)
        Me.MacroSaturday.Name = "MacroSaturday"
        Me.MacroSaturday.Size = New System.Drawing.Size(74, 24)
        Me.MacroSaturday.Text = "Saturday"
        '
        'AddMacro
        '
        Me.AddMacro.Location = New System.Drawing.Point(8, 254)
        Me.AddMacro.Name = "AddMacro"
        Me.AddMacro.Size = New System.Drawing.Size(74, 26)
        Me.AddMacro.Text = "Add macro"
        Me.AddMacro.UseVisualStyleBackColor = True
        '
        'ListMacros
        '
        Me.ListMacros.Location = New System.Drawing.Point(90, 254)
        Me.ListMacros.Name = "ListMacros"
        Me.ListMacros.Size = New System.Drawing.Size(86, 26)
        Me.ListMacros.Text = "List macros"
        Me.ListMacros.UseVisualStyleBackColor = True
        '
        'DeleteMacro
        '
        Me.DeleteMacro.Location = New System.Drawing.Point(184, 254)
        Me.DeleteMacro.Name = "DeleteMacro"
        Me.DeleteMacro.Size = New System.Drawing.Size(146, 26)
        Me.DeleteMacro.Text = "Delete selected macro"
        Me.DeleteMacro.UseVisualStyleBackColor = True
        '
        'MacroList
        '
        Me.MacroList.Location = New System.Drawing.Point(8, 288)
        Me.MacroList.Name = "MacroList"
        Me.MacroList.Size = New System.Drawing.Size(900, 160)
        '
        'GetPLCTime
        '
        Me.GetPLCTime.Location = New System.Drawing.Point(8, 8)
        Me.GetPLCTime.Name = "GetPLCTime"
        Me.GetPLCTime.Size = New System.Drawing.Size(92, 26)
        Me.GetPLCTime.Text = "Get PLC time"
        Me.GetPLCTime.UseVisualStyleBackColor = True
        '
        'PLCTimeValue
        '
        Me.PLCTimeValue.Location = New System.Drawing.Point(108, 8)
        Me.PLCTimeValue.Name = "PLCTimeValue"
        Me.PLCTimeValue.Size = New System.Drawing.Size(180, 20)
        Me.PLCTimeValue.Text = "-"
        '
        'SetPLCTime
        '
        Me.SetPLCTime.Location = New System.Drawing.Point(296, 8)
        Me.SetPLCTime.Name = "SetPLCTime"
        Me.SetPLCTime.Size = New System.Drawing.Size(140, 26)
        Me.SetPLCTime.Text = "Set PLC time from PC"
        Me.SetPLCTime.UseVisualStyleBackColor = True
        '
        'CompTimeforPLC
        '
        Me.CompTimeforPLC.Location = New System.Drawing.Point(444, 8)
        Me.CompTimeforPLC.Name = "CompTimeforPLC"
        Me.CompTimeforPLC.Size = New System.Drawing.Size(180, 20)
        Me.CompTimeforPLC.Text = "PC time"
        '
        'GetPLCFirmware
        '
        Me.GetPLCFirmware.Location = New System.Drawing.Point(8, 42)
        Me.GetPLCFirmware.Name = "GetPLCFirmware"
        Me.GetPLCFirmware.Size = New System.Drawing.Size(160, 26)
        Me.GetPLCFirmware.Text = "Get firmware"
        Me.GetPLCFirmware.UseVisualStyleBackColor = True
        '
        'PLCGetSunrise
        '
        Me.PLCGetSunrise.Location = New System.Drawing.Point(176, 42)
        Me.PLCGetSunrise.Name = "PLCGetSunrise"
        Me.PLCGetSunrise.Size = New System.Drawing.Size(160, 26)
        Me.PLCGetSunrise.Text = "Get sunrise"
        Me.PLCGetSunrise.UseVisualStyleBackColor = True
        '
        'PLCGetSunset
        '
        Me.PLCGetSunset.Location = New System.Drawing.Point(344, 42)
        Me.PLCGetSunset.Name = "PLCGetSunset"
        Me.PLCGetSunset.Size = New System.Drawing.Size(160, 26)
        Me.PLCGetSunset.Text = "Get sunset"
        Me.PLCGetSunset.UseVisualStyleBackColor = True
        '
        'GetPLCLatitudeLongitude
        '
        Me.GetPLCLatitudeLongitude.Location = New System.Drawing.Point(512, 42)
        Me.GetPLCLatitudeLongitude.Name = "GetPLCLatitudeLongitude"
        Me.GetPLCLatitudeLongitude.Size = New System.Drawing.Size(92, 26)
        Me.GetPLCLatitudeLongitude.Text = "Get lat/long"
        Me.GetPLCLatitudeLongitude.UseVisualStyleBackColor = True
        '
        'PLCLatitude
        '
        Me.PLCLatitude.Location = New System.Drawing.Point(612, 42)
        Me.PLCLatitude.Name = "PLCLatitude"
        Me.PLCLatitude.Size = New System.Drawing.Size(140, 20)
        Me.PLCLatitude.Text = "Latitude:"
        '
        'PLCLongitude
        '
        Me.PLCLongitude.Location = New System.Drawing.Point(8, 76)
        Me.PLCLongitude.Name = "PLCLongitude"
        Me.PLCLongitude.Size = New System.Drawing.Size(140, 20)
        Me.PLCLongitude.Text = "Longitude:"
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(8, 23)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(55, 18)
        Me.Label73.Text = "Address"
        '
        'PLCAddress
        '
        Me.PLCAddress.Location = New System.Drawing.Point(63, 20)
        Me.PLCAddress.Name = "PLCAddress"
        Me.PLCAddress.Size = New System.Drawing.Size(260, 20)
        '
        'PLCLookupAddress
        '
        Me.PLCLookupAddress.Location = New System.Drawing.Point(331, 20)
        Me.PLCLookupAddress.Name = "PLCLookupAddress"
        Me.PLCLookupAddress.Size = New System.Drawing.Size(60, 26)
        Me.PLCLookupAddress.Text = "Lookup"
        Me.PLCLookupAddress.UseVisualStyleBackColor = True
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(399, 23)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(62, 18)
        Me.Label74.Text = "Latitude"
        '
        'SetPLCLatitude
        '
        Me.SetPLCLatitude.Location = New System.Drawing.Point(461, 20)
        Me.SetPLCLatitude.Name = "SetPLCLatitude"
        Me.SetPLCLatitude.Size = New System.Drawing.Size(90, 20)
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(559, 23)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(69, 18)
        Me.Label77.Text = "Longitude"
        '
        'SetPLCLongitude
        '
        Me.SetPLCLongitude.Location = New System.Drawing.Point(628, 20)
        Me.SetPLCLongitude.Name = "SetPLCLongitude"
        Me.SetPLCLongitude.Size = New System.Drawing.Size(90, 20)
        '
        'SetPLCLocation
        '
        Me.SetPLCLocation.Location = New System.Drawing.Point(8, 54)
        Me.SetPLCLocation.Name = "SetPLCLocation"
        Me.SetPLCLocation.Size = New System.Drawing.Size(116, 26)
        Me.SetPLCLocation.Text = "Set PLC location"
        Me.SetPLCLocation.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label73, Me.PLCAddress, Me.PLCLookupAddress, Me.Label74, Me.SetPLCLatitude, Me.Label77, Me.SetPLCLongitude, Me.SetPLCLocation})
        Me.GroupBox5.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(730, 92)
        Me.GroupBox5.Text = "Location"
        '
        'DownloadTimerCoreApp
        '
        Me.DownloadTimerCoreApp.Location = New System.Drawing.Point(8, 204)
        Me.DownloadTimerCoreApp.Name = "DownloadTimerCoreApp"
        Me.DownloadTimerCoreApp.Size = New System.Drawing.Size(158, 26)
        Me.DownloadTimerCoreApp.Text = "Download timer core app"
        Me.DownloadTimerCoreApp.UseVisualStyleBackColor = True
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(8, 11)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(83, 18)
        Me.Label82.Text = "Device type"
        '
        'PLCTimerDeviceType
        '
        Me.PLCTimerDeviceType.Location = New System.Drawing.Point(91, 8)
        Me.PLCTimerDeviceType.Name = "PLCTimerDeviceType"
        Me.PLCTimerDeviceType.Size = New System.Drawing.Size(130, 21)
        Me.PLCTimerDeviceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLCTimerDeviceType.Items.AddRange(New Object() {"INSTEON on/off", "INSTEON dimmer", "EZRain", "EZIO"})
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(229, 11)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(69, 18)
        Me.Label83.Text = "Device ID"
        '
        'PLCTimerDeviceID
        '
        Me.PLCTimerDeviceID.Location = New System.Drawing.Point(298, 8)
        Me.PLCTimerDeviceID.Name = "PLCTimerDeviceID"
        Me.PLCTimerDeviceID.Size = New System.Drawing.Size(90, 20)
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(396, 11)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(48, 18)
        Me.Label84.Text = "Action"
        '
        'PLCTimerDeviceAction
        '
        Me.PLCTimerDeviceAction.Location = New System.Drawing.Point(444, 8)
        Me.PLCTimerDeviceAction.Name = "PLCTimerDeviceAction"
        Me.PLCTimerDeviceAction.Size = New System.Drawing.Size(130, 21)
        Me.PLCTimerDeviceAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'PLCTimerSunday
        '
        Me.PLCTimerSunday.Location = New System.Drawing.Point(8, 37)
        Me.PLCTimerSunday.Name = "PLCTimerSunday"
        Me.PLCTimerSunday.Size = New System.Drawing.Size(62, 24)
        Me.PLCTimerSunday.Text = "Sunday"
        '
        'PLCTimerMonday
        '
        Me.PLCTimerMonday.Location = New System.Drawing.Point(78, 37)
        Me.PLCTimerMonday.Name = "PLCTimerMonday"
        Me.PLCTimerMonday.Size = New System.Drawing.Size(62, 24)
        Me.PLCTimerMonday.Text = "Monday"
        '
        'PLCTimerTuesday
        '
        Me.PLCTimerTuesday.Location = New System.Drawing.Point(148, 37)
        Me.PLCTimerTuesday.Name = "PLCTimerTuesday"
        Me.PLCTimerTuesday.Size = New System.Drawing.Size(68, 24)
        Me.PLCTimerTuesday.Text = "Tuesday"
        '
        'PLCTimerWednesday
        '
        Me.PLCTimerWednesday.Location = New System.Drawing.Point(224, 37)
        Me.PLCTimerWednesday.Name = "PLCTimerWednesday"
        Me.PLCTimerWednesday.Size = New System.Drawing.Size(80, 24)
        Me.PLCTimerWednesday.Text = "Wednesday"
        '
        'PLCTimerThursday
        '
        Me.PLCTimerThursday.Location = New System.Drawing.Point(312, 37)
        Me.PLCTimerThursday.Name = "PLCTimerThursday"
        Me.PLCTimerThursday.Size = New System.Drawing.Size(74, 24)
        Me.PLCTimerThursday.Text = "Thursday"
        '
        'PLCTimerFriday
        '
        Me.PLCTimerFriday.Location = New System.Drawing.Point(394, 37)
        Me.PLCTimerFriday.Name = "PLCTimerFriday"
        Me.PLCTimerFriday.Size = New System.Drawing.Size(62, 24)
        Me.PLCTimerFriday.Text = "Friday"
        '
        'PLCTimerSaturday
        '
        Me.PLCTimerSaturday.Location = New System.Drawing.Point(464, 37)
        Me.PLCTimerSaturday.Name = "PLCTimerSaturday"
        Me.PLCTimerSaturday.Size = New System.Drawing.Size(74, 24)
        Me.PLCTimerSaturday.Text = "Saturday"
        '
        'PLCTimerTime
        '
        Me.PLCTimerTime.Location = New System.Drawing.Point(8, 20)
        Me.PLCTimerTime.Name = "PLCTimerTime"
        Me.PLCTimerTime.Size = New System.Drawing.Size(68, 24)
        Me.PLCTimerTime.Text = "At time"
        Me.PLCTimerTime.Checked = True
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(84, 23)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(34, 18)
        Me.Label85.Text = "Hour"
        '
        'PLCTimerHour
        '
        Me.PLCTimerHour.Location = New System.Drawing.Point(118, 20)
        Me.PLCTimerHour.Name = "PLCTimerHour"
        Me.PLCTimerHour.Size = New System.Drawing.Size(60, 20)
        Me.PLCTimerHour.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.PLCTimerHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(186, 23)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(48, 18)
        Me.Label86.Text = "Minute"
        '
        'PLCTimerMinute
        '
        Me.PLCTimerMinute.Location = New System.Drawing.Point(234, 20)
        Me.PLCTimerMinute.Name = "PLCTimerMinute"
        Me.PLCTimerMinute.Size = New System.Drawing.Size(60, 20)
        Me.PLCTimerMinute.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.PLCTimerMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'PLCSunriseP
        '
        Me.PLCSunriseP.Location = New System.Drawing.Point(8, 52)
        Me.PLCSunriseP.Name = "PLCSunriseP"
        Me.PLCSunriseP.Size = New System.Drawing.Size(80, 24)
        Me.PLCSunriseP.Text = "Sunrise +"
        '
        'PLCSunriseM
        '
        Me.PLCSunriseM.Location = New System.Drawing.Point(96, 52)
        Me.PLCSunriseM.Name = "PLCSunriseM"
        Me.PLCSunriseM.Size = New System.Drawing.Size(80, 24)
        Me.PLCSunriseM.Text = "Sunrise -"
        '
        'PLCSunsetP
        '
        Me.PLCSunsetP.Location = New System.Drawing.Point(184, 52)
        Me.PLCSunsetP.Name = "PLCSunsetP"
        Me.PLCSunsetP.Size = New System.Drawing.Size(74, 24)
        Me.PLCSunsetP.Text = "Sunset +"
        '
        'PLCSunsetM
        '
        Me.PLCSunsetM.Location = New System.Drawing.Point(266, 52)
        Me.PLCSunsetM.Name = "PLCSunsetM"
        Me.PLCSunsetM.Size = New System.Drawing.Size(74, 24)
        Me.PLCSunsetM.Text = "Sunset -"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(348, 55)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(104, 18)
        Me.Label87.Text = "Offset minutes"
        '
        'PLCTimerRSMinutes
        '
        Me.PLCTimerRSMinutes.Location = New System.Drawing.Point(452, 52)
        Me.PLCTimerRSMinutes.Name = "PLCTimerRSMinutes"
        Me.PLCTimerRSMinutes.Size = New System.Drawing.Size(60, 20)
        Me.PLCTimerRSMinutes.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.PLCTimerRSMinutes.Maximum = New Decimal(New Integer() {720, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.PLCTimerTime, Me.Label85, Me.PLCTimerHour, Me.Label86, Me.PLCTimerMinute, Me.PLCSunriseP, Me.PLCSunriseM, Me.PLCSunsetP, Me.PLCSunsetM, Me.Label87, Me.PLCTimerRSMinutes})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 69)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(524, 88)
        Me.GroupBox1.Text = "Time"
        '
        'PLCAddTimer
        '
        Me.PLCAddTimer.Location = New System.Drawing.Point(8, 165)
        Me.PLCAddTimer.Name = "PLCAddTimer"
        Me.PLCAddTimer.Size = New System.Drawing.Size(74, 26)
        Me.PLCAddTimer.Text = "Add timer"
        Me.PLCAddTimer.UseVisualStyleBackColor = True
        '
        'PLCListTimers
        '
        Me.PLCListTimers.Location = New System.Drawing.Point(90, 165)
        Me.PLCListTimers.Name = "PLCListTimers"
        Me.PLCListTimers.Size = New System.Drawing.Size(86, 26)
        Me.PLCListTimers.Text = "List timers"
        Me.PLCListTimers.UseVisualStyleBackColor = True
        '
        'PLCDeleteTimer
        '
        Me.PLCDeleteTimer.Location = New System.Drawing.Point(184, 165)
        Me.PLCDeleteTimer.Name = "PLCDeleteTimer"
        Me.PLCDeleteTimer.Size = New System.Drawing.Size(146, 26)
        Me.PLCDeleteTimer.Text = "Delete selected timer"
        Me.PLCDeleteTimer.UseVisualStyleBackColor = True
        '
        'PLCTimerList
        '
        Me.PLCTimerList.Location = New System.Drawing.Point(8, 199)
        Me.PLCTimerList.Name = "PLCTimerList"
        Me.PLCTimerList.Size = New System.Drawing.Size(900, 200)
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(8, 11)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(41, 18)
        Me.Label88.Text = "Model"
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(49, 8)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(130, 21)
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Items.AddRange(New Object() {"8T", "2x4", "8SA", "6I", "4O"})
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(187, 11)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(69, 18)
        Me.Label89.Text = "Module ID"
        '
        'field_EZIOModuleID1
        '
        Me.field_EZIOModuleID1.Location = New System.Drawing.Point(256, 8)
        Me.field_EZIOModuleID1.Name = "field_EZIOModuleID1"
        Me.field_EZIOModuleID1.Size = New System.Drawing.Size(90, 20)
        '
        'label32
        '
        Me.label32.Location = New System.Drawing.Point(354, 8)
        Me.label32.Name = "label32"
        Me.label32.Size = New System.Drawing.Size(24, 20)
        Me.label32.Text = "(?)"
        Me.label32.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.label32, "Type the 8-character module ID (AA.BB.CC); the module firmware is read when it is complete. Double-click to pick a saved ID.")
        '
        'LabelEZIOFirmware1
        '
        Me.LabelEZIOFirmware1.Location = New System.Drawing.Point(386, 8)
        Me.LabelEZIOFirmware1.Name = "LabelEZIOFirmware1"
        Me.LabelEZIOFirmware1.Size = New System.Drawing.Size(160, 20)
        Me.LabelEZIOFirmware1.Text = "Not Connected"
        '
        'EZIOPic1
        '
        Me.EZIOPic1.Location = New System.Drawing.Point(554, 8)
        Me.EZIOPic1.Name = "EZIOPic1"
        Me.EZIOPic1.Size = New System.Drawing.Size(48, 48)
        Me.EZIOPic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(8, 23)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(62, 18)
        Me.Label90.Text = "Output 1"
        '
        'Activate01
        '
        Me.Activate01.Location = New System.Drawing.Point(70, 20)
        Me.Activate01.Name = "Activate01"
        Me.Activate01.Size = New System.Drawing.Size(50, 26)
        Me.Activate01.Text = "On"
        Me.Activate01.UseVisualStyleBackColor = True
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(128, 23)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(62, 18)
        Me.Label91.Text = "Output 2"
        '
        'Activate02
        '
        Me.Activate02.Location = New System.Drawing.Point(190, 20)
        Me.Activate02.Name = "Activate02"
        Me.Activate02.Size = New System.Drawing.Size(50, 26)
        Me.Activate02.Text = "On"
        Me.Activate02.UseVisualStyleBackColor = True
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(248, 23)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(62, 18)
        Me.Label92.Text = "Output 3"
        '
        'Activate03
        '
        Me.Activate03.Location = New System.Drawing.Point(310, 20)
        Me.Activate03.Name = "Activate03"
        Me.Activate03.Size = New System.Drawing.Size(50, 26)
        Me.Activate03.Text = "On"
        Me.Activate03.UseVisualStyleBackColor = True
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(368, 23)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(62, 18)
        Me.Label93.Text = "Output 4"
        '
        'Activate04
        '
        Me.Activate04.Location = New System.Drawing.Point(430, 20)
        Me.Activate04.Name = "Activate04"
        Me.Activate04.Size = New System.Drawing.Size(50, 26)
        Me.Activate04.Text = "On"
        Me.Activate04.UseVisualStyleBackColor = True
        '
        'Label94
        '
        Me.Label94.Location = New System.Drawing.Point(488, 23)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(62, 18)
        Me.Label94.Text = "Output 5"
        '
        'Activate05
        '
        Me.Activate05.Location = New System.Drawing.Point(550, 20)
        Me.Activate05.Name = "Activate05"
        Me.Activate05.Size = New System.Drawing.Size(50, 26)
        Me.Activate05.Text = "On"
        Me.Activate05.UseVisualStyleBackColor = True
        '
        'Label95
        '
        Me.Label95.Location = New System.Drawing.Point(608, 23)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(62, 18)
        Me.Label95.Text = "Output 6"
        '
        'Activate06
        '
        Me.Activate06.Location = New System.Drawing.Point(670, 20)
        Me.Activate06.Name = "Activate06"
        Me.Activate06.Size = New System.Drawing.Size(50, 26)
        Me.Activate06.Text = "On"
        Me.Activate06.UseVisualStyleBackColor = True
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(8, 57)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(62, 18)
        Me.Label96.Text = "Output 7"
        '
        'Activate07
        '
        Me.Activate07.Location = New System.Drawing.Point(70, 54)
        Me.Activate07.Name = "Activate07"
        Me.Activate07.Size = New System.Drawing.Size(50, 26)
        Me.Activate07.Text = "On"
        Me.Activate07.UseVisualStyleBackColor = True
        '
        'Label97
        '
        Me.Label97.Location = New System.Drawing.Point(128, 57)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(62, 18)
        Me.Label97.Text = "Output 8"
        '
        'Activate08
        '
        Me.Activate08.Location = New System.Drawing.Point(190, 54)
        Me.Activate08.Name = "Activate08"
        Me.Activate08.Size = New System.Drawing.Size(50, 26)
        Me.Activate08.Text = "On"
        Me.Activate08.UseVisualStyleBackColor = True
        '
        'AllON
        '
        Me.AllON.Location = New System.Drawing.Point(8, 88)
        Me.AllON.Name = "AllON"
        Me.AllON.Size = New System.Drawing.Size(60, 26)
        Me.AllON.Text = "All on"
        Me.AllON.UseVisualStyleBackColor = True
        '
        'AllOff
        '
        Me.AllOff.Location = New System.Drawing.Point(76, 88)
        Me.AllOff.Name = "AllOff"
        Me.AllOff.Size = New System.Drawing.Size(62, 26)
        Me.AllOff.Text = "All off"
        Me.AllOff.UseVisualStyleBackColor = True
        '
        'Label98
        '
        Me.Label98.Location = New System.Drawing.Point(146, 91)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(69, 18)
        Me.Label98.Text = "Hex value"
        '
        'OutportValue
        '
        Me.OutportValue.Location = New System.Drawing.Point(215, 88)
        Me.OutportValue.Name = "OutportValue"
        Me.OutportValue.Size = New System.Drawing.Size(50, 20)
        Me.OutportValue.Size = New System.Drawing.Size(50, 20)
        '
        'OutPort
        '
        Me.OutPort.Location = New System.Drawing.Point(273, 88)
        Me.OutPort.Name = "OutPort"
        Me.OutPort.Size = New System.Drawing.Size(98, 26)
        Me.OutPort.Text = "Write to port"
        Me.OutPort.UseVisualStyleBackColor = True
        '
        'groupBox17
        '
        Me.groupBox17.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label90, Me.Activate01, Me.Label91, Me.Activate02, Me.Label92, Me.Activate03, Me.Label93, Me.Activate04, Me.Label94, Me.Activate05, Me.Label95, Me.Activate06, Me.Label96, Me.Activate07, Me.Label97, Me.Activate08, Me.AllON, Me.AllOff, Me.Label98, Me.OutportValue, Me.OutPort})
        Me.groupBox17.Location = New System.Drawing.Point(8, 8)
        Me.groupBox17.Name = "groupBox17"
        Me.groupBox17.Size = New System.Drawing.Size(732, 126)
        Me.groupBox17.Text = "Outputs"
        '
        'RefreshInputs
        '
        Me.RefreshInputs.Location = New System.Drawing.Point(8, 20)
        Me.RefreshInputs.Name = "RefreshInputs"
        Me.RefreshInputs.Size = New System.Drawing.Size(104, 26)
        Me.RefreshInputs.Text = "Refresh inputs"
        Me.RefreshInputs.UseVisualStyleBackColor = True
        '
        'I1Label
        '
        Me.I1Label.Location = New System.Drawing.Point(120, 20)
        Me.I1Label.Name = "I1Label"
        Me.I1Label.Size = New System.Drawing.Size(55, 20)
        Me.I1Label.Text = "Input 1"
        '
        'Input1Val
        '
        Me.Input1Val.Location = New System.Drawing.Point(183, 20)
        Me.Input1Val.Name = "Input1Val"
        Me.Input1Val.Size = New System.Drawing.Size(30, 20)
        Me.Input1Val.Text = "-"
        '
        'I2Label
        '
        Me.I2Label.Location = New System.Drawing.Point(221, 20)
        Me.I2Label.Name = "I2Label"
        Me.I2Label.Size = New System.Drawing.Size(55, 20)
        Me.I2Label.Text = "Input 2"
        '
        'Input2Val
        '
        Me.Input2Val.Location = New System.Drawing.Point(284, 20)
        Me.Input2Val.Name = "Input2Val"
        Me.Input2Val.Size = New System.Drawing.Size(30, 20)
        Me.Input2Val.Text = "-"
        '
        'I3Label
        '
        Me.I3Label.Location = New System.Drawing.Point(322, 20)
        Me.I3Label.Name = "I3Label"
        Me.I3Label.Size = New System.Drawing.Size(55, 20)
        Me.I3Label.Text = "Input 3"
        '
        'Input3Val
        '
        Me.Input3Val.Location = New System.Drawing.Point(385, 20)
        Me.Input3Val.Name = "Input3Val"
        Me.Input3Val.Size = New System.Drawing.Size(30, 20)
        Me.Input3Val.Text = "-"
        '
        'I4Label
        '
        Me.I4Label.Location = New System.Drawing.Point(423, 20)
        Me.I4Label.Name = "I4Label"
        Me.I4Label.Size = New System.Drawing.Size(55, 20)
        Me.I4Label.Text = "Input 4"
        '
        'Input4Val
        '
        Me.Input4Val.Location = New System.Drawing.Point(486, 20)
        Me.Input4Val.Name = "Input4Val"
        Me.Input4Val.Size = New System.Drawing.Size(30, 20)
        Me.Input4Val.Text = "-"
        '
        'I5Label
        '
        Me.I5Label.Location = New System.Drawing.Point(524, 20)
        Me.I5Label.Name = "I5Label"
        Me.I5Label.Size = New System.Drawing.Size(55, 20)
        Me.I5Label.Text = "Input 5"
        '
        'Input5Val
        '
        Me.Input5Val.Location = New System.Drawing.Point(587, 20)
        Me.Input5Val.Name = "Input5Val"
        Me.Input5Val.Size = New System.Drawing.Size(30, 20)
        Me.Input5Val.Text = "-"
        '
        'I6Label
        '
        Me.I6Label.Location = New System.Drawing.Point(625, 20)
        Me.I6Label.Name = "I6Label"
        Me.I6Label.Size = New System.Drawing.Size(55, 20)
        Me.I6Label.Text = "Input 6"
        '
        'Input6Val
        '
        Me.Input6Val.Location = New System.Drawing.Point(688, 20)
        Me.Input6Val.Name = "Input6Val"
        Me.Input6Val.Size = New System.Drawing.Size(30, 20)
        Me.Input6Val.Text = "-"
        '
        'I7Label
        '
        Me.I7Label.Location = New System.Drawing.Point(8, 54)
        Me.I7Label.Name = "I7Label"
        Me.I7Label.Size = New System.Drawing.Size(55, 20)
        Me.I7Label.Text = "Input 7"
        '
        'Input7Val
        '
        Me.Input7Val.Location = New System.Drawing.Point(71, 54)
        Me.Input7Val.Name = "Input7Val"
        Me.Input7Val.Size = New System.Drawing.Size(30, 20)
        Me.Input7Val.Text = "-"
        '
        'I8Label
        '
        Me.I8Label.Location = New System.Drawing.Point(109, 54)
        Me.I8Label.Name = "I8Label"
        Me.I8Label.Size = New System.Drawing.Size(55, 20)
        Me.I8Label.Text = "Input 8"
        '
        'Input8Val
        '
        Me.Input8Val.Location = New System.Drawing.Point(172, 54)
        Me.Input8Val.Name = "Input8Val"
        Me.Input8Val.Size = New System.Drawing.Size(30, 20)
        Me.Input8Val.Text = "-"
        '
        'RefreshSensor
        '
        Me.RefreshSensor.Location = New System.Drawing.Point(8, 82)
        Me.RefreshSensor.Name = "RefreshSensor"
        Me.RefreshSensor.Size = New System.Drawing.Size(104, 26)
        Me.RefreshSensor.Text = "Refresh sensor"
        Me.RefreshSensor.UseVisualStyleBackColor = True
        '
        'SensorDataVal
        '
        Me.SensorDataVal.Location = New System.Drawing.Point(120, 82)
        Me.SensorDataVal.Name = "SensorDataVal"
        Me.SensorDataVal.Size = New System.Drawing.Size(60, 20)
        Me.SensorDataVal.Text = "-"
        '
        'RefreshAnalog1
        '
        Me.RefreshAnalog1.Location = New System.Drawing.Point(188, 82)
        Me.RefreshAnalog1.Name = "RefreshAnalog1"
        Me.RefreshAnalog1.Size = New System.Drawing.Size(116, 26)
        Me.RefreshAnalog1.Text = "Refresh analog 1"
        Me.RefreshAnalog1.UseVisualStyleBackColor = True
        '
        'ADDataVal
        '
        Me.ADDataVal.Location = New System.Drawing.Point(312, 82)
        Me.ADDataVal.Name = "ADDataVal"
        Me.ADDataVal.Size = New System.Drawing.Size(60, 20)
        Me.ADDataVal.Text = "-"
        '
        'RefreshAnalog2
        '
        Me.RefreshAnalog2.Location = New System.Drawing.Point(380, 82)
        Me.RefreshAnalog2.Name = "RefreshAnalog2"
        Me.RefreshAnalog2.Size = New System.Drawing.Size(116, 26)
        Me.RefreshAnalog2.Text = "Refresh analog 2"
        Me.RefreshAnalog2.UseVisualStyleBackColor = True
        '
        'ADDataVal1
        '
        Me.ADDataVal1.Location = New System.Drawing.Point(504, 82)
        Me.ADDataVal1.Name = "ADDataVal1"
        Me.ADDataVal1.Size = New System.Drawing.Size(60, 20)
        Me.ADDataVal1.Text = "-"
        '
        'groupBox15
        '
        Me.groupBox15.Controls.AddRange(New System.Windows.Forms.Control() {Me.RefreshInputs, Me.I1Label, Me.Input1Val, Me.I2Label, Me.Input2Val, Me.I3Label, Me.Input3Val, Me.I4Label, Me.Input4Val, Me.I5Label, Me.Input5Val, Me.I6Label, Me.Input6Val, Me.I7Label, Me.Input7Val, Me.I8Label, Me.Input8Val, Me.RefreshSensor, Me.SensorDataVal, Me.RefreshAnalog1, Me.ADDataVal, Me.RefreshAnalog2, Me.ADDataVal1})
        Me.groupBox15.Location = New System.Drawing.Point(8, 142)
        Me.groupBox15.Name = "groupBox15"
        Me.groupBox15.Size = New System.Drawing.Size(730, 120)
        Me.groupBox15.Text = "Inputs"
        '
        'StartDiag
        '
        Me.StartDiag.Location = New System.Drawing.Point(8, 20)
        Me.StartDiag.Name = "StartDiag"
        Me.StartDiag.Size = New System.Drawing.Size(122, 26)
        Me.StartDiag.Text = "Start diagnostics"
        Me.StartDiag.UseVisualStyleBackColor = True
        '
        'StopDiag
        '
        Me.StopDiag.Location = New System.Drawing.Point(138, 20)
        Me.StopDiag.Name = "StopDiag"
        Me.StopDiag.Size = New System.Drawing.Size(116, 26)
        Me.StopDiag.Text = "Stop diagnostics"
        Me.StopDiag.UseVisualStyleBackColor = True
        '
        'EZIODiag
        '
        Me.EZIODiag.Controls.AddRange(New System.Windows.Forms.Control() {Me.StartDiag, Me.StopDiag})
        Me.EZIODiag.Location = New System.Drawing.Point(8, 270)
        Me.EZIODiag.Name = "EZIODiag"
        Me.EZIODiag.Size = New System.Drawing.Size(266, 58)
        Me.EZIODiag.Text = "Diagnostics"
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(8, 23)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(13, 18)
        Me.Label99.Text = "1"
        '
        'OutTimer1
        '
        Me.OutTimer1.Location = New System.Drawing.Point(21, 20)
        Me.OutTimer1.Name = "OutTimer1"
        Me.OutTimer1.Size = New System.Drawing.Size(50, 20)
        Me.OutTimer1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label24
        '
        Me.label24.Location = New System.Drawing.Point(79, 23)
        Me.label24.Name = "label24"
        Me.label24.Size = New System.Drawing.Size(13, 18)
        Me.label24.Text = "2"
        '
        'OutTimer2
        '
        Me.OutTimer2.Location = New System.Drawing.Point(92, 20)
        Me.OutTimer2.Name = "OutTimer2"
        Me.OutTimer2.Size = New System.Drawing.Size(50, 20)
        Me.OutTimer2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label25
        '
        Me.label25.Location = New System.Drawing.Point(150, 23)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(13, 18)
        Me.label25.Text = "3"
        '
        'OutTimer3
        '
        Me.OutTimer3.Location = New System.Drawing.Point(163, 20)
        Me.OutTimer3.Name = "OutTimer3"
        Me.OutTimer3.Size = New System.Drawing.Size(50, 20)
        Me.OutTimer3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label26
        '
        Me.label26.Location = New System.Drawing.Point(221, 23)
        Me.label26.Name = "label26"
        Me.label26.Size = New System.Drawing.Size(13, 18)
        Me.label26.Text = "4"
        '
        'OutTimer4
        '
        Me.OutTimer4.Location = New System.Drawing.Point(234, 20)
        Me.OutTimer4.Name = "OutTimer4"
        Me.OutTimer4.Size = New System.Drawing.Size(50, 20)
        Me.OutTimer4.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label27
        '
        Me.label27.Location = New System.Drawing.Point(292, 23)
        Me.label27.Name = "label27"
        Me.label27.Size = New System.Drawing.Size(13, 18)
        Me.label27.Text = "5"
        '
        'OutTimer5
        '
        Me.OutTimer5.Location = New System.Drawing.Point(305, 20)
        Me.OutTimer5.Name = "OutTimer5"
        Me.OutTimer5.Size = New System.Drawing.Size(50, 20)
        Me.OutTimer5.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label28
        '
        Me.label28.Location = New System.Drawing.Point(363, 23)
        Me.label28.Name = "label28"
        Me.label28.Size = New System.Drawing.Size(13, 18)
        Me.label28.Text = "6"
        '
        'OutTimer6
        '
        Me.OutTimer6.Location = New System.Drawing.Point(376, 20)
        Me.OutTimer6.Name = "OutTimer6"
        Me.OutTimer6.Size = New System.Drawing.Size(50, 20)
        Me.OutTimer6.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label29
        '
        Me.label29.Location = New System.Drawing.Point(434, 23)
        Me.label29.Name = "label29"
        Me.label29.Size = New System.Drawing.Size(13, 18)
        Me.label29.Text = "7"
        '
        'OutTimer7
        '
        Me.OutTimer7.Location = New System.Drawing.Point(447, 20)
        Me.OutTimer7.Name = "OutTimer7"
        Me.OutTimer7.Size = New System.Drawing.Size(50, 20)
        Me.OutTimer7.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label30
        '
        Me.label30.Location = New System.Drawing.Point(505, 23)
        Me.label30.Name = "label30"
        Me.label30.Size = New System.Drawing.Size(13, 18)
        Me.label30.Text = "8"
        '
        'OutTimer8
        '
        Me.OutTimer8.Location = New System.Drawing.Point(518, 20)
        Me.OutTimer8.Name = "OutTimer8"
        Me.OutTimer8.Size = New System.Drawing.Size(50, 20)
        Me.OutTimer8.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'GetOutTimes
        '
        Me.GetOutTimes.Location = New System.Drawing.Point(576, 20)
        Me.GetOutTimes.Name = "GetOutTimes"
        Me.GetOutTimes.Size = New System.Drawing.Size(60, 26)
        Me.GetOutTimes.Text = "Get"
        Me.GetOutTimes.UseVisualStyleBackColor = True
        '
        'SetOutTimes
        '
        Me.SetOutTimes.Location = New System.Drawing.Point(644, 20)
        Me.SetOutTimes.Name = "SetOutTimes"
        Me.SetOutTimes.Size = New System.Drawing.Size(60, 26)
        Me.SetOutTimes.Text = "Set"
        Me.SetOutTimes.UseVisualStyleBackColor = True
        '
        'groupBox18
        '
        Me.groupBox18.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label99, Me.OutTimer1, Me.label24, Me.OutTimer2, Me.label25, Me.OutTimer3, Me.label26, Me.OutTimer4, Me.label27, Me.OutTimer5, Me.label28, Me.OutTimer6, Me.label29, Me.OutTimer7, Me.label30, Me.OutTimer8, Me.GetOutTimes, Me.SetOutTimes})
        Me.groupBox18.Location = New System.Drawing.Point(8, 8)
        Me.groupBox18.Name = "groupBox18"
        Me.groupBox18.Size = New System.Drawing.Size(716, 58)
        Me.groupBox18.Text = "Output timers"
        '
        'label31
        '
        Me.label31.Location = New System.Drawing.Point(8, 23)
        Me.label31.Name = "label31"
        Me.label31.Size = New System.Drawing.Size(41, 18)
        Me.label31.Text = "Input"
        '
        'InputAlarm
        '
        Me.InputAlarm.Location = New System.Drawing.Point(49, 20)
        Me.InputAlarm.Name = "InputAlarm"
        Me.InputAlarm.Size = New System.Drawing.Size(130, 21)
        Me.InputAlarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'label38
        '
        Me.label38.Location = New System.Drawing.Point(187, 23)
        Me.label38.Name = "label38"
        Me.label38.Size = New System.Drawing.Size(104, 18)
        Me.label38.Text = "Low-high limit"
        '
        'LHInputAlarm
        '
        Me.LHInputAlarm.Location = New System.Drawing.Point(291, 20)
        Me.LHInputAlarm.Name = "LHInputAlarm"
        Me.LHInputAlarm.Size = New System.Drawing.Size(60, 20)
        Me.LHInputAlarm.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.LHInputAlarm.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        '
        'label39
        '
        Me.label39.Location = New System.Drawing.Point(359, 23)
        Me.label39.Name = "label39"
        Me.label39.Size = New System.Drawing.Size(104, 18)
        Me.label39.Text = "High-low limit"
        '
        'HLInputAlarm
        '
        Me.HLInputAlarm.Location = New System.Drawing.Point(463, 20)
        Me.HLInputAlarm.Name = "HLInputAlarm"
        Me.HLInputAlarm.Size = New System.Drawing.Size(60, 20)
        Me.HLInputAlarm.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.HLInputAlarm.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        '
        'GetInputAlarm
        '
        Me.GetInputAlarm.Location = New System.Drawing.Point(531, 20)
        Me.GetInputAlarm.Name = "GetInputAlarm"
        Me.GetInputAlarm.Size = New System.Drawing.Size(60, 26)
        Me.GetInputAlarm.Text = "Get"
        Me.GetInputAlarm.UseVisualStyleBackColor = True
        '
        'SetInputAlarm
        '
        Me.SetInputAlarm.Location = New System.Drawing.Point(599, 20)
        Me.SetInputAlarm.Name = "SetInputAlarm"
        Me.SetInputAlarm.Size = New System.Drawing.Size(60, 26)
        Me.SetInputAlarm.Text = "Set"
        Me.SetInputAlarm.UseVisualStyleBackColor = True
        '
        'groupBox19
        '
        Me.groupBox19.Controls.AddRange(New System.Windows.Forms.Control() {Me.label31, Me.InputAlarm, Me.label38, Me.LHInputAlarm, Me.label39, Me.HLInputAlarm, Me.GetInputAlarm, Me.SetInputAlarm})
        Me.groupBox19.Location = New System.Drawing.Point(8, 74)
        Me.groupBox19.Name = "groupBox19"
        Me.groupBox19.Size = New System.Drawing.Size(671, 58)
        Me.groupBox19.Text = "Input alarms"
        '
        'label40
        '
        Me.label40.Location = New System.Drawing.Point(8, 23)
        Me.label40.Name = "label40"
        Me.label40.Size = New System.Drawing.Size(41, 18)
        Me.label40.Text = "Input"
        '
        'GetSetSelection
        '
        Me.GetSetSelection.Location = New System.Drawing.Point(49, 20)
        Me.GetSetSelection.Name = "GetSetSelection"
        Me.GetSetSelection.Size = New System.Drawing.Size(150, 21)
        Me.GetSetSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'IOx
        '
        Me.IOx.Location = New System.Drawing.Point(207, 20)
        Me.IOx.Name = "IOx"
        Me.IOx.Size = New System.Drawing.Size(140, 24)
        Me.IOx.Text = "Input drives output"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(355, 20)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(24, 20)
        Me.Label36.Text = "(?)"
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label36, "Input drives output: the input switches its own output directly.")
        '
        'TimerOverrides
        '
        Me.TimerOverrides.Location = New System.Drawing.Point(387, 20)
        Me.TimerOverrides.Name = "TimerOverrides"
        Me.TimerOverrides.Size = New System.Drawing.Size(116, 24)
        Me.TimerOverrides.Text = "Timer overrides"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(511, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(24, 20)
        Me.Label37.Text = "(?)"
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label37, "Timer overrides: the output timer overrides the input.")
        '
        'label41
        '
        Me.label41.Location = New System.Drawing.Point(543, 23)
        Me.label41.Name = "label41"
        Me.label41.Size = New System.Drawing.Size(83, 18)
        Me.label41.Text = "Input timer"
        '
        'InpTmr
        '
        Me.InpTmr.Location = New System.Drawing.Point(626, 20)
        Me.InpTmr.Name = "InpTmr"
        Me.InpTmr.Size = New System.Drawing.Size(60, 20)
        Me.InpTmr.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label42
        '
        Me.label42.Location = New System.Drawing.Point(8, 55)
        Me.label42.Name = "label42"
        Me.label42.Size = New System.Drawing.Size(90, 18)
        Me.label42.Text = "Analog level"
        '
        'ALGIn
        '
        Me.ALGIn.Location = New System.Drawing.Point(98, 52)
        Me.ALGIn.Name = "ALGIn"
        Me.ALGIn.Size = New System.Drawing.Size(60, 20)
        Me.ALGIn.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label43
        '
        Me.label43.Location = New System.Drawing.Point(8, 83)
        Me.label43.Name = "label43"
        Me.label43.Size = New System.Drawing.Size(55, 18)
        Me.label43.Text = "On cmd1"
        '
        'HCmd1In
        '
        Me.HCmd1In.Location = New System.Drawing.Point(63, 80)
        Me.HCmd1In.Name = "HCmd1In"
        Me.HCmd1In.Size = New System.Drawing.Size(60, 20)
        Me.HCmd1In.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.HCmd1In.Hexadecimal = True
        '
        'label44
        '
        Me.label44.Location = New System.Drawing.Point(131, 83)
        Me.label44.Name = "label44"
        Me.label44.Size = New System.Drawing.Size(55, 18)
        Me.label44.Text = "On cmd2"
        '
        'HCmd2In
        '
        Me.HCmd2In.Location = New System.Drawing.Point(186, 80)
        Me.HCmd2In.Name = "HCmd2In"
        Me.HCmd2In.Size = New System.Drawing.Size(60, 20)
        Me.HCmd2In.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.HCmd2In.Hexadecimal = True
        '
        'label45
        '
        Me.label45.Location = New System.Drawing.Point(254, 83)
        Me.label45.Name = "label45"
        Me.label45.Size = New System.Drawing.Size(62, 18)
        Me.label45.Text = "Off cmd1"
        '
        'LCmd1In
        '
        Me.LCmd1In.Location = New System.Drawing.Point(316, 80)
        Me.LCmd1In.Name = "LCmd1In"
        Me.LCmd1In.Size = New System.Drawing.Size(60, 20)
        Me.LCmd1In.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.LCmd1In.Hexadecimal = True
        '
        'label50
        '
        Me.label50.Location = New System.Drawing.Point(384, 83)
        Me.label50.Name = "label50"
        Me.label50.Size = New System.Drawing.Size(62, 18)
        Me.label50.Text = "Off cmd2"
        '
        'LCmd2In
        '
        Me.LCmd2In.Location = New System.Drawing.Point(446, 80)
        Me.LCmd2In.Name = "LCmd2In"
        Me.LCmd2In.Size = New System.Drawing.Size(60, 20)
        Me.LCmd2In.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.LCmd2In.Hexadecimal = True
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(514, 80)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(24, 20)
        Me.Label46.Text = "(?)"
        Me.Label46.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label46, "The INSTEON commands (cmd1, cmd2) the input sends when it turns on and when it turns off, in hex.")
        '
        'GetALGBehavior
        '
        Me.GetALGBehavior.Location = New System.Drawing.Point(546, 80)
        Me.GetALGBehavior.Name = "GetALGBehavior"
        Me.GetALGBehavior.Size = New System.Drawing.Size(60, 26)
        Me.GetALGBehavior.Text = "Get"
        Me.GetALGBehavior.UseVisualStyleBackColor = True
        '
        'SetALGBehavior
        '
        Me.SetALGBehavior.Location = New System.Drawing.Point(614, 80)
        Me.SetALGBehavior.Name = "SetALGBehavior"
        Me.SetALGBehavior.Size = New System.Drawing.Size(60, 26)
        Me.SetALGBehavior.Text = "Set"
        Me.SetALGBehavior.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(682, 80)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(24, 20)
        Me.Label47.Text = "(?)"
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label47, "Get reads the behaviour of the selected input from the module; Set writes it.")
        '
        'groupBox20
        '
        Me.groupBox20.Controls.AddRange(New System.Windows.Forms.Control() {Me.label40, Me.GetSetSelection, Me.IOx, Me.Label36, Me.TimerOverrides, Me.Label37, Me.label41, Me.InpTmr, Me.label42, Me.ALGIn, Me.label43, Me.HCmd1In, Me.label44, Me.HCmd2In, Me.label45, Me.LCmd1In, Me.label50, Me.LCmd2In, Me.Label46, Me.GetALGBehavior, Me.SetALGBehavior, Me.Label47})
        Me.groupBox20.Location = New System.Drawing.Point(8, 140)
        Me.groupBox20.Name = "groupBox20"
        Me.groupBox20.Size = New System.Drawing.Size(718, 118)
        Me.groupBox20.Text = "Input group behaviour"
        '
        'Analog0
        '
        Me.Analog0.Location = New System.Drawing.Point(8, 20)
        Me.Analog0.Name = "Analog0"
        Me.Analog0.Size = New System.Drawing.Size(74, 24)
        Me.Analog0.Text = "Analog 1"
        '
        'Analog1
        '
        Me.Analog1.Location = New System.Drawing.Point(90, 20)
        Me.Analog1.Name = "Analog1"
        Me.Analog1.Size = New System.Drawing.Size(74, 24)
        Me.Analog1.Text = "Analog 2"
        '
        'InputDebounce
        '
        Me.InputDebounce.Location = New System.Drawing.Point(172, 20)
        Me.InputDebounce.Name = "InputDebounce"
        Me.InputDebounce.Size = New System.Drawing.Size(110, 24)
        Me.InputDebounce.Text = "Input debounce"
        '
        'OneW
        '
        Me.OneW.Location = New System.Drawing.Point(290, 20)
        Me.OneW.Name = "OneW"
        Me.OneW.Size = New System.Drawing.Size(62, 24)
        Me.OneW.Text = "1-Wire"
        '
        'Timerinseconds
        '
        Me.Timerinseconds.Location = New System.Drawing.Point(360, 20)
        Me.Timerinseconds.Name = "Timerinseconds"
        Me.Timerinseconds.Size = New System.Drawing.Size(128, 24)
        Me.Timerinseconds.Text = "Timers in seconds"
        '
        'OutChangeBroadcast
        '
        Me.OutChangeBroadcast.Location = New System.Drawing.Point(496, 20)
        Me.OutChangeBroadcast.Name = "OutChangeBroadcast"
        Me.OutChangeBroadcast.Size = New System.Drawing.Size(170, 24)
        Me.OutChangeBroadcast.Text = "Broadcast output changes"
        '
        'OutputTimers
        '
        Me.OutputTimers.Location = New System.Drawing.Point(674, 20)
        Me.OutputTimers.Name = "OutputTimers"
        Me.OutputTimers.Size = New System.Drawing.Size(104, 24)
        Me.OutputTimers.Text = "Output timers"
        '
        'ReadConf
        '
        Me.ReadConf.Location = New System.Drawing.Point(8, 52)
        Me.ReadConf.Name = "ReadConf"
        Me.ReadConf.Size = New System.Drawing.Size(60, 26)
        Me.ReadConf.Text = "Read"
        Me.ReadConf.UseVisualStyleBackColor = True
        '
        'WriteConfByte
        '
        Me.WriteConfByte.Location = New System.Drawing.Point(76, 52)
        Me.WriteConfByte.Name = "WriteConfByte"
        Me.WriteConfByte.Size = New System.Drawing.Size(60, 26)
        Me.WriteConfByte.Text = "Write"
        Me.WriteConfByte.UseVisualStyleBackColor = True
        '
        'MakePermanent
        '
        Me.MakePermanent.Location = New System.Drawing.Point(144, 52)
        Me.MakePermanent.Name = "MakePermanent"
        Me.MakePermanent.Size = New System.Drawing.Size(104, 26)
        Me.MakePermanent.Text = "Make permanent"
        Me.MakePermanent.UseVisualStyleBackColor = True
        '
        'button4
        '
        Me.button4.Location = New System.Drawing.Point(256, 52)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(116, 26)
        Me.button4.Text = "Restore defaults"
        Me.button4.UseVisualStyleBackColor = True
        '
        'groupBox23
        '
        Me.groupBox23.Controls.AddRange(New System.Windows.Forms.Control() {Me.Analog0, Me.Analog1, Me.InputDebounce, Me.OneW, Me.Timerinseconds, Me.OutChangeBroadcast, Me.OutputTimers, Me.ReadConf, Me.WriteConfByte, Me.MakePermanent, Me.button4})
        Me.groupBox23.Location = New System.Drawing.Point(8, 266)
        Me.groupBox23.Name = "groupBox23"
        Me.groupBox23.Size = New System.Drawing.Size(790, 90)
        Me.groupBox23.Text = "Configuration byte"
        '
        'label53
        '
        Me.label53.Location = New System.Drawing.Point(8, 11)
        Me.label53.Name = "label53"
        Me.label53.Size = New System.Drawing.Size(69, 18)
        Me.label53.Text = "Module ID"
        '
        'Field_EZRainID1
        '
        Me.Field_EZRainID1.Location = New System.Drawing.Point(77, 8)
        Me.Field_EZRainID1.Name = "Field_EZRainID1"
        Me.Field_EZRainID1.Size = New System.Drawing.Size(90, 20)
        '
        'Label_EZRainFirmware1
        '
        Me.Label_EZRainFirmware1.Location = New System.Drawing.Point(175, 8)
        Me.Label_EZRainFirmware1.Name = "Label_EZRainFirmware1"
        Me.Label_EZRainFirmware1.Size = New System.Drawing.Size(160, 20)
        Me.Label_EZRainFirmware1.Text = "Not Connected"
        '
        'ActivateZone01
        '
        Me.ActivateZone01.Location = New System.Drawing.Point(8, 20)
        Me.ActivateZone01.Name = "ActivateZone01"
        Me.ActivateZone01.Size = New System.Drawing.Size(95, 26)
        Me.ActivateZone01.Text = "Run Zone 1"
        Me.ActivateZone01.UseVisualStyleBackColor = True
        '
        'ActivateZone02
        '
        Me.ActivateZone02.Location = New System.Drawing.Point(111, 20)
        Me.ActivateZone02.Name = "ActivateZone02"
        Me.ActivateZone02.Size = New System.Drawing.Size(95, 26)
        Me.ActivateZone02.Text = "Run Zone 2"
        Me.ActivateZone02.UseVisualStyleBackColor = True
        '
        'ActivateZone03
        '
        Me.ActivateZone03.Location = New System.Drawing.Point(214, 20)
        Me.ActivateZone03.Name = "ActivateZone03"
        Me.ActivateZone03.Size = New System.Drawing.Size(95, 26)
        Me.ActivateZone03.Text = "Run Zone 3"
        Me.ActivateZone03.UseVisualStyleBackColor = True
        '
        'ActivateZone04
        '
        Me.ActivateZone04.Location = New System.Drawing.Point(317, 20)
        Me.ActivateZone04.Name = "ActivateZone04"
        Me.ActivateZone04.Size = New System.Drawing.Size(95, 26)
        Me.ActivateZone04.Text = "Run Zone 4"
        Me.ActivateZone04.UseVisualStyleBackColor = True
        '
        'ActivateZone05
        '
        Me.ActivateZone05.Location = New System.Drawing.Point(420, 20)
        Me.ActivateZone05.Name = "ActivateZone05"
        Me.ActivateZone05.Size = New System.Drawing.Size(95, 26)
        Me.ActivateZone05.Text = "Run Zone 5"
        Me.ActivateZone05.UseVisualStyleBackColor = True
        '
        'ActivateZone06
        '
        Me.ActivateZone06.Location = New System.Drawing.Point(523, 20)
        Me.ActivateZone06.Name = "ActivateZone06"
        Me.ActivateZone06.Size = New System.Drawing.Size(95, 26)
        Me.ActivateZone06.Text = "Run Zone 6"
        Me.ActivateZone06.UseVisualStyleBackColor = True
        '
        'ActivateZone07
        '
        Me.ActivateZone07.Location = New System.Drawing.Point(626, 20)
        Me.ActivateZone07.Name = "ActivateZone07"
        Me.ActivateZone07.Size = New System.Drawing.Size(95, 26)
        Me.ActivateZone07.Text = "Run Zone 7"
        Me.ActivateZone07.UseVisualStyleBackColor = True
        '
        'ActivateZone08
        '
        Me.ActivateZone08.Location = New System.Drawing.Point(8, 54)
        Me.ActivateZone08.Name = "ActivateZone08"
        Me.ActivateZone08.Size = New System.Drawing.Size(95, 26)
        Me.ActivateZone08.Text = "Run Zone 8"
        Me.ActivateZone08.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.ActivateZone01, Me.ActivateZone02, Me.ActivateZone03, Me.ActivateZone04, Me.ActivateZone05, Me.ActivateZone06, Me.ActivateZone07, Me.ActivateZone08})
        Me.GroupBox3.Location = New System.Drawing.Point(8, 36)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(733, 92)
        Me.GroupBox3.Text = "Zones"
        '
        'RunProgram1
        '
        Me.RunProgram1.Location = New System.Drawing.Point(8, 20)
        Me.RunProgram1.Name = "RunProgram1"
        Me.RunProgram1.Size = New System.Drawing.Size(95, 26)
        Me.RunProgram1.Text = "Run Prog. 1"
        Me.RunProgram1.UseVisualStyleBackColor = True
        '
        'RunProgram2
        '
        Me.RunProgram2.Location = New System.Drawing.Point(111, 20)
        Me.RunProgram2.Name = "RunProgram2"
        Me.RunProgram2.Size = New System.Drawing.Size(95, 26)
        Me.RunProgram2.Text = "Run Prog. 2"
        Me.RunProgram2.UseVisualStyleBackColor = True
        '
        'RunProgram3
        '
        Me.RunProgram3.Location = New System.Drawing.Point(214, 20)
        Me.RunProgram3.Name = "RunProgram3"
        Me.RunProgram3.Size = New System.Drawing.Size(95, 26)
        Me.RunProgram3.Text = "Run Prog. 3"
        Me.RunProgram3.UseVisualStyleBackColor = True
        '
        'RunProgram4
        '
        Me.RunProgram4.Location = New System.Drawing.Point(317, 20)
        Me.RunProgram4.Name = "RunProgram4"
        Me.RunProgram4.Size = New System.Drawing.Size(95, 26)
        Me.RunProgram4.Text = "Run Prog. 4"
        Me.RunProgram4.UseVisualStyleBackColor = True
        '
        'SkipBack
        '
        Me.SkipBack.Location = New System.Drawing.Point(420, 20)
        Me.SkipBack.Name = "SkipBack"
        Me.SkipBack.Size = New System.Drawing.Size(74, 26)
        Me.SkipBack.Text = "Skip back"
        Me.SkipBack.UseVisualStyleBackColor = True
        '
        'SkipFwd
        '
        Me.SkipFwd.Location = New System.Drawing.Point(502, 20)
        Me.SkipFwd.Name = "SkipFwd"
        Me.SkipFwd.Size = New System.Drawing.Size(92, 26)
        Me.SkipFwd.Text = "Skip forward"
        Me.SkipFwd.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.RunProgram1, Me.RunProgram2, Me.RunProgram3, Me.RunProgram4, Me.SkipBack, Me.SkipFwd})
        Me.GroupBox4.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(606, 58)
        Me.GroupBox4.Text = "Programs"
        '
        'label54
        '
        Me.label54.Location = New System.Drawing.Point(8, 23)
        Me.label54.Name = "label54"
        Me.label54.Size = New System.Drawing.Size(55, 18)
        Me.label54.Text = "Program"
        '
        'Combo_ZoneRunTimeSelect
        '
        Me.Combo_ZoneRunTimeSelect.Location = New System.Drawing.Point(63, 20)
        Me.Combo_ZoneRunTimeSelect.Name = "Combo_ZoneRunTimeSelect"
        Me.Combo_ZoneRunTimeSelect.Size = New System.Drawing.Size(150, 21)
        Me.Combo_ZoneRunTimeSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_ZoneRunTimeSelect.Items.AddRange(New Object() {"Program 1", "Program 2", "Program 3", "Program 4", "Addresses 0-7"})
        '
        'Button_EZRainGet
        '
        Me.Button_EZRainGet.Location = New System.Drawing.Point(221, 20)
        Me.Button_EZRainGet.Name = "Button_EZRainGet"
        Me.Button_EZRainGet.Size = New System.Drawing.Size(60, 26)
        Me.Button_EZRainGet.Text = "Get"
        Me.Button_EZRainGet.UseVisualStyleBackColor = True
        '
        'Button_StoreEZRain
        '
        Me.Button_StoreEZRain.Location = New System.Drawing.Point(289, 20)
        Me.Button_StoreEZRain.Name = "Button_StoreEZRain"
        Me.Button_StoreEZRain.Size = New System.Drawing.Size(60, 26)
        Me.Button_StoreEZRain.Text = "Store"
        Me.Button_StoreEZRain.UseVisualStyleBackColor = True
        '
        'label61
        '
        Me.label61.Location = New System.Drawing.Point(8, 57)
        Me.label61.Name = "label61"
        Me.label61.Size = New System.Drawing.Size(48, 18)
        Me.label61.Text = "Zone 1"
        '
        'Numeric_Zone1
        '
        Me.Numeric_Zone1.Location = New System.Drawing.Point(56, 54)
        Me.Numeric_Zone1.Name = "Numeric_Zone1"
        Me.Numeric_Zone1.Size = New System.Drawing.Size(55, 20)
        Me.Numeric_Zone1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label62
        '
        Me.label62.Location = New System.Drawing.Point(119, 57)
        Me.label62.Name = "label62"
        Me.label62.Size = New System.Drawing.Size(48, 18)
        Me.label62.Text = "Zone 2"
        '
        'Numeric_Zone2
        '
        Me.Numeric_Zone2.Location = New System.Drawing.Point(167, 54)
        Me.Numeric_Zone2.Name = "Numeric_Zone2"
        Me.Numeric_Zone2.Size = New System.Drawing.Size(55, 20)
        Me.Numeric_Zone2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label63
        '
        Me.label63.Location = New System.Drawing.Point(230, 57)
        Me.label63.Name = "label63"
        Me.label63.Size = New System.Drawing.Size(48, 18)
        Me.label63.Text = "Zone 3"
        '
        'Numeric_Zone3
        '
        Me.Numeric_Zone3.Location = New System.Drawing.Point(278, 54)
        Me.Numeric_Zone3.Name = "Numeric_Zone3"
        Me.Numeric_Zone3.Size = New System.Drawing.Size(55, 20)
        Me.Numeric_Zone3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label64
        '
        Me.label64.Location = New System.Drawing.Point(341, 57)
        Me.label64.Name = "label64"
        Me.label64.Size = New System.Drawing.Size(48, 18)
        Me.label64.Text = "Zone 4"
        '
        'Numeric_Zone4
        '
        Me.Numeric_Zone4.Location = New System.Drawing.Point(389, 54)
        Me.Numeric_Zone4.Name = "Numeric_Zone4"
        Me.Numeric_Zone4.Size = New System.Drawing.Size(55, 20)
        Me.Numeric_Zone4.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label65
        '
        Me.label65.Location = New System.Drawing.Point(452, 57)
        Me.label65.Name = "label65"
        Me.label65.Size = New System.Drawing.Size(48, 18)
        Me.label65.Text = "Zone 5"
        '
        'Numeric_Zone5
        '
        Me.Numeric_Zone5.Location = New System.Drawing.Point(500, 54)
        Me.Numeric_Zone5.Name = "Numeric_Zone5"
        Me.Numeric_Zone5.Size = New System.Drawing.Size(55, 20)
        Me.Numeric_Zone5.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label66
        '
        Me.label66.Location = New System.Drawing.Point(563, 57)
        Me.label66.Name = "label66"
        Me.label66.Size = New System.Drawing.Size(48, 18)
        Me.label66.Text = "Zone 6"
        '
        'Numeric_Zone6
        '
        Me.Numeric_Zone6.Location = New System.Drawing.Point(611, 54)
        Me.Numeric_Zone6.Name = "Numeric_Zone6"
        Me.Numeric_Zone6.Size = New System.Drawing.Size(55, 20)
        Me.Numeric_Zone6.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label67
        '
        Me.label67.Location = New System.Drawing.Point(674, 57)
        Me.label67.Name = "label67"
        Me.label67.Size = New System.Drawing.Size(48, 18)
        Me.label67.Text = "Zone 7"
        '
        'Numeric_Zone7
        '
        Me.Numeric_Zone7.Location = New System.Drawing.Point(722, 54)
        Me.Numeric_Zone7.Name = "Numeric_Zone7"
        Me.Numeric_Zone7.Size = New System.Drawing.Size(55, 20)
        Me.Numeric_Zone7.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'label68
        '
        Me.label68.Location = New System.Drawing.Point(8, 85)
        Me.label68.Name = "label68"
        Me.label68.Size = New System.Drawing.Size(48, 18)
        Me.label68.Text = "Zone 8"
        '
        'Numeric_Zone8
        '
        Me.Numeric_Zone8.Location = New System.Drawing.Point(56, 82)
        Me.Numeric_Zone8.Name = "Numeric_Zone8"
        Me.Numeric_Zone8.Size = New System.Drawing.Size(55, 20)
        Me.Numeric_Zone8.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.label54, Me.Combo_ZoneRunTimeSelect, Me.Button_EZRainGet, Me.Button_StoreEZRain, Me.label61, Me.Numeric_Zone1, Me.label62, Me.Numeric_Zone2, Me.label63, Me.Numeric_Zone3, Me.label64, Me.Numeric_Zone4, Me.label65, Me.Numeric_Zone5, Me.label66, Me.Numeric_Zone6, Me.label67, Me.Numeric_Zone7, Me.label68, Me.Numeric_Zone8})
        Me.GroupBox2.Location = New System.Drawing.Point(8, 202)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(789, 114)
        Me.GroupBox2.Text = "Zone run times"
        '
        'EZRainRestoreDefaults
        '
        Me.EZRainRestoreDefaults.Location = New System.Drawing.Point(8, 20)
        Me.EZRainRestoreDefaults.Name = "EZRainRestoreDefaults"
        Me.EZRainRestoreDefaults.Size = New System.Drawing.Size(116, 26)
        Me.EZRainRestoreDefaults.Text = "Restore defaults"
        Me.EZRainRestoreDefaults.UseVisualStyleBackColor = True
        '
        'pumpcnfg
        '
        Me.pumpcnfg.Location = New System.Drawing.Point(132, 20)
        Me.pumpcnfg.Name = "pumpcnfg"
        Me.pumpcnfg.Size = New System.Drawing.Size(60, 26)
        Me.pumpcnfg.Text = "Pump"
        Me.pumpcnfg.UseVisualStyleBackColor = True
        '
        'ValveCnfg
        '
        Me.ValveCnfg.Location = New System.Drawing.Point(200, 20)
        Me.ValveCnfg.Name = "ValveCnfg"
        Me.ValveCnfg.Size = New System.Drawing.Size(60, 26)
        Me.ValveCnfg.Text = "Valve"
        Me.ValveCnfg.UseVisualStyleBackColor = True
        '
        'EZRainEnableMsgBroadcast
        '
        Me.EZRainEnableMsgBroadcast.Location = New System.Drawing.Point(268, 20)
        Me.EZRainEnableMsgBroadcast.Name = "EZRainEnableMsgBroadcast"
        Me.EZRainEnableMsgBroadcast.Size = New System.Drawing.Size(92, 26)
        Me.EZRainEnableMsgBroadcast.Text = "Broadcast on"
        Me.EZRainEnableMsgBroadcast.UseVisualStyleBackColor = True
        '
        'EZRainDisableMsgBroadcast
        '
        Me.EZRainDisableMsgBroadcast.Location = New System.Drawing.Point(368, 20)
        Me.EZRainDisableMsgBroadcast.Name = "EZRainDisableMsgBroadcast"
        Me.EZRainDisableMsgBroadcast.Size = New System.Drawing.Size(98, 26)
        Me.EZRainDisableMsgBroadcast.Text = "Broadcast off"
        Me.EZRainDisableMsgBroadcast.UseVisualStyleBackColor = True
        '
        'EZRainInhibitOn
        '
        Me.EZRainInhibitOn.Location = New System.Drawing.Point(8, 54)
        Me.EZRainInhibitOn.Name = "EZRainInhibitOn"
        Me.EZRainInhibitOn.Size = New System.Drawing.Size(80, 26)
        Me.EZRainInhibitOn.Text = "Inhibit on"
        Me.EZRainInhibitOn.UseVisualStyleBackColor = True
        '
        'EZRainInhibitOff
        '
        Me.EZRainInhibitOff.Location = New System.Drawing.Point(96, 54)
        Me.EZRainInhibitOff.Name = "EZRainInhibitOff"
        Me.EZRainInhibitOff.Size = New System.Drawing.Size(86, 26)
        Me.EZRainInhibitOff.Text = "Inhibit off"
        Me.EZRainInhibitOff.UseVisualStyleBackColor = True
        '
        'EZRainDiagON
        '
        Me.EZRainDiagON.Location = New System.Drawing.Point(190, 54)
        Me.EZRainDiagON.Name = "EZRainDiagON"
        Me.EZRainDiagON.Size = New System.Drawing.Size(104, 26)
        Me.EZRainDiagON.Text = "Diagnostics on"
        Me.EZRainDiagON.UseVisualStyleBackColor = True
        '
        'EZRainDiagOFF
        '
        Me.EZRainDiagOFF.Location = New System.Drawing.Point(302, 54)
        Me.EZRainDiagOFF.Name = "EZRainDiagOFF"
        Me.EZRainDiagOFF.Size = New System.Drawing.Size(110, 26)
        Me.EZRainDiagOFF.Text = "Diagnostics off"
        Me.EZRainDiagOFF.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.AddRange(New System.Windows.Forms.Control() {Me.EZRainRestoreDefaults, Me.pumpcnfg, Me.ValveCnfg, Me.EZRainEnableMsgBroadcast, Me.EZRainDisableMsgBroadcast, Me.EZRainInhibitOn, Me.EZRainInhibitOff, Me.EZRainDiagON, Me.EZRainDiagOFF})
        Me.GroupBox10.Location = New System.Drawing.Point(8, 324)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(478, 92)
        Me.GroupBox10.Text = "Configuration"
        '
        'label75
        '
        Me.label75.Location = New System.Drawing.Point(8, 11)
        Me.label75.Name = "label75"
        Me.label75.Size = New System.Drawing.Size(69, 18)
        Me.label75.Text = "Module ID"
        '
        'modulelinkid
        '
        Me.modulelinkid.Location = New System.Drawing.Point(77, 8)
        Me.modulelinkid.Name = "modulelinkid"
        Me.modulelinkid.Size = New System.Drawing.Size(90, 20)
        '
        'label76
        '
        Me.label76.Location = New System.Drawing.Point(175, 11)
        Me.label76.Name = "label76"
        Me.label76.Size = New System.Drawing.Size(97, 18)
        Me.label76.Text = "Link database"
        '
        'LinkDBSize
        '
        Me.LinkDBSize.Location = New System.Drawing.Point(272, 8)
        Me.LinkDBSize.Name = "LinkDBSize"
        Me.LinkDBSize.Size = New System.Drawing.Size(80, 21)
        Me.LinkDBSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LinkDBSize.Items.AddRange(New Object() {"Small", "Large"})
        Me.LinkDBSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.LinkDBSize.SelectedIndex = 0
        '
        'Label166
        '
        Me.Label166.Location = New System.Drawing.Point(360, 8)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(24, 20)
        Me.Label166.Text = "(?)"
        Me.Label166.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label166, "Link database size: Small holds records from address 0FF8 down, Large from 3FF8 down.")
        '
        'label78
        '
        Me.label78.Location = New System.Drawing.Point(392, 11)
        Me.label78.Name = "label78"
        Me.label78.Size = New System.Drawing.Size(83, 18)
        Me.label78.Text = "From record"
        '
        'FromLinkNumber
        '
        Me.FromLinkNumber.Location = New System.Drawing.Point(475, 8)
        Me.FromLinkNumber.Name = "FromLinkNumber"
        Me.FromLinkNumber.Size = New System.Drawing.Size(60, 20)
        Me.FromLinkNumber.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.FromLinkNumber.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.FromLinkNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FromLinkNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label79
        '
        Me.label79.Location = New System.Drawing.Point(543, 11)
        Me.label79.Name = "label79"
        Me.label79.Size = New System.Drawing.Size(83, 18)
        Me.label79.Text = "Max records"
        '
        'MaxLinkNum
        '
        Me.MaxLinkNum.Location = New System.Drawing.Point(626, 8)
        Me.MaxLinkNum.Name = "MaxLinkNum"
        Me.MaxLinkNum.Size = New System.Drawing.Size(60, 20)
        Me.MaxLinkNum.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MaxLinkNum.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.MaxLinkNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.MaxLinkNum.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label167
        '
        Me.Label167.Location = New System.Drawing.Point(694, 8)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(24, 20)
        Me.Label167.Text = "(?)"
        Me.Label167.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label167, "Links are listed from the record ""From record"" up to ""Max records""; a record with the end marker stops the list.")
        '
        'ListLinks
        '
        Me.ListLinks.Location = New System.Drawing.Point(8, 37)
        Me.ListLinks.Name = "ListLinks"
        Me.ListLinks.Size = New System.Drawing.Size(80, 26)
        Me.ListLinks.Text = "List links"
        Me.ListLinks.UseVisualStyleBackColor = True
        '
        'AddLinkController
        '
        Me.AddLinkController.Location = New System.Drawing.Point(8, 20)
        Me.AddLinkController.Name = "AddLinkController"
        Me.AddLinkController.Size = New System.Drawing.Size(86, 24)
        Me.AddLinkController.Text = "Controller"
        Me.AddLinkController.Checked = True
        '
        'AddLinkResponder
        '
        Me.AddLinkResponder.Location = New System.Drawing.Point(102, 20)
        Me.AddLinkResponder.Name = "AddLinkResponder"
        Me.AddLinkResponder.Size = New System.Drawing.Size(80, 24)
        Me.AddLinkResponder.Text = "Responder"
        '
        'label80
        '
        Me.label80.Location = New System.Drawing.Point(190, 23)
        Me.label80.Name = "label80"
        Me.label80.Size = New System.Drawing.Size(76, 18)
        Me.label80.Text = "Record (0 "
        '
        'RecordNumberBox
        '
        Me.RecordNumberBox.Location = New System.Drawing.Point(266, 20)
        Me.RecordNumberBox.Name = "RecordNumberBox"
        Me.RecordNumberBox.Size = New System.Drawing.Size(60, 20)
        Me.RecordNumberBox.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RecordNumberBox.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        '
        'Label161
        '
        Me.Label161.Location = New System.Drawing.Point(334, 20)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(24, 20)
        Me.Label161.Text = "(?)"
        Me.Label161.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label161, "Record 0 adds the link in the first free slot; a record number (chosen by selecting a listed link) modifies that record.")
        '
        'label81
        '
        Me.label81.Location = New System.Drawing.Point(8, 55)
        Me.label81.Name = "label81"
        Me.label81.Size = New System.Drawing.Size(20, 18)
        Me.label81.Text = "ID"
        '
        'AddLinkHID
        '
        Me.AddLinkHID.Location = New System.Drawing.Point(28, 52)
        Me.AddLinkHID.Name = "AddLinkHID"
        Me.AddLinkHID.Size = New System.Drawing.Size(60, 20)
        Me.AddLinkHID.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.AddLinkHID.Hexadecimal = True
        Me.AddLinkHID.Size = New System.Drawing.Size(45, 20)
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(96, 55)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(13, 18)
        Me.Label100.Text = "."
        '
        'AddLinkMID
        '
        Me.AddLinkMID.Location = New System.Drawing.Point(109, 52)
        Me.AddLinkMID.Name = "AddLinkMID"
        Me.AddLinkMID.Size = New System.Drawing.Size(60, 20)
        Me.AddLinkMID.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.AddLinkMID.Hexadecimal = True
        Me.AddLinkMID.Size = New System.Drawing.Size(45, 20)
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(177, 55)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(13, 18)
        Me.Label101.Text = "."
        '
        'AddLinkLID
        '
        Me.AddLinkLID.Location = New System.Drawing.Point(190, 52)
        Me.AddLinkLID.Name = "AddLinkLID"
        Me.AddLinkLID.Size = New System.Drawing.Size(60, 20)
        Me.AddLinkLID.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.AddLinkLID.Hexadecimal = True
        Me.AddLinkLID.Size = New System.Drawing.Size(45, 20)
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(258, 55)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(41, 18)
        Me.Label102.Text = "Group"
        '
        'AddLinkGI
        '
        Me.AddLinkGI.Location = New System.Drawing.Point(299, 52)
        Me.AddLinkGI.Name = "AddLinkGI"
        Me.AddLinkGI.Size = New System.Drawing.Size(60, 20)
        Me.AddLinkGI.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.AddLinkGI.Hexadecimal = True
        Me.AddLinkGI.Size = New System.Drawing.Size(45, 20)
        '
        'Label103
        '
        Me.Label103.Location = New System.Drawing.Point(367, 55)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(34, 18)
        Me.Label103.Text = "Data"
        '
        'AddLinkHLD
        '
        Me.AddLinkHLD.Location = New System.Drawing.Point(401, 52)
        Me.AddLinkHLD.Name = "AddLinkHLD"
        Me.AddLinkHLD.Size = New System.Drawing.Size(60, 20)
        Me.AddLinkHLD.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.AddLinkHLD.Hexadecimal = True
        Me.AddLinkHLD.Size = New System.Drawing.Size(45, 20)
        '
        'Label104
        '
        Me.Label104.Location = New System.Drawing.Point(469, 55)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(13, 18)
        Me.Label104.Text = ","
        '
        'AddLinkMLD
        '
        Me.AddLinkMLD.Location = New System.Drawing.Point(482, 52)
        Me.AddLinkMLD.Name = "AddLinkMLD"
        Me.AddLinkMLD.Size = New System.Drawing.Size(60, 20)
        Me.AddLinkMLD.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.AddLinkMLD.Hexadecimal = True
        Me.AddLinkMLD.Size = New System.Drawing.Size(45, 20)
        '
        'Label105
        '
        Me.Label105.Location = New System.Drawing.Point(550, 55)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(13, 18)
        Me.Label105.Text = ","
        '
        'AddLinkLLD
        '
        Me.AddLinkLLD.Location = New System.Drawing.Point(563, 52)
        Me.AddLinkLLD.Name = "AddLinkLLD"
        Me.AddLinkLLD.Size = New System.Drawing.Size(60, 20)
        Me.AddLinkLLD.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.AddLinkLLD.Hexadecimal = True
        Me.AddLinkLLD.Size = New System.Drawing.Size(45, 20)
        '
        'Label162
        '
        Me.Label162.Location = New System.Drawing.Point(631, 52)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(24, 20)
        Me.Label162.Text = "(?)"
        Me.Label162.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label162, "The linked device ID, the group and the three link data bytes, in hex.")
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.AddRange(New System.Windows.Forms.Control() {Me.AddLinkController, Me.AddLinkResponder, Me.label80, Me.RecordNumberBox, Me.Label161, Me.label81, Me.AddLinkHID, Me.Label100, Me.AddLinkMID, Me.Label101, Me.AddLinkLID, Me.Label102, Me.AddLinkGI, Me.Label103, Me.AddLinkHLD, Me.Label104, Me.AddLinkMLD, Me.Label105, Me.AddLinkLLD, Me.Label162})
        Me.GroupBox11.Location = New System.Drawing.Point(8, 71)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(667, 84)
        Me.GroupBox11.Text = "Link record"
        '
        'AddLink
        '
        Me.AddLink.Location = New System.Drawing.Point(8, 163)
        Me.AddLink.Name = "AddLink"
        Me.AddLink.Size = New System.Drawing.Size(122, 26)
        Me.AddLink.Text = "Add / modify link"
        Me.AddLink.UseVisualStyleBackColor = True
        '
        'DeleteLink
        '
        Me.DeleteLink.Location = New System.Drawing.Point(138, 163)
        Me.DeleteLink.Name = "DeleteLink"
        Me.DeleteLink.Size = New System.Drawing.Size(140, 26)
        Me.DeleteLink.Text = "Delete selected link"
        Me.DeleteLink.UseVisualStyleBackColor = True
        '
        'ReadXML_Button
        '
        Me.ReadXML_Button.Location = New System.Drawing.Point(286, 163)
        Me.ReadXML_Button.Name = "ReadXML_Button"
        Me.ReadXML_Button.Size = New System.Drawing.Size(140, 26)
        Me.ReadXML_Button.Text = "Read XML device file"
        Me.ReadXML_Button.UseVisualStyleBackColor = True
        '
        'Label163
        '
        Me.Label163.Location = New System.Drawing.Point(434, 163)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(24, 20)
        Me.Label163.Text = "(?)"
        Me.Label163.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label163, "Read an XML device file, then select its <Device Rec> line to write its links to that module.")
        '
        'WriteXML_Button
        '
        Me.WriteXML_Button.Location = New System.Drawing.Point(466, 163)
        Me.WriteXML_Button.Name = "WriteXML_Button"
        Me.WriteXML_Button.Size = New System.Drawing.Size(152, 26)
        Me.WriteXML_Button.Text = "Save displayed records"
        Me.WriteXML_Button.UseVisualStyleBackColor = True
        '
        'Label164
        '
        Me.Label164.Location = New System.Drawing.Point(626, 163)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(24, 20)
        Me.Label164.Text = "(?)"
        Me.Label164.ForeColor = System.Drawing.Color.Blue
        Me.ToolTip1.SetToolTip(Me.Label164, "Save the displayed link records as an XML device file.")
        '
        'LinksList
        '
        Me.LinksList.Location = New System.Drawing.Point(8, 197)
        Me.LinksList.Name = "LinksList"
        Me.LinksList.Size = New System.Drawing.Size(940, 300)
        '
        'Label106
        '
        Me.Label106.Location = New System.Drawing.Point(8, 11)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(69, 18)
        Me.Label106.Text = "Device ID"
        '
        'txtSaveDeviceID
        '
        Me.txtSaveDeviceID.Location = New System.Drawing.Point(77, 8)
        Me.txtSaveDeviceID.Name = "txtSaveDeviceID"
        Me.txtSaveDeviceID.Size = New System.Drawing.Size(90, 20)
        '
        'Label107
        '
        Me.Label107.Location = New System.Drawing.Point(175, 11)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(83, 18)
        Me.Label107.Text = "Description"
        '
        'txtSaveDescription
        '
        Me.txtSaveDescription.Location = New System.Drawing.Point(258, 8)
        Me.txtSaveDescription.Name = "txtSaveDescription"
        Me.txtSaveDescription.Size = New System.Drawing.Size(300, 20)
        '
        'btnAddSaved
        '
        Me.btnAddSaved.Location = New System.Drawing.Point(566, 8)
        Me.btnAddSaved.Name = "btnAddSaved"
        Me.btnAddSaved.Size = New System.Drawing.Size(60, 26)
        Me.btnAddSaved.Text = "Add"
        Me.btnAddSaved.UseVisualStyleBackColor = True
        '
        'btnDeleteSaved
        '
        Me.btnDeleteSaved.Location = New System.Drawing.Point(634, 8)
        Me.btnDeleteSaved.Name = "btnDeleteSaved"
        Me.btnDeleteSaved.Size = New System.Drawing.Size(60, 26)
        Me.btnDeleteSaved.Text = "Delete"
        Me.btnDeleteSaved.UseVisualStyleBackColor = True
        '
        'listviewSavedDeviceIDs
        '
        Me.listviewSavedDeviceIDs.Location = New System.Drawing.Point(8, 42)
        Me.listviewSavedDeviceIDs.Name = "listviewSavedDeviceIDs"
        Me.listviewSavedDeviceIDs.Size = New System.Drawing.Size(700, 420)
        Me.listviewSavedDeviceIDs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDeviceID, Me.colDescription})
        Me.listviewSavedDeviceIDs.FullRowSelect = True
        Me.listviewSavedDeviceIDs.View = System.Windows.Forms.View.Details
        '
        'Label108
        '
        Me.Label108.Location = New System.Drawing.Point(8, 11)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(69, 18)
        Me.Label108.Text = "Module ID"
        '
        'EZX10RFID
        '
        Me.EZX10RFID.Location = New System.Drawing.Point(77, 8)
        Me.EZX10RFID.Name = "EZX10RFID"
        Me.EZX10RFID.Size = New System.Drawing.Size(90, 20)
        '
        'EZX10RFMsg
        '
        Me.EZX10RFMsg.Location = New System.Drawing.Point(175, 8)
        Me.EZX10RFMsg.Name = "EZX10RFMsg"
        Me.EZX10RFMsg.Size = New System.Drawing.Size(160, 20)
        Me.EZX10RFMsg.Text = "Not Connected"
        '
        'Label109
        '
        Me.Label109.Location = New System.Drawing.Point(8, 23)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(48, 18)
        Me.Label109.Text = "Record"
        '
        'CodeIndex
        '
        Me.CodeIndex.Location = New System.Drawing.Point(56, 20)
        Me.CodeIndex.Name = "CodeIndex"
        Me.CodeIndex.Size = New System.Drawing.Size(60, 20)
        Me.CodeIndex.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.CodeIndex.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'CodeInUse
        '
        Me.CodeInUse.Location = New System.Drawing.Point(124, 20)
        Me.CodeInUse.Name = "CodeInUse"
        Me.CodeInUse.Size = New System.Drawing.Size(62, 24)
        Me.CodeInUse.Text = "In use"
        '
        'CodeLink
        '
        Me.CodeLink.Location = New System.Drawing.Point(194, 20)
        Me.CodeLink.Name = "CodeLink"
        Me.CodeLink.Size = New System.Drawing.Size(50, 24)
        Me.CodeLink.Text = "Link"
        '
        'Label110
        '
        Me.Label110.Location = New System.Drawing.Point(252, 23)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(69, 18)
        Me.Label110.Text = "Timer (s)"
        '
        'CodeTimer
        '
        Me.CodeTimer.Location = New System.Drawing.Point(321, 20)
        Me.CodeTimer.Name = "CodeTimer"
        Me.CodeTimer.Size = New System.Drawing.Size(60, 20)
        Me.CodeTimer.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.CodeTimer.DecimalPlaces = 1
        Me.CodeTimer.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.CodeTimer.Maximum = New Decimal(New Integer() {155, 0, 0, 65536})
        '
        'Label111
        '
        Me.Label111.Location = New System.Drawing.Point(389, 23)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(41, 18)
        Me.Label111.Text = "House"
        '
        'CodeHouseID
        '
        Me.CodeHouseID.Location = New System.Drawing.Point(430, 20)
        Me.CodeHouseID.Name = "CodeHouseID"
        Me.CodeHouseID.Size = New System.Drawing.Size(50, 21)
        Me.CodeHouseID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CodeHouseID.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P"})
        '
        'Label112
        '
        Me.Label112.Location = New System.Drawing.Point(488, 23)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(34, 18)
        Me.Label112.Text = "Unit"
        '
        'CodeUnitID
        '
        Me.CodeUnitID.Location = New System.Drawing.Point(522, 20)
        Me.CodeUnitID.Name = "CodeUnitID"
        Me.CodeUnitID.Size = New System.Drawing.Size(60, 20)
        Me.CodeUnitID.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.CodeUnitID.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.CodeUnitID.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CodeUnitID.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label113
        '
        Me.Label113.Location = New System.Drawing.Point(8, 55)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(41, 18)
        Me.Label113.Text = "Group"
        '
        'CodeGroup
        '
        Me.CodeGroup.Location = New System.Drawing.Point(49, 52)
        Me.CodeGroup.Name = "CodeGroup"
        Me.CodeGroup.Size = New System.Drawing.Size(60, 20)
        Me.CodeGroup.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.CodeGroup.Hexadecimal = True
        '
        'Label114
        '
        Me.Label114.Location = New System.Drawing.Point(117, 55)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(55, 18)
        Me.Label114.Text = "On cmd1"
        '
        'CodeOnCmd1
        '
        Me.CodeOnCmd1.Location = New System.Drawing.Point(172, 52)
        Me.CodeOnCmd1.Name = "CodeOnCmd1"
        Me.CodeOnCmd1.Size = New System.Drawing.Size(60, 20)
        Me.CodeOnCmd1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.CodeOnCmd1.Hexadecimal = True
        '
        'Label115
        '
        Me.Label115.Location = New System.Drawing.Point(240, 55)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(55, 18)
        Me.Label115.Text = "On cmd2"
        '
        'CodeOnCmd2
        '
        Me.CodeOnCmd2.Location = New System.Drawing.Point(295, 52)
        Me.CodeOnCmd2.Name = "CodeOnCmd2"
        Me.CodeOnCmd2.Size = New System.Drawing.Size(60, 20)
        Me.CodeOnCmd2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.CodeOnCmd2.Hexadecimal = True
        '
        'Label116
        '
        Me.Label116.Location = New System.Drawing.Point(363, 55)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(62, 18)
        Me.Label116.Text = "Off cmd1"
        '
        'CodeOffCmd1
        '
        Me.CodeOffCmd1.Location = New System.Drawing.Point(425, 52)
        Me.CodeOffCmd1.Name = "CodeOffCmd1"
        Me.CodeOffCmd1.Size = New System.Drawing.Size(60, 20)
        Me.CodeOffCmd1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.CodeOffCmd1.Hexadecimal = True
        '
        'Label117
        '
        Me.Label117.Location = New System.Drawing.Point(493, 55)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(62, 18)
        Me.Label117.Text = "Off cmd2"
        '
        'CodeOffCmd2
        '
        Me.CodeOffCmd2.Location = New System.Drawing.Point(555, 52)
        Me.CodeOffCmd2.Name = "CodeOffCmd2"
        Me.CodeOffCmd2.Size = New System.Drawing.Size(60, 20)
        Me.CodeOffCmd2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.CodeOffCmd2.Hexadecimal = True
        '
        'ReadCodes
        '
        Me.ReadCodes.Location = New System.Drawing.Point(623, 52)
        Me.ReadCodes.Name = "ReadCodes"
        Me.ReadCodes.Size = New System.Drawing.Size(60, 26)
        Me.ReadCodes.Text = "Read"
        Me.ReadCodes.UseVisualStyleBackColor = True
        '
        'WriteCodes
        '
        Me.WriteCodes.Location = New System.Drawing.Point(691, 52)
        Me.WriteCodes.Name = "WriteCodes"
        Me.WriteCodes.Size = New System.Drawing.Size(60, 26)
        Me.WriteCodes.Text = "Write"
        Me.WriteCodes.UseVisualStyleBackColor = True
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label109, Me.CodeIndex, Me.CodeInUse, Me.CodeLink, Me.Label110, Me.CodeTimer, Me.Label111, Me.CodeHouseID, Me.Label112, Me.CodeUnitID, Me.Label113, Me.CodeGroup, Me.Label114, Me.CodeOnCmd1, Me.Label115, Me.CodeOnCmd2, Me.Label116, Me.CodeOffCmd1, Me.Label117, Me.CodeOffCmd2, Me.ReadCodes, Me.WriteCodes})
        Me.GroupBox34.Location = New System.Drawing.Point(8, 36)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(763, 90)
        Me.GroupBox34.Text = "Code record"
        '
        'Label118
        '
        Me.Label118.Location = New System.Drawing.Point(8, 23)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(41, 18)
        Me.Label118.Text = "House"
        '
        'FilterHouseID
        '
        Me.FilterHouseID.Location = New System.Drawing.Point(49, 20)
        Me.FilterHouseID.Name = "FilterHouseID"
        Me.FilterHouseID.Size = New System.Drawing.Size(50, 21)
        Me.FilterHouseID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterHouseID.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P"})
        '
        'EZX10RFFilterRead
        '
        Me.EZX10RFFilterRead.Location = New System.Drawing.Point(107, 20)
        Me.EZX10RFFilterRead.Name = "EZX10RFFilterRead"
        Me.EZX10RFFilterRead.Size = New System.Drawing.Size(86, 26)
        Me.EZX10RFFilterRead.Text = "Read filter"
        Me.EZX10RFFilterRead.UseVisualStyleBackColor = True
        '
        'EZX10RFFilterWrite
        '
        Me.EZX10RFFilterWrite.Location = New System.Drawing.Point(201, 20)
        Me.EZX10RFFilterWrite.Name = "EZX10RFFilterWrite"
        Me.EZX10RFFilterWrite.Size = New System.Drawing.Size(92, 26)
        Me.EZX10RFFilterWrite.Text = "Write filter"
        Me.EZX10RFFilterWrite.UseVisualStyleBackColor = True
        '
        'X10FilterUnit1
        '
        Me.X10FilterUnit1.Location = New System.Drawing.Point(8, 54)
        Me.X10FilterUnit1.Name = "X10FilterUnit1"
        Me.X10FilterUnit1.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit1.Text = "1"
        '
        'X10FilterUnit2
        '
        Me.X10FilterUnit2.Location = New System.Drawing.Point(60, 54)
        Me.X10FilterUnit2.Name = "X10FilterUnit2"
        Me.X10FilterUnit2.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit2.Text = "2"
        '
        'X10FilterUnit3
        '
        Me.X10FilterUnit3.Location = New System.Drawing.Point(112, 54)
        Me.X10FilterUnit3.Name = "X10FilterUnit3"
        Me.X10FilterUnit3.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit3.Text = "3"
        '
        'X10FilterUnit4
        '
        Me.X10FilterUnit4.Location = New System.Drawing.Point(164, 54)
        Me.X10FilterUnit4.Name = "X10FilterUnit4"
        Me.X10FilterUnit4.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit4.Text = "4"
        '
        'X10FilterUnit5
        '
        Me.X10FilterUnit5.Location = New System.Drawing.Point(216, 54)
        Me.X10FilterUnit5.Name = "X10FilterUnit5"
        Me.X10FilterUnit5.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit5.Text = "5"
        '
        'X10FilterUnit6
        '
        Me.X10FilterUnit6.Location = New System.Drawing.Point(268, 54)
        Me.X10FilterUnit6.Name = "X10FilterUnit6"
        Me.X10FilterUnit6.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit6.Text = "6"
        '
        'X10FilterUnit7
        '
        Me.X10FilterUnit7.Location = New System.Drawing.Point(320, 54)
        Me.X10FilterUnit7.Name = "X10FilterUnit7"
        Me.X10FilterUnit7.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit7.Text = "7"
        '
        'X10FilterUnit8
        '
        Me.X10FilterUnit8.Location = New System.Drawing.Point(372, 54)
        Me.X10FilterUnit8.Name = "X10FilterUnit8"
        Me.X10FilterUnit8.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit8.Text = "8"
        '
        'X10FilterUnit9
        '
        Me.X10FilterUnit9.Location = New System.Drawing.Point(424, 54)
        Me.X10FilterUnit9.Name = "X10FilterUnit9"
        Me.X10FilterUnit9.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit9.Text = "9"
        '
        'X10FilterUnit10
        '
        Me.X10FilterUnit10.Location = New System.Drawing.Point(476, 54)
        Me.X10FilterUnit10.Name = "X10FilterUnit10"
        Me.X10FilterUnit10.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit10.Text = "10"
        '
        'X10FilterUnit11
        '
        Me.X10FilterUnit11.Location = New System.Drawing.Point(528, 54)
        Me.X10FilterUnit11.Name = "X10FilterUnit11"
        Me.X10FilterUnit11.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit11.Text = "11"
        '
        'X10FilterUnit12
        '
        Me.X10FilterUnit12.Location = New System.Drawing.Point(580, 54)
        Me.X10FilterUnit12.Name = "X10FilterUnit12"
        Me.X10FilterUnit12.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit12.Text = "12"
        '
        'X10FilterUnit13
        '
        Me.X10FilterUnit13.Location = New System.Drawing.Point(632, 54)
        Me.X10FilterUnit13.Name = "X10FilterUnit13"
        Me.X10FilterUnit13.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit13.Text = "13"
        '
        'X10FilterUnit14
        '
        Me.X10FilterUnit14.Location = New System.Drawing.Point(684, 54)
        Me.X10FilterUnit14.Name = "X10FilterUnit14"
        Me.X10FilterUnit14.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit14.Text = "14"
        '
        'X10FilterUnit15
        '
        Me.X10FilterUnit15.Location = New System.Drawing.Point(736, 54)
        Me.X10FilterUnit15.Name = "X10FilterUnit15"
        Me.X10FilterUnit15.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit15.Text = "15"
        '
        'X10FilterUnit16
        '
        Me.X10FilterUnit16.Location = New System.Drawing.Point(8, 86)
        Me.X10FilterUnit16.Name = "X10FilterUnit16"
        Me.X10FilterUnit16.Size = New System.Drawing.Size(44, 24)
        Me.X10FilterUnit16.Text = "16"
        '
        'GroupBox35
        '
        Me.GroupBox35.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label118, Me.FilterHouseID, Me.EZX10RFFilterRead, Me.EZX10RFFilterWrite, Me.X10FilterUnit1, Me.X10FilterUnit2, Me.X10FilterUnit3, Me.X10FilterUnit4, Me.X10FilterUnit5, Me.X10FilterUnit6, Me.X10FilterUnit7, Me.X10FilterUnit8, Me.X10FilterUnit9, Me.X10FilterUnit10, Me.X10FilterUnit11, Me.X10FilterUnit12, Me.X10FilterUnit13, Me.X10FilterUnit14, Me.X10FilterUnit15, Me.X10FilterUnit16})
        Me.GroupBox35.Location = New System.Drawing.Point(8, 134)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(792, 122)
        Me.GroupBox35.Text = "X10 filter"
        '
        'RefreshLastUnitActivated
        '
        Me.RefreshLastUnitActivated.Location = New System.Drawing.Point(8, 20)
        Me.RefreshLastUnitActivated.Name = "RefreshLastUnitActivated"
        Me.RefreshLastUnitActivated.Size = New System.Drawing.Size(134, 26)
        Me.RefreshLastUnitActivated.Text = "Last unit activated"
        Me.RefreshLastUnitActivated.UseVisualStyleBackColor = True
        '
        'Label_LastUnitActivated
        '
        Me.Label_LastUnitActivated.Location = New System.Drawing.Point(150, 20)
        Me.Label_LastUnitActivated.Name = "Label_LastUnitActivated"
        Me.Label_LastUnitActivated.Size = New System.Drawing.Size(60, 20)
        Me.Label_LastUnitActivated.Text = "-"
        '
        'EZX10RF_RestoreFactoryConfiguration
        '
        Me.EZX10RF_RestoreFactoryConfiguration.Location = New System.Drawing.Point(218, 20)
        Me.EZX10RF_RestoreFactoryConfiguration.Name = "EZX10RF_RestoreFactoryConfiguration"
        Me.EZX10RF_RestoreFactoryConfiguration.Size = New System.Drawing.Size(194, 26)
        Me.EZX10RF_RestoreFactoryConfiguration.Text = "Restore factory configuration"
        Me.EZX10RF_RestoreFactoryConfiguration.UseVisualStyleBackColor = True
        '
        'GroupBox36
        '
        Me.GroupBox36.Controls.AddRange(New System.Windows.Forms.Control() {Me.RefreshLastUnitActivated, Me.Label_LastUnitActivated, Me.EZX10RF_RestoreFactoryConfiguration})
        Me.GroupBox36.Location = New System.Drawing.Point(8, 264)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(424, 58)
        Me.GroupBox36.Text = "Last unit"
        '
        'Label119
        '
        Me.Label119.Location = New System.Drawing.Point(8, 11)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(69, 18)
        Me.Label119.Text = "Module ID"
        '
        'EZSnsRFID
        '
        Me.EZSnsRFID.Location = New System.Drawing.Point(77, 8)
        Me.EZSnsRFID.Name = "EZSnsRFID"
        Me.EZSnsRFID.Size = New System.Drawing.Size(90, 20)
        '
        'Label_EZSnsRFConnect
        '
        Me.Label_EZSnsRFConnect.Location = New System.Drawing.Point(175, 8)
        Me.Label_EZSnsRFConnect.Name = "Label_EZSnsRFConnect"
        Me.Label_EZSnsRFConnect.Size = New System.Drawing.Size(160, 20)
        Me.Label_EZSnsRFConnect.Text = "Not Connected"
        '
        'Label120
        '
        Me.Label120.Location = New System.Drawing.Point(8, 23)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(48, 18)
        Me.Label120.Text = "Record"
        '
        'EZSnsRFCodeID
        '
        Me.EZSnsRFCodeID.Location = New System.Drawing.Point(56, 20)
        Me.EZSnsRFCodeID.Name = "EZSnsRFCodeID"
        Me.EZSnsRFCodeID.Size = New System.Drawing.Size(60, 20)
        Me.EZSnsRFCodeID.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZSnsRFCodeID.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'EZSnsRFInUse
        '
        Me.EZSnsRFInUse.Location = New System.Drawing.Point(124, 20)
        Me.EZSnsRFInUse.Name = "EZSnsRFInUse"
        Me.EZSnsRFInUse.Size = New System.Drawing.Size(62, 24)
        Me.EZSnsRFInUse.Text = "In use"
        '
        'EZSnsRFLinked
        '
        Me.EZSnsRFLinked.Location = New System.Drawing.Point(194, 20)
        Me.EZSnsRFLinked.Name = "EZSnsRFLinked"
        Me.EZSnsRFLinked.Size = New System.Drawing.Size(62, 24)
        Me.EZSnsRFLinked.Text = "Linked"
        '
        'Label121
        '
        Me.Label121.Location = New System.Drawing.Point(264, 23)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(69, 18)
        Me.Label121.Text = "Timer (s)"
        '
        'EZSnsRFTimer
        '
        Me.EZSnsRFTimer.Location = New System.Drawing.Point(333, 20)
        Me.EZSnsRFTimer.Name = "EZSnsRFTimer"
        Me.EZSnsRFTimer.Size = New System.Drawing.Size(60, 20)
        Me.EZSnsRFTimer.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZSnsRFTimer.DecimalPlaces = 1
        Me.EZSnsRFTimer.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.EZSnsRFTimer.Maximum = New Decimal(New Integer() {155, 0, 0, 65536})
        '
        'Label122
        '
        Me.Label122.Location = New System.Drawing.Point(401, 23)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(55, 18)
        Me.Label122.Text = "RF code"
        '
        'EZSnsRFRFCode
        '
        Me.EZSnsRFRFCode.Location = New System.Drawing.Point(456, 20)
        Me.EZSnsRFRFCode.Name = "EZSnsRFRFCode"
        Me.EZSnsRFRFCode.Size = New System.Drawing.Size(60, 20)
        Me.EZSnsRFRFCode.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZSnsRFRFCode.Maximum = New Decimal(New Integer() {4095, 0, 0, 0})
        '
        'Label123
        '
        Me.Label123.Location = New System.Drawing.Point(8, 55)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(41, 18)
        Me.Label123.Text = "Group"
        '
        'EZSnsRFGroup
        '
        Me.EZSnsRFGroup.Location = New System.Drawing.Point(49, 52)
        Me.EZSnsRFGroup.Name = "EZSnsRFGroup"
        Me.EZSnsRFGroup.Size = New System.Drawing.Size(60, 20)
        Me.EZSnsRFGroup.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZSnsRFGroup.Hexadecimal = True
        '
        'Label124
        '
        Me.Label124.Location = New System.Drawing.Point(117, 55)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(55, 18)
        Me.Label124.Text = "On cmd1"
        '
        'EZSnsRFOnCmd1
        '
        Me.EZSnsRFOnCmd1.Location = New System.Drawing.Point(172, 52)
        Me.EZSnsRFOnCmd1.Name = "EZSnsRFOnCmd1"
        Me.EZSnsRFOnCmd1.Size = New System.Drawing.Size(60, 20)
        Me.EZSnsRFOnCmd1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZSnsRFOnCmd1.Hexadecimal = True
        '
        'Label125
        '
        Me.Label125.Location = New System.Drawing.Point(240, 55)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(55, 18)
        Me.Label125.Text = "On cmd2"
        '
        'EZSnsRFOnCmd2
        '
        Me.EZSnsRFOnCmd2.Location = New System.Drawing.Point(295, 52)
        Me.EZSnsRFOnCmd2.Name = "EZSnsRFOnCmd2"
        Me.EZSnsRFOnCmd2.Size = New System.Drawing.Size(60, 20)
        Me.EZSnsRFOnCmd2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZSnsRFOnCmd2.Hexadecimal = True
        '
        'Label126
        '
        Me.Label126.Location = New System.Drawing.Point(363, 55)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(62, 18)
        Me.Label126.Text = "Off cmd1"
        '
        'EZSnsRFOffCmd1
        '
        Me.EZSnsRFOffCmd1.Location = New System.Drawing.Point(425, 52)
        Me.EZSnsRFOffCmd1.Name = "EZSnsRFOffCmd1"
        Me.EZSnsRFOffCmd1.Size = New System.Drawing.Size(60, 20)
        Me.EZSnsRFOffCmd1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZSnsRFOffCmd1.Hexadecimal = True
        '
        'Label127
        '
        Me.Label127.Location = New System.Drawing.Point(493, 55)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(62, 18)
        Me.Label127.Text = "Off cmd2"
        '
        'EZSnsRFOffCmd2
        '
        Me.EZSnsRFOffCmd2.Location = New System.Drawing.Point(555, 52)
        Me.EZSnsRFOffCmd2.Name = "EZSnsRFOffCmd2"
        Me.EZSnsRFOffCmd2.Size = New System.Drawing.Size(60, 20)
        Me.EZSnsRFOffCmd2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.EZSnsRFOffCmd2.Hexadecimal = True
        '
        'RFCodeRead
        '
        Me.RFCodeRead.Location = New System.Drawing.Point(623, 52)
        Me.RFCodeRead.Name = "RFCodeRead"
        Me.RFCodeRead.Size = New System.Drawing.Size(60, 26)
        Me.RFCodeRead.Text = "Read"
        Me.RFCodeRead.UseVisualStyleBackColor = True
        '
        'RFCodeWrite
        '
        Me.RFCodeWrite.Location = New System.Drawing.Point(691, 52)
        Me.RFCodeWrite.Name = "RFCodeWrite"
        Me.RFCodeWrite.Size = New System.Drawing.Size(60, 26)
        Me.RFCodeWrite.Text = "Write"
        Me.RFCodeWrite.UseVisualStyleBackColor = True
        '
        'GroupBox37
        '
        Me.GroupBox37.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label120, Me.EZSnsRFCodeID, Me.EZSnsRFInUse, Me.EZSnsRFLinked, Me.Label121, Me.EZSnsRFTimer, Me.Label122, Me.EZSnsRFRFCode, Me.Label123, Me.EZSnsRFGroup, Me.Label124, Me.EZSnsRFOnCmd1, Me.Label125, Me.EZSnsRFOnCmd2, Me.Label126, Me.EZSnsRFOffCmd1, Me.Label127, Me.EZSnsRFOffCmd2, Me.RFCodeRead, Me.RFCodeWrite})
        Me.GroupBox37.Location = New System.Drawing.Point(8, 36)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(763, 90)
        Me.GroupBox37.Text = "RF code record"
        '
        'RefreshLastRFCode
        '
        Me.RefreshLastRFCode.Location = New System.Drawing.Point(8, 20)
        Me.RefreshLastRFCode.Name = "RefreshLastRFCode"
        Me.RefreshLastRFCode.Size = New System.Drawing.Size(92, 26)
        Me.RefreshLastRFCode.Text = "Last RF code"
        Me.RefreshLastRFCode.UseVisualStyleBackColor = True
        '
        'Label_LastRFCode
        '
        Me.Label_LastRFCode.Location = New System.Drawing.Point(108, 20)
        Me.Label_LastRFCode.Name = "Label_LastRFCode"
        Me.Label_LastRFCode.Size = New System.Drawing.Size(60, 20)
        Me.Label_LastRFCode.Text = "-"
        '
        'EZSnsRF_ResetFactoryConfiguration
        '
        Me.EZSnsRF_ResetFactoryConfiguration.Location = New System.Drawing.Point(176, 20)
        Me.EZSnsRF_ResetFactoryConfiguration.Name = "EZSnsRF_ResetFactoryConfiguration"
        Me.EZSnsRF_ResetFactoryConfiguration.Size = New System.Drawing.Size(182, 26)
        Me.EZSnsRF_ResetFactoryConfiguration.Text = "Reset factory configuration"
        Me.EZSnsRF_ResetFactoryConfiguration.UseVisualStyleBackColor = True
        '
        'GroupBox38
        '
        Me.GroupBox38.Controls.AddRange(New System.Windows.Forms.Control() {Me.RefreshLastRFCode, Me.Label_LastRFCode, Me.EZSnsRF_ResetFactoryConfiguration})
        Me.GroupBox38.Location = New System.Drawing.Point(8, 134)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(370, 58)
        Me.GroupBox38.Text = "Last RF code"
        '
        'Label128
        '
        Me.Label128.Location = New System.Drawing.Point(8, 11)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(69, 18)
        Me.Label128.Text = "Module ID"
        '
        'EZUIRTID
        '
        Me.EZUIRTID.Location = New System.Drawing.Point(77, 8)
        Me.EZUIRTID.Name = "EZUIRTID"
        Me.EZUIRTID.Size = New System.Drawing.Size(90, 20)
        '
        'EZUIRT_Label
        '
        Me.EZUIRT_Label.Location = New System.Drawing.Point(175, 8)
        Me.EZUIRT_Label.Name = "EZUIRT_Label"
        Me.EZUIRT_Label.Size = New System.Drawing.Size(160, 20)
        Me.EZUIRT_Label.Text = "Not Connected"
        '
        'Label129
        '
        Me.Label129.Location = New System.Drawing.Point(8, 23)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(48, 18)
        Me.Label129.Text = "Record"
        '
        'IRCodeNumber
        '
        Me.IRCodeNumber.Location = New System.Drawing.Point(56, 20)
        Me.IRCodeNumber.Name = "IRCodeNumber"
        Me.IRCodeNumber.Size = New System.Drawing.Size(60, 20)
        Me.IRCodeNumber.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IRCodeNumber.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        '
        'Label130
        '
        Me.Label130.Location = New System.Drawing.Point(124, 23)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(34, 18)
        Me.Label130.Text = "Type"
        '
        'IRType
        '
        Me.IRType.Location = New System.Drawing.Point(158, 20)
        Me.IRType.Name = "IRType"
        Me.IRType.Size = New System.Drawing.Size(90, 21)
        Me.IRType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IRType.Items.AddRange(New Object() {"X10", "X10 Ext", "SONY", "NEC", "NEC Ext", "RC5"})
        '
        'IRRecordInUse
        '
        Me.IRRecordInUse.Location = New System.Drawing.Point(256, 20)
        Me.IRRecordInUse.Name = "IRRecordInUse"
        Me.IRRecordInUse.Size = New System.Drawing.Size(62, 24)
        Me.IRRecordInUse.Text = "In use"
        '
        'IRRecordLinked
        '
        Me.IRRecordLinked.Location = New System.Drawing.Point(326, 20)
        Me.IRRecordLinked.Name = "IRRecordLinked"
        Me.IRRecordLinked.Size = New System.Drawing.Size(62, 24)
        Me.IRRecordLinked.Text = "Linked"
        '
        'IRRecordToggle
        '
        Me.IRRecordToggle.Location = New System.Drawing.Point(396, 20)
        Me.IRRecordToggle.Name = "IRRecordToggle"
        Me.IRRecordToggle.Size = New System.Drawing.Size(62, 24)
        Me.IRRecordToggle.Text = "Toggle"
        '
        'Label131
        '
        Me.Label131.Location = New System.Drawing.Point(8, 55)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(55, 18)
        Me.Label131.Text = "Address"
        '
        'IRRecordAddress
        '
        Me.IRRecordAddress.Location = New System.Drawing.Point(63, 52)
        Me.IRRecordAddress.Name = "IRRecordAddress"
        Me.IRRecordAddress.Size = New System.Drawing.Size(60, 20)
        Me.IRRecordAddress.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IRRecordAddress.Hexadecimal = True
        '
        'Label132
        '
        Me.Label132.Location = New System.Drawing.Point(131, 55)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(55, 18)
        Me.Label132.Text = "Command"
        '
        'IRRecordCommand
        '
        Me.IRRecordCommand.Location = New System.Drawing.Point(186, 52)
        Me.IRRecordCommand.Name = "IRRecordCommand"
        Me.IRRecordCommand.Size = New System.Drawing.Size(60, 20)
        Me.IRRecordCommand.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IRRecordCommand.Hexadecimal = True
        '
        'Label133
        '
        Me.Label133.Location = New System.Drawing.Point(254, 55)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(41, 18)
        Me.Label133.Text = "Group"
        '
        'IRRecordGroup
        '
        Me.IRRecordGroup.Location = New System.Drawing.Point(295, 52)
        Me.IRRecordGroup.Name = "IRRecordGroup"
        Me.IRRecordGroup.Size = New System.Drawing.Size(60, 20)
        Me.IRRecordGroup.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IRRecordGroup.Hexadecimal = True
        '
        'Label134
        '
        Me.Label134.Location = New System.Drawing.Point(363, 55)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(55, 18)
        Me.Label134.Text = "On cmd1"
        '
        'IRRecordCMD1
        '
        Me.IRRecordCMD1.Location = New System.Drawing.Point(418, 52)
        Me.IRRecordCMD1.Name = "IRRecordCMD1"
        Me.IRRecordCMD1.Size = New System.Drawing.Size(60, 20)
        Me.IRRecordCMD1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IRRecordCMD1.Hexadecimal = True
        '
        'Label135
        '
        Me.Label135.Location = New System.Drawing.Point(486, 55)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(55, 18)
        Me.Label135.Text = "On cmd2"
        '
        'IRRecordCMD2
        '
        Me.IRRecordCMD2.Location = New System.Drawing.Point(541, 52)
        Me.IRRecordCMD2.Name = "IRRecordCMD2"
        Me.IRRecordCMD2.Size = New System.Drawing.Size(60, 20)
        Me.IRRecordCMD2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IRRecordCMD2.Hexadecimal = True
        '
        'IRRecordRead
        '
        Me.IRRecordRead.Location = New System.Drawing.Point(609, 52)
        Me.IRRecordRead.Name = "IRRecordRead"
        Me.IRRecordRead.Size = New System.Drawing.Size(60, 26)
        Me.IRRecordRead.Text = "Read"
        Me.IRRecordRead.UseVisualStyleBackColor = True
        '
        'IRRecordWrite
        '
        Me.IRRecordWrite.Location = New System.Drawing.Point(677, 52)
        Me.IRRecordWrite.Name = "IRRecordWrite"
        Me.IRRecordWrite.Size = New System.Drawing.Size(60, 26)
        Me.IRRecordWrite.Text = "Write"
        Me.IRRecordWrite.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label129, Me.IRCodeNumber, Me.Label130, Me.IRType, Me.IRRecordInUse, Me.IRRecordLinked, Me.IRRecordToggle, Me.Label131, Me.IRRecordAddress, Me.Label132, Me.IRRecordCommand, Me.Label133, Me.IRRecordGroup, Me.Label134, Me.IRRecordCMD1, Me.Label135, Me.IRRecordCMD2, Me.IRRecordRead, Me.IRRecordWrite})
        Me.GroupBox9.Location = New System.Drawing.Point(8, 36)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(749, 90)
        Me.GroupBox9.Text = "IR code record"
        '
        'IRCodeRefresh
        '
        Me.IRCodeRefresh.Location = New System.Drawing.Point(8, 20)
        Me.IRCodeRefresh.Name = "IRCodeRefresh"
        Me.IRCodeRefresh.Size = New System.Drawing.Size(92, 26)
        Me.IRCodeRefresh.Text = "Last IR code"
        Me.IRCodeRefresh.UseVisualStyleBackColor = True
        '
        'Label136
        '
        Me.Label136.Location = New System.Drawing.Point(108, 23)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(55, 18)
        Me.Label136.Text = "Address"
        '
        'IRAddressLabel
        '
        Me.IRAddressLabel.Location = New System.Drawing.Point(163, 20)
        Me.IRAddressLabel.Name = "IRAddressLabel"
        Me.IRAddressLabel.Size = New System.Drawing.Size(50, 20)
        Me.IRAddressLabel.Text = "-"
        '
        'Label137
        '
        Me.Label137.Location = New System.Drawing.Point(221, 23)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(55, 18)
        Me.Label137.Text = "Command"
        '
        'IRCmdLabel
        '
        Me.IRCmdLabel.Location = New System.Drawing.Point(276, 20)
        Me.IRCmdLabel.Name = "IRCmdLabel"
        Me.IRCmdLabel.Size = New System.Drawing.Size(50, 20)
        Me.IRCmdLabel.Text = "-"
        '
        'Label138
        '
        Me.Label138.Location = New System.Drawing.Point(334, 23)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(34, 18)
        Me.Label138.Text = "Type"
        '
        'IRTypeLabel
        '
        Me.IRTypeLabel.Location = New System.Drawing.Point(368, 20)
        Me.IRTypeLabel.Name = "IRTypeLabel"
        Me.IRTypeLabel.Size = New System.Drawing.Size(70, 20)
        Me.IRTypeLabel.Text = "-"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.AddRange(New System.Windows.Forms.Control() {Me.IRCodeRefresh, Me.Label136, Me.IRAddressLabel, Me.Label137, Me.IRCmdLabel, Me.Label138, Me.IRTypeLabel})
        Me.GroupBox6.Location = New System.Drawing.Point(8, 134)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(450, 58)
        Me.GroupBox6.Text = "Last IR code"
        '
        'Label139
        '
        Me.Label139.Location = New System.Drawing.Point(8, 23)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(41, 18)
        Me.Label139.Text = "House"
        '
        'IRHouseCodeLabel
        '
        Me.IRHouseCodeLabel.Location = New System.Drawing.Point(49, 20)
        Me.IRHouseCodeLabel.Name = "IRHouseCodeLabel"
        Me.IRHouseCodeLabel.Size = New System.Drawing.Size(50, 21)
        Me.IRHouseCodeLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IRHouseCodeLabel.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P"})
        '
        'IRReadHouseCode
        '
        Me.IRReadHouseCode.Location = New System.Drawing.Point(107, 20)
        Me.IRReadHouseCode.Name = "IRReadHouseCode"
        Me.IRReadHouseCode.Size = New System.Drawing.Size(60, 26)
        Me.IRReadHouseCode.Text = "Read"
        Me.IRReadHouseCode.UseVisualStyleBackColor = True
        '
        'IRWriteHouseCode
        '
        Me.IRWriteHouseCode.Location = New System.Drawing.Point(175, 20)
        Me.IRWriteHouseCode.Name = "IRWriteHouseCode"
        Me.IRWriteHouseCode.Size = New System.Drawing.Size(60, 26)
        Me.IRWriteHouseCode.Text = "Write"
        Me.IRWriteHouseCode.UseVisualStyleBackColor = True
        '
        'EZUIRTReset
        '
        Me.EZUIRTReset.Location = New System.Drawing.Point(243, 20)
        Me.EZUIRTReset.Name = "EZUIRTReset"
        Me.EZUIRTReset.Size = New System.Drawing.Size(60, 26)
        Me.EZUIRTReset.Text = "Reset"
        Me.EZUIRTReset.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label139, Me.IRHouseCodeLabel, Me.IRReadHouseCode, Me.IRWriteHouseCode, Me.EZUIRTReset})
        Me.GroupBox12.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(315, 58)
        Me.GroupBox12.Text = "House code"
        '
        'ClearSentTraffic
        '
        Me.ClearSentTraffic.Location = New System.Drawing.Point(8, 8)
        Me.ClearSentTraffic.Name = "ClearSentTraffic"
        Me.ClearSentTraffic.Size = New System.Drawing.Size(420, 26)
        Me.ClearSentTraffic.Text = "Clear sent"
        Me.ClearSentTraffic.UseVisualStyleBackColor = True
        '
        'ClearReceivedTraffic
        '
        Me.ClearReceivedTraffic.Location = New System.Drawing.Point(8, 42)
        Me.ClearReceivedTraffic.Name = "ClearReceivedTraffic"
        Me.ClearReceivedTraffic.Size = New System.Drawing.Size(420, 26)
        Me.ClearReceivedTraffic.Text = "Clear received"
        Me.ClearReceivedTraffic.UseVisualStyleBackColor = True
        '
        'SentInsteonTraffic
        '
        Me.SentInsteonTraffic.Location = New System.Drawing.Point(8, 76)
        Me.SentInsteonTraffic.Name = "SentInsteonTraffic"
        Me.SentInsteonTraffic.Size = New System.Drawing.Size(420, 400)
        Me.SentInsteonTraffic.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        '
        'ReceivedInsteonTraffic
        '
        Me.ReceivedInsteonTraffic.Location = New System.Drawing.Point(8, 484)
        Me.ReceivedInsteonTraffic.Name = "ReceivedInsteonTraffic"
        Me.ReceivedInsteonTraffic.Size = New System.Drawing.Size(420, 400)
        Me.ReceivedInsteonTraffic.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_ConnectionStatus, Me.ToolStrip_MessageBar, Me.ToolStrip_ProgressBar})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.ToolStrip_ConnectionStatus.Name = "ToolStrip_ConnectionStatus"
        Me.ToolStrip_ConnectionStatus.Size = New System.Drawing.Size(200, 17)
        Me.ToolStrip_ConnectionStatus.Text = "Not connected"
        Me.ToolStrip_MessageBar.Name = "ToolStrip_MessageBar"
        Me.ToolStrip_MessageBar.Size = New System.Drawing.Size(400, 17)
        Me.ToolStrip_MessageBar.Spring = True
        Me.ToolStrip_MessageBar.Text = "ready"
        Me.ToolStrip_ProgressBar.Name = "ToolStrip_ProgressBar"
        Me.ToolStrip_ProgressBar.Size = New System.Drawing.Size(200, 16)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 250
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        '
        'EZIOImageList
        '
        Me.EZIOImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.EZIOImageList.ImageSize = New System.Drawing.Size(48, 48)
        Me.EZIOImageList.Images.Add(New System.Drawing.Bitmap(48, 48))
        Me.EZIOImageList.Images.Add(New System.Drawing.Bitmap(48, 48))
        Me.EZIOImageList.Images.Add(New System.Drawing.Bitmap(48, 48))
        Me.colDeviceID.Text = "DeviceID"
        Me.colDeviceID.Width = 120
        Me.colDescription.Text = "Description"
        Me.colDescription.Width = 460
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 680)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "Form1"
        Me.Text = "BelroVik INSTEON module tool"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
