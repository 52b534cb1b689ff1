' Declares the delegate types the assembly uses to hand received text, numeric settings, flags and
' list data to handler methods. Each one is a Sub, so a call through it returns nothing, and each
' is Friend, so only code in this assembly can use it. The first group passes a single String. The
' generic callbacks pair an untyped target object with the value to apply. The rest take a Short,
' Integer, UShort, Boolean, Double, an array, or no arguments.
Namespace BelroVik
Friend Delegate Sub SetPLCReceivedTime(ByVal [text] As String)
Friend Delegate Sub SetPLCReceivedSunrise(ByVal [text] As String)
Friend Delegate Sub SetPLCReceivedSunset(ByVal [text] As String)
Friend Delegate Sub SetPLCReceivedLatitude(ByVal [text] As String)
Friend Delegate Sub SetPLCReceivedLongitude(ByVal [text] As String)
Friend Delegate Sub SetPLCReceivedTimerList(ByVal [text] As String)
Friend Delegate Sub SetPLCReceivedFirmware(ByVal [text] As String)
Friend Delegate Sub SetEZBridgeReceivedTimerList(ByVal [text] As String)
Friend Delegate Sub SetEZBridgeReceivedMacroList(ByVal [text] As String)

''' <summary>
''' Both object parameters are typed as Object, so a handler must cast them before it can use any
''' control members.
''' </summary>
Friend Delegate Sub SetTextCallBack(ByVal invokeobject As Object, ByVal uiobject As Object, ByVal [text] As String)
''' <summary>
''' SetIndexCallBack and SetValueCallBack have the same signature but are distinct types, so an
''' instance of one cannot be assigned to a variable of the other without converting it.
''' </summary>
Friend Delegate Sub SetIndexCallBack(ByVal uiobject As Object, ByVal value As Short)
Friend Delegate Sub SetValueCallBack(ByVal uiobject As Object, ByVal value As Short)
Friend Delegate Sub SetCheckCallBack(ByVal uiobject As Object, ByVal setting As Boolean)
Friend Delegate Sub SetValueDoubleCallBack(ByVal uiobject As Object, ByVal value As Double)

Friend Delegate Sub SetConnectionStatusCallBack(ByVal [text] As String)
Friend Delegate Sub SetHouseCallBack(ByVal value As Short)
Friend Delegate Sub SetLastUnitCallBack(ByVal value As Short)
Friend Delegate Sub SetUnitCallBack(ByVal value As Short)
Friend Delegate Sub SetEnableAll(ByVal dovals As Boolean)
Friend Delegate Sub SetClearLinkListBox()
Friend Delegate Sub SetClearSyncListBox()
Friend Delegate Sub SetUpdateProgress(ByVal value As Integer)

Friend Delegate Sub SetUpdateEZRainTimes(ByVal timeslot As Integer, ByVal timetoupdate As Integer)
''' <summary>
''' The target is passed untyped, while the colour is a System.Drawing.Color.
''' </summary>
Friend Delegate Sub SetUpdateEZRainColor(ByVal button As Object, ByVal color As System.Drawing.Color)
Friend Delegate Sub SetUpdateEZIOFirmware(ByVal [text] As String)
Friend Delegate Sub SetUpdateEZRainFirmware(ByVal [text] As String)

Friend Delegate Sub SetOutTimer(ByVal value As Short)

Friend Delegate Sub SetOutput(ByVal value As Short)

Friend Delegate Sub SetIOCoupling(ByVal value As Short)

Friend Delegate Sub SetUpdateHLInputAlarm(ByVal value As Integer)
Friend Delegate Sub SetUpdateLHInputAlarm(ByVal value As Integer)
Friend Delegate Sub SetUpdateALGBehavior(ByVal value As Short, ByVal algelement As Short)
Friend Delegate Sub SetInput(ByVal value As Short)

Friend Delegate Sub SetSensor(ByVal value As Short)

Friend Delegate Sub SetConfigurationPort(ByVal value As Short)
Friend Delegate Sub SetAD(ByVal value As UShort)
Friend Delegate Sub SetAD1(ByVal value As UShort)
Friend Delegate Sub SetEZIO2X4Setup()

Friend Delegate Sub SetEZIO8SASetup()
Friend Delegate Sub SetEZIO8TSetup()
''' <summary>
''' Sync entries arrive as a String array, while link entries below arrive as a Short array.
''' </summary>
Friend Delegate Sub SetUpdateSyncListBox(ByVal localSyncData() As String)
Friend Delegate Sub SetUpdateLinkListBox(ByVal localLinkData() As Short)
Friend Delegate Sub SetGetHouseCallBack()
Friend Delegate Sub SetAnalogLimits()
Friend Delegate Sub SetOneWireLimits()
End Namespace
