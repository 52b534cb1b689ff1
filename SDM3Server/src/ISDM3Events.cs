namespace SDM3Server {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using Microsoft.Win32;
    using System.Security.Permissions;
    
    
    /// <summary>
    ///ISDM3Events interface exposes the event methods raised by the INSTEON server.
    ///</summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("53A47403-BF3B-4EEF-9D74-4AC08C62215D")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ISDM3Events {
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(201)]
        void OnText([In] [MarshalAs(UnmanagedType.BStr)] string Text);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(202)]
        void OnEvent([In] short eventID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(203)]
        void OnINSTEON([In] short eventID, [In] [MarshalAs(UnmanagedType.BStr)] string fromID, [In] [MarshalAs(UnmanagedType.BStr)] string toID, [In] short flags, [In] short cmd1, [In] short cmd2, [In] [MarshalAs(UnmanagedType.BStr)] string extendedData);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(204)]
        void OnX10([In] bool isAddress, [In] [MarshalAs(UnmanagedType.BStr)] string x10data);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(210)]
        void OnLinkingStatusChange([In] bool linkActive, [In] bool isSourceAutomatic);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(211)]
        void OnX10Address([In] [MarshalAs(UnmanagedType.BStr)] string x10text);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(212)]
        void OnX10Command([In] [MarshalAs(UnmanagedType.BStr)] string x10text);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(213)]
        void OnAddedID([In] [MarshalAs(UnmanagedType.BStr)] string deviceID, [In] bool deviceIsResponder, [In] short groupID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(214)]
        void OnUSBArrival([In] int vendorID, [In] int productID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(215)]
        void OnUSBUnplugged([In] int vendorID, [In] int productID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(216)]
        void OnProgressStart([In] short length, ref bool Result);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(217)]
        void OnProgress([In] short percent, [In] short count, [In] short length, ref bool Result);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(218)]
        void OnProgressEnd([In] bool worked);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(219)]
        void OnAlarmEvent();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(220)]
        void OnMidnightEvent();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(221)]
        void On2AMEvent();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(222)]
        void OnButtonTapEvent([In] short buttonID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(223)]
        void OnButtonHoldEvent([In] short buttonID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(224)]
        void OnButtonReleaseEvent([In] short buttonID, [In] short timeOrTaps);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(225)]
        void OnX10Extended([In] [MarshalAs(UnmanagedType.BStr)] string x10data);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(226)]
        void OnTickEvent();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(227)]
        void OnDaughtercardEvent([In] bool closed);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(205)]
        void OnMyINSTEONMessage([In] [MarshalAs(UnmanagedType.BStr)] string fromID, [In] short flags, [In] short cmd1, [In] short cmd2, [In] [MarshalAs(UnmanagedType.BStr)] string extendedData);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(206)]
        void OnOtherINSTEONMessage([In] [MarshalAs(UnmanagedType.BStr)] string fromID, [In] [MarshalAs(UnmanagedType.BStr)] string toID, [In] short flags, [In] short cmd1, [In] short cmd2, [In] [MarshalAs(UnmanagedType.BStr)] string extendedData);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(207)]
        void OnINSTEONPacket([In] [MarshalAs(UnmanagedType.BStr)] string fromID, [In] [MarshalAs(UnmanagedType.BStr)] string toID, [In] short flags, [In] short cmd1, [In] short cmd2, [In] [MarshalAs(UnmanagedType.BStr)] string extendedData);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(208)]
        void OnACKINSTEON([In] [MarshalAs(UnmanagedType.BStr)] string fromID, [In] short flags, [In] short cmd1, [In] short cmd2, [In] [MarshalAs(UnmanagedType.BStr)] string extendedData);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(209)]
        void OnNAKINSTEON([In] [MarshalAs(UnmanagedType.BStr)] string fromID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(229)]
        void OnLinkINSTEON([In] [MarshalAs(UnmanagedType.BStr)] string fromID, [In] [MarshalAs(UnmanagedType.BStr)] string toID, [In] short flags, [In] short cmd1, [In] short cmd2, [In] [MarshalAs(UnmanagedType.BStr)] string extendedData);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(228)]
        void OnSALADText([In] [MarshalAs(UnmanagedType.BStr)] string Text);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(230)]
        void OnTimerFired([In] int timerGroupID, [In] int timerEventID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(231)]
        void OnEnumeratedLink([In] short recordType, [In] [MarshalAs(UnmanagedType.BStr)] string deviceID, [In] short recordNumber, [In] [MarshalAs(UnmanagedType.BStr)] string dbDeviceID, [In] short linkType, [In] short groupID, [In] short cmd1, [In] short cmd2, [In] short data, [In] int Address, [In] int nextAddress, [In] [MarshalAs(UnmanagedType.BStr)] string recordData, ref bool Result);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(232)]
        void OnGotRemoteRecord([In] [MarshalAs(UnmanagedType.BStr)] string deviceID, [In] short recordPosition, [In] [MarshalAs(UnmanagedType.BStr)] string dbDeviceID, [In] bool dbDeviceIDIsResponder, [In] short dbGroupID, [In] short dbFlags, [In] short dbOnLevel, [In] short dbRampRate, [In] short dbData);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(233)]
        void OnSALADDebug([In] int Address, [In] [MarshalAs(UnmanagedType.BStr)] string mapline);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(234)]
        void OnDMIsReadyChange([In] bool DMisReady);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(235)]
        void OnProgressError([In] short percent, [In] short count, [In] short length, ref bool Result);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(236)]
        void OnSetupLink([In] [MarshalAs(UnmanagedType.BStr)] string deviceID, [In] bool deviceIDisResponder, [In] short groupID, [In] [MarshalAs(UnmanagedType.BStr)] string sourceDeviceID, [In] short presetDim, [In] short rampRate, [In] short dataByte, [In] bool completed, [In] short status);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(237)]
        void OnEnumeratedDevice([In] short recordType, [In] [MarshalAs(UnmanagedType.BStr)] string deviceID, [In] short delta, [In] short onlevel, [In] [MarshalAs(UnmanagedType.BStr)] string typeinfo, [In] short hop, [In] short deviceFamily, ref bool Result);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(238)]
        void OnEnumeratedDeviceExtra([In] [MarshalAs(UnmanagedType.BStr)] string deviceID, [In] short infoType, [In] short Address, [In] [MarshalAs(UnmanagedType.BStr)] string data);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(239)]
        void OnConnectedAndReady();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(240)]
        void OnBytesSaved([In] [MarshalAs(UnmanagedType.BStr)] string toID, [In] int Address, [In] [MarshalAs(UnmanagedType.BStr)] string hexdata);
    }
    
    /// <summary>
    ///OnProgressError is received when an error occurs during the link enumeration or synchronization procedure that prevents trying to continue the process.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnProgressErrorEventHandler(short percent, short count, short length, out bool Result);
    
    /// <summary>
    ///OnProgress is received periodically during link changing or enumeration operations to show progress information.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnProgressEventHandler(short percent, short count, short length, out bool Result);
    
    /// <summary>
    ///OnProgressStart is received at the commencement of an enumeration report operation
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnProgressStartEventHandler(short length, out bool Result);
    
    /// <summary>
    ///Received when an event occurs.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnEventEventHandler(short eventID);
    
    /// <summary>
    ///OnLinkingStatusChange event is received when linking to the device is finished or not.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnLinkingStatusChangeEventHandler(bool linkActive, bool isSourceAutomatic);
    
    /// <summary>
    ///OnProgressEnd is received when a link changing or enumeration operation ends, telling whether it worked.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnProgressEndEventHandler(bool worked);
    
    /// <summary>
    ///OnAlarmEvent is received when the alarm in the host PC is set to ring.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnAlarmEventEventHandler();
    
    /// <summary>
    ///OnMidnightEvent is received at midnight.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnMidnightEventEventHandler();
    
    /// <summary>
    ///On2AMEvent is received at 2:00 AM.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_On2AMEventEventHandler();
    
    /// <summary>
    ///OnButtonTap is received when a button is tapped.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnButtonTapEventEventHandler(short buttonID);
    
    /// <summary>
    ///OnButtonHold is received when a button is pressed and held.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnButtonHoldEventEventHandler(short buttonID);
    
    /// <summary>
    ///OnButtonRelease is received when a button is released.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnButtonReleaseEventEventHandler(short buttonID, short timeOrTaps);
    
    /// <summary>
    ///OnDaughtercardEvent is received when the daughtercard switch is closed or opened.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnDaughtercardEventEventHandler(bool closed);
    
    /// <summary>
    ///OnConnectedAndReady is received when the server is connected and ready.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnConnectedAndReadyEventHandler();
    
    /// <summary>
    ///OnDMIsReadyChange is issued when server is connected to modem and ready. This is issued repeatedly for some time after calling the Connect() method until the status becomes true.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnDMIsReadyChangeEventHandler(bool DMisReady);
    
    /// <summary>
    ///OnText is received from the server as event 201.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnTextEventHandler(string Text);
    
    /// <summary>
    ///OnINSTEON is received from the server as event 203.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnINSTEONEventHandler(short eventID, string fromID, string toID, short flags, short cmd1, short cmd2, string extendedData);
    
    /// <summary>
    ///OnX10 is received from the server as event 204.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnX10EventHandler(bool isAddress, string x10data);
    
    /// <summary>
    ///OnX10Address is received from the server as event 211.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnX10AddressEventHandler(string x10text);
    
    /// <summary>
    ///OnX10Command is received from the server as event 212.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnX10CommandEventHandler(string x10text);
    
    /// <summary>
    ///OnAddedID is received from the server as event 213.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnAddedIDEventHandler(string deviceID, bool deviceIsResponder, short groupID);
    
    /// <summary>
    ///OnUSBArrival is received from the server as event 214.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnUSBArrivalEventHandler(int vendorID, int productID);
    
    /// <summary>
    ///OnUSBUnplugged is received from the server as event 215.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnUSBUnpluggedEventHandler(int vendorID, int productID);
    
    /// <summary>
    ///OnX10Extended is received from the server as event 225.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnX10ExtendedEventHandler(string x10data);
    
    /// <summary>
    ///OnTickEvent is received from the server as event 226.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnTickEventEventHandler();
    
    /// <summary>
    ///OnMyINSTEONMessage is received from the server as event 205.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnMyINSTEONMessageEventHandler(string fromID, short flags, short cmd1, short cmd2, string extendedData);
    
    /// <summary>
    ///OnOtherINSTEONMessage is received from the server as event 206.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnOtherINSTEONMessageEventHandler(string fromID, string toID, short flags, short cmd1, short cmd2, string extendedData);
    
    /// <summary>
    ///OnINSTEONPacket is received from the server as event 207.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnINSTEONPacketEventHandler(string fromID, string toID, short flags, short cmd1, short cmd2, string extendedData);
    
    /// <summary>
    ///OnACKINSTEON is received from the server as event 208.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnACKINSTEONEventHandler(string fromID, short flags, short cmd1, short cmd2, string extendedData);
    
    /// <summary>
    ///OnNAKINSTEON is received from the server as event 209.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnNAKINSTEONEventHandler(string fromID);
    
    /// <summary>
    ///OnLinkINSTEON is received from the server as event 229.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnLinkINSTEONEventHandler(string fromID, string toID, short flags, short cmd1, short cmd2, string extendedData);
    
    /// <summary>
    ///OnSALADText is received from the server as event 228.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnSALADTextEventHandler(string Text);
    
    /// <summary>
    ///OnTimerFired is received from the server as event 230.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnTimerFiredEventHandler(int timerGroupID, int timerEventID);
    
    /// <summary>
    ///OnEnumeratedLink is received from the server as event 231.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnEnumeratedLinkEventHandler(short recordType, string deviceID, short recordNumber, string dbDeviceID, short linkType, short groupID, short cmd1, short cmd2, short data, int Address, int nextAddress, string recordData, out bool Result);
    
    /// <summary>
    ///OnGotRemoteRecord is received from the server as event 232.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnGotRemoteRecordEventHandler(string deviceID, short recordPosition, string dbDeviceID, bool dbDeviceIDIsResponder, short dbGroupID, short dbFlags, short dbOnLevel, short dbRampRate, short dbData);
    
    /// <summary>
    ///OnSALADDebug is received from the server as event 233.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnSALADDebugEventHandler(int Address, string mapline);
    
    /// <summary>
    ///OnSetupLink is received from the server as event 236.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnSetupLinkEventHandler(string deviceID, bool deviceIDisResponder, short groupID, string sourceDeviceID, short presetDim, short rampRate, short dataByte, bool completed, short status);
    
    /// <summary>
    ///OnEnumeratedDevice is received from the server as event 237.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnEnumeratedDeviceEventHandler(short recordType, string deviceID, short delta, short onlevel, string typeinfo, short hop, short deviceFamily, out bool Result);
    
    /// <summary>
    ///OnEnumeratedDeviceExtra is received from the server as event 238.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnEnumeratedDeviceExtraEventHandler(string deviceID, short infoType, short Address, string data);
    
    /// <summary>
    ///OnBytesSaved is received from the server as event 240.
    ///</summary>
    [ComVisible(false)]
    public delegate void ISDM3Events_OnBytesSavedEventHandler(string toID, int Address, string hexdata);
    
    /// <summary>
    ///ISDM3Events_Event holds the server's events that a .NET client subscribes to; the runtime
    ///passes each subscription to ISDM3Events_EventProvider, which advises a sink on the server.
    ///</summary>
    [ComEventInterface(typeof(ISDM3Events), typeof(ISDM3Events_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface ISDM3Events_Event {
        
        event ISDM3Events_OnTextEventHandler OnText;
        
        event ISDM3Events_OnINSTEONEventHandler OnINSTEON;
    }
}
