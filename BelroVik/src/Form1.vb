' Declares the fields of a Windows Forms window: the controls for sending and receiving XML,
' device setup (security, time zone, location, clock), running programs, activating zones, RF
' sensor settings, links, and reading digital inputs and analog values, plus the connection and
' per-device state the form keeps between events. Controls and the DM object are declared
' WithEvents, so methods elsewhere in the partial class can handle their events through Handles
' clauses. Nothing here creates or assigns a field, so each keeps its default value (Nothing for
' reference types) until other code sets it.
Namespace BelroVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for components the form owns, so they can be released together when the form is
    ''' disposed; it stays Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Button_SaveCommandFile As System.Windows.Forms.Button
    Friend WithEvents label78 As System.Windows.Forms.Label
    Friend WithEvents label79 As System.Windows.Forms.Label
    Friend WithEvents Button_SendXML As System.Windows.Forms.Button
    Friend WithEvents CheckBox_Logging As System.Windows.Forms.CheckBox
    Friend WithEvents Button_OpenFile As System.Windows.Forms.Button
    ''' <summary>
    ''' Rich text boxes for received and outgoing data; rich text lets text be formatted per range
    ''' rather than as one plain string.
    ''' </summary>
    Friend WithEvents receivedata As System.Windows.Forms.RichTextBox
    Friend WithEvents senddata As System.Windows.Forms.RichTextBox
    Friend WithEvents groupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents UpgradeModule As System.Windows.Forms.Button
    Friend WithEvents groupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents textBox7 As System.Windows.Forms.TextBox
    Friend WithEvents label68 As System.Windows.Forms.Label
    Friend WithEvents NTPServer As System.Windows.Forms.Button
    Friend WithEvents groupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents SetEZBridgeTime As System.Windows.Forms.Button
    Friend WithEvents groupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents SetSecurity As System.Windows.Forms.Button
    Friend WithEvents SecurityEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents label62 As System.Windows.Forms.Label
    Friend WithEvents Password2 As System.Windows.Forms.TextBox
    Friend WithEvents label63 As System.Windows.Forms.Label
    Friend WithEvents Password1 As System.Windows.Forms.TextBox
    Friend WithEvents groupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents SetTimeZone As System.Windows.Forms.Button
    Friend WithEvents DaylightSavingsTime As System.Windows.Forms.CheckBox
    Friend WithEvents TimeZoneSelection As System.Windows.Forms.ComboBox
    Friend WithEvents label64 As System.Windows.Forms.Label
    Friend WithEvents groupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents Address As System.Windows.Forms.TextBox
    Friend WithEvents SetLatLong As System.Windows.Forms.Button
    Friend WithEvents label65 As System.Windows.Forms.Label
    Friend WithEvents Lookup As System.Windows.Forms.Button
    Friend WithEvents Latitude As System.Windows.Forms.TextBox
    Friend WithEvents label66 As System.Windows.Forms.Label
    Friend WithEvents Longitude As System.Windows.Forms.TextBox
    Friend WithEvents label67 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents SkipFwd As System.Windows.Forms.Button
    Friend WithEvents SkipBack As System.Windows.Forms.Button
    Friend WithEvents RunProgram2 As System.Windows.Forms.Button
    Friend WithEvents RunProgram1 As System.Windows.Forms.Button
    Friend WithEvents RunProgram3 As System.Windows.Forms.Button
    Friend WithEvents RunProgram4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ActivateZone03 As System.Windows.Forms.Button
    Friend WithEvents ActivateZone05 As System.Windows.Forms.Button
    Friend WithEvents ActivateZone04 As System.Windows.Forms.Button
    Friend WithEvents ActivateZone06 As System.Windows.Forms.Button
    Friend WithEvents ActivateZone08 As System.Windows.Forms.Button
    Friend WithEvents ActivateZone02 As System.Windows.Forms.Button
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents EZSnsRFOnCmd1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents EZSnsRFOnCmd2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents EZSnsRFOffCmd1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents EZSnsRFOffCmd2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents EZSnsRFGroup As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents EZSnsRFTimer As System.Windows.Forms.NumericUpDown
    Friend WithEvents EZSnsRFLinked As System.Windows.Forms.CheckBox
    Friend WithEvents RFCodeRead As System.Windows.Forms.Button
    Friend WithEvents GroupBox38 As System.Windows.Forms.GroupBox
    Friend WithEvents RefreshLastRFCode As System.Windows.Forms.Button
    Friend WithEvents Label_LastRFCode As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents EZSnsRFRFCode As System.Windows.Forms.NumericUpDown
    Friend WithEvents EZX10RF_RestoreFactoryConfiguration As System.Windows.Forms.Button
    Friend WithEvents EZSnsRF_ResetFactoryConfiguration As System.Windows.Forms.Button
    Friend WithEvents AddLink As System.Windows.Forms.Button
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents AddLinkResponder As System.Windows.Forms.RadioButton
    Friend WithEvents AddLinkController As System.Windows.Forms.RadioButton
    Friend WithEvents ADDataVal1 As System.Windows.Forms.Label
    Friend WithEvents RefreshAnalog2 As System.Windows.Forms.Button
    Friend WithEvents ADDataVal As System.Windows.Forms.Label
    Friend WithEvents RefreshAnalog1 As System.Windows.Forms.Button
    Friend WithEvents groupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Input1Val As System.Windows.Forms.Label
    Friend WithEvents Input4Val As System.Windows.Forms.Label
    Friend WithEvents Input3Val As System.Windows.Forms.Label
    Friend WithEvents Input2Val As System.Windows.Forms.Label
    Friend WithEvents I1Label As System.Windows.Forms.Label
    Friend WithEvents I2Label As System.Windows.Forms.Label
    Friend WithEvents I3Label As System.Windows.Forms.Label
    Friend WithEvents I4Label As System.Windows.Forms.Label
    Friend WithEvents I8Label As System.Windows.Forms.Label
    Friend WithEvents Input8Val As System.Windows.Forms.Label
    Friend WithEvents I7Label As System.Windows.Forms.Label
    Friend WithEvents Input7Val As System.Windows.Forms.Label
    Friend WithEvents I6Label As System.Windows.Forms.Label
    Friend WithEvents Input6Val As System.Windows.Forms.Label
    Friend WithEvents I5Label As System.Windows.Forms.Label
    Friend WithEvents Input5Val As System.Windows.Forms.Label
    Friend WithEvents RefreshInputs As System.Windows.Forms.Button
    Friend WithEvents groupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents OutportValue As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents label24 As System.Windows.Forms.Label
    Friend WithEvents Activate08 As System.Windows.Forms.Button
    Friend WithEvents txtSaveDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtSaveDeviceID As System.Windows.Forms.TextBox

    ''' <summary>
    ''' A module-level Dim is Private, and Thread1 is only declared, so any use must first create
    ''' and start the thread.
    ''' </summary>
    Dim Thread1 As Threading.Thread

    ''' <summary>
    ''' WithEvents on DM means handlers written as Handles DM.SomeEvent are wired when an instance
    ''' is assigned to this field and unwired when it is replaced or set to Nothing.
    ''' </summary>
    Dim WithEvents DM As SDM3Server.SDM3
    ''' <summary>
    ''' Typed As Object, so members read from it are resolved at run time, and mistakes show up as
    ''' run-time errors rather than compile errors.
    ''' </summary>
    Public receivedatabuf As Object
    ''' <summary>
    ''' TCP client connection; it is Nothing until code creates or accepts one, so code must test it
    ''' before reading its stream.
    ''' </summary>
    Dim client As System.Net.Sockets.TcpClient


    ''' <summary>
    ''' Connection, communication status and discovery state kept for the life of the form, so
    ''' separate event handlers can share it.
    ''' </summary>
    Dim EZBridgeConnection As Struct_EZBridgeConnection
    Dim PLCConnection As Struct_PLCConnection
    Dim CommStatus As Struct_CommStatus
    Dim FindEZBridge As Struct_FindEZBridge

    ''' <summary>
    ''' Last known state per device family, kept between refreshes so the UI can show or compare it.
    ''' </summary>
    Dim EZRainState As Struct_EZRainState
    Dim EZIOState As Struct_EZIOState
    Dim EZX10RFState As Struct_EZX10RFState
    Dim EZSnsRFState As Struct_EZSnsRFState
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until ReDim or assignment; reading
    ''' LinkListStruct(0) before that throws NullReferenceException.
    ''' </summary>
    Dim LinkListStruct() As Struct_LinkListStruct
    Dim GetLinksState As Struct_GetLinksState
    ''' <summary>
    ''' Typed as the base Array class, so elements come back As Object and must be converted before
    ''' use.
    ''' </summary>
    Dim LinkData As Array
    ''' <summary>
    ''' A string list and a selected position kept as a pair; as a Short, the index can hold at most
    ''' 32767.
    ''' </summary>
    Dim syncStringArray() As String
    Dim syncSelectedIndex As Short
    Dim EZUIRTState As Struct_EZUIRT

    'Local variables
    Dim OnOffCmdText() As String
    ''' <summary>
    ''' Each command and text array is Nothing until filled, so any lookup must run after the arrays
    ''' are populated.
    ''' </summary>
    Dim OnOffCmd() As String
    ''' <summary>
    ''' Short elements hold values from -32768 to 32767.
    ''' </summary>
    Dim X10HouseCodes() As Short
    Dim DimmerCmdText() As String
    Dim DimmerCmd() As String
    Dim EZRainCmdText() As String
    Dim EZRainCmd() As String
    Dim EZIOCmdText() As String
    Dim EZIOCmd() As String
    Dim OnOffX10CmdText() As String
    Dim OnOffX10Cmd() As String
    ''' <summary>
    ''' Boolean fields start False, so the flag reads as not stopped until code sets it.
    ''' </summary>
    Dim StopXMLFlag As Boolean

    ''' <summary>
    ''' Starts False, so anything keyed on it counts as not yet shown for each new form instance.
    ''' </summary>
    Dim ShowedTemplateHelp As Boolean

    ''' <summary>
    ''' False by default, so raw tracing is off unless code turns it on.
    ''' </summary>
    Dim TracePLCRaw As Boolean
    ''' <summary>
    ''' Short counters: with VB's default overflow checking, adding 1 to 32767 raises
    ''' OverflowException instead of wrapping to -32768, so long-running counting must reset or
    ''' clamp first.
    ''' </summary>
    Dim ToTrafficCount As Short
    Dim FromTrafficCount As Short

End Class
End Namespace
