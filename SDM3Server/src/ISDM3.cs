/*
 * Declares the managed view of a COM automation server, so .NET code can call it through the
 * runtime's COM interop layer. ISDM3 is a ComImport interface with a fixed GUID and the dual and
 * dispatchable flags. Its declaration order gives the early-bound vtable slots, and its DispIds
 * give the late-bound dispatch IDs, so both must match the server exactly. On each call, strings
 * cross as BSTRs and bools as VARIANT_BOOLs. A failing HRESULT comes back as a thrown exception
 * rather than as a return value. SDM3 adds the server's .NET events from ISDM3Events_Event to
 * repeated copies of two calls, SendText and SendINSTEON, with the same DispIds and defaults as in
 * ISDM3.
 */
namespace SDM3Server
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Security;
    
    
    /// <summary>
    /// ISDM3
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("53A47403-974B-4AC4-B005-F7C2B7466842")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ISDM3
    {
        
        /// <summary>
        /// This is the first member, and the interface has the default dual layout, so it takes the
        /// first slot after the seven IUnknown and IDispatch slots. Inserting or reordering members
        /// above any method shifts that method's slot and breaks early-bound calls. The text goes
        /// across as a BSTR, and the VARIANT_BOOL result comes back as a .NET bool.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(203)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendText([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Text);
        
        /// <summary>
        /// The int result has no MarshalAs, so it takes the default 32-bit I4. Here level is an
        /// int, whereas SetOnLevelText takes the same argument as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(204)]
        int SetOnLevel([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ID, [System.Runtime.InteropServices.InAttribute()] int level);
        
        /// <summary>
        /// This is the text form of SetOnLevel: the ID, the level and the result are all BSTRs. No
        /// numeric check of level happens on this side of the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(205)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string SetOnLevelText([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string level);
        
        /// <summary>
        /// Data goes in and comes out as a .NET string, so any byte values carried this way travel
        /// as BSTR characters.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(206)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string SendPLC([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string data);
        
        /// <summary>
        /// The result is void, so the caller sees failure only as an exception raised from a
        /// failing HRESULT. The metadata defaults are deviceIDisResponder true, groupID 1, and
        /// cmd1, cmd2 and data 0. So the defaults spell out AddRecord(id, true, 1, 0, 0, 0). The
        /// numeric parameters are signed shorts, so values above 32767 cannot be passed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(208)]
        void AddRecord([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(true)] bool deviceIDisResponder, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(1)))] short groupID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(0)))] short cmd1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(0)))] short cmd2, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(0)))] short data);
        
        /// <summary>
        /// The recorded defaults are cmd2 255, an empty extendedData string and hops -1. SDM3
        /// repeats this exact signature under DispId 209, so a change here has to be made there
        /// too.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(209)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendINSTEON([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string toID, [System.Runtime.InteropServices.InAttribute()] short cmd1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(255)))] short cmd2, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string extendedData, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(-1)))] short hops);
        
        /// <summary>
        /// Takes X10 input in text form; X10TextToBin and X10BinToText convert between text and
        /// binary forms when needed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(210)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendX10([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string x10text);
        
        /// <summary>
        /// Only groupID is required. The defaults are cmd1 17, cmd2 0, an empty extendedData and
        /// hops -1, the same tail as SendINSTEON except for the command bytes.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(211)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendGroupBroadcast([System.Runtime.InteropServices.InAttribute()] short groupID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(17)))] short cmd1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(0)))] short cmd2, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string extendedData, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(-1)))] short hops);
        
        /// <summary>
        /// A device ID goes in and a BSTR comes out, matching the text form that SetOnLevelText
        /// returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(212)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetOnLevelText([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string toID);
        
        /// <summary>
        /// Unlike SendINSTEONRaw (DispId 250), which returns only a VARIANT_BOOL, this returns a
        /// BSTR. Both take the same data string and the same hops default of -1.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(213)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string SendReceiveINSTEONRaw([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string data, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(-1)))] short hops);
        
        /// <summary>
        /// eventID is a short, the same type as the eventID that the server's OnEvent callback
        /// carries.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(215)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendEvent([System.Runtime.InteropServices.InAttribute()] short eventID);
        
        /// <summary>
        /// Address is a 32-bit int, while data is a BSTR. The deviceID default is an empty string,
        /// recorded in metadata for callers that honor it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(216)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SetImage([System.Runtime.InteropServices.InAttribute()] int Address, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string data, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID);
        
        /// <summary>
        /// length is a short, so a single call can ask for at most 32767 in this signature.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(217)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetImage([System.Runtime.InteropServices.InAttribute()] int Address, [System.Runtime.InteropServices.InAttribute()] short length, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID);
        
        /// <summary>
        /// isSet defaults to true. ClearBit takes the same Address and bit without this flag.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(218)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SetBit([System.Runtime.InteropServices.InAttribute()] int Address, [System.Runtime.InteropServices.InAttribute()] short bit, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(true)] bool isSet);
        
        /// <summary>
        /// Shares SetBit's first two parameters. Address is an int and bit is a short.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(219)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool ClearBit([System.Runtime.InteropServices.InAttribute()] int Address, [System.Runtime.InteropServices.InAttribute()] short bit);
        
        /// <summary>
        /// Takes no arguments. The VARIANT_BOOL result is the only outcome returned in the
        /// signature, apart from an exception on a failing HRESULT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(220)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool DownloadCoreApp();
        
        /// <summary>
        /// The url crosses as a BSTR. VerifySALADFile has the same shape, with the same parameter
        /// and the same result type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(221)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool DownloadSALADFile([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string url);
        
        /// <summary>
        /// Takes no arguments, like DownloadCoreApp, and returns a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(222)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool VerifyCoreApp();
        
        [System.Runtime.InteropServices.DispIdAttribute(223)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool VerifySALADFile([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string url);
        
        /// <summary>
        /// Its first three parameters and their defaults (true, 1) match AddRecord. Unlike
        /// AddRecord, it returns a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(224)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool RemoveRecord([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(true)] bool deviceIDisResponder, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(1)))] short groupID);
        
        /// <summary>
        /// recno is a signed short, so record numbers above 32767 cannot be requested through this
        /// signature.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(225)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetRemoteRecord([System.Runtime.InteropServices.InAttribute()] short recno);
        
        /// <summary>
        /// Returns nothing in its signature. The server's event interface has an OnEnumeratedLink
        /// callback whose parameters describe one link record and end with a ref Result flag.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(226)]
        void EnumerateLinks([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID);
        
        /// <summary>
        /// Its DispId of 207 is out of numeric order among 226 and 227. Only the declaration order
        /// sets its vtable slot, so its place in the list has to stay where the server expects it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(207)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool IsResponding();
        
        /// <summary>
        /// Takes no arguments and returns a BSTR, as do the next two members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(227)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetMyID();
        
        [System.Runtime.InteropServices.DispIdAttribute(228)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetFirmwareVersion();
        
        [System.Runtime.InteropServices.DispIdAttribute(229)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Get0248();
        
        /// <summary>
        /// Takes no arguments and returns void, so only an exception can signal failure; the same
        /// holds for the other argument-less void calls that follow.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(230)]
        void GetRemoteGroupRecord();
        
        [System.Runtime.InteropServices.DispIdAttribute(231)]
        void SetRemoteGroupRecord();
        
        /// <summary>
        /// The short result has no MarshalAs, so it takes the default I2.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(232)]
        short GetPresetDim([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID, [System.Runtime.InteropServices.InAttribute()] short groupID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sourceID);
        
        /// <summary>
        /// Takes no arguments and returns nothing, like GetRampRate and SetRampRate after it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(233)]
        void SetPresetDim();
        
        [System.Runtime.InteropServices.DispIdAttribute(234)]
        void GetRampRate();
        
        [System.Runtime.InteropServices.DispIdAttribute(235)]
        void SetRampRate();
        
        /// <summary>
        /// All seven parameters are required, since none has a default. The server's OnSetupLink
        /// event carries the same seven values, followed by completed and status.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(236)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SetupLink([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)] bool deviceIDisResponder, [System.Runtime.InteropServices.InAttribute()] short groupID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sourceDeviceID, [System.Runtime.InteropServices.InAttribute()] short presetDim, [System.Runtime.InteropServices.InAttribute()] short rampRate, [System.Runtime.InteropServices.InAttribute()] short dataByte);
        
        /// <summary>
        /// factoryReset is marked VariantBool explicitly. That matches the COM default for bool
        /// that the unmarked bool parameters in this interface get.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(242)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendHardReset([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)] bool factoryReset);
        
        /// <summary>
        /// downloadToUnit has no MarshalAs, so it takes the COM default VARIANT_BOOL. state and
        /// city cross as BSTRs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(243)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SetStateCity([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string state, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string city, [System.Runtime.InteropServices.InAttribute()] bool downloadToUnit);
        
        /// <summary>
        /// Both coordinates cross as 8-byte R8 doubles. downloadToUnit works as in SetStateCity.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(244)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SetLatLong([System.Runtime.InteropServices.InAttribute()] double latitude, [System.Runtime.InteropServices.InAttribute()] double longitude, [System.Runtime.InteropServices.InAttribute()] bool downloadToUnit);
        
        /// <summary>
        /// Address here is a 32-bit int with a default of -1, unlike the short defaults elsewhere.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(245)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool DownloadSunTable([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(-1)] int Address);
        
        /// <summary>
        /// Takes the same data string and hops default as SendReceiveINSTEONRaw, but gives back
        /// only a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(250)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendINSTEONRaw([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string data, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(-1)))] short hops);
        
        /// <summary>
        /// Same shape as SendPLC: a string in and a string out.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(252)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string SendPLCHex([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string data);
        
        /// <summary>
        /// Both sides are BSTRs, so the binary side is also a .NET string. Each conversion is a
        /// full COM round trip to the server.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(253)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string BinToHexStr([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string data);
        
        /// <summary>
        /// By signature this is the inverse pair of BinToHexStr, again with BSTRs on both sides.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(254)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string HexStrToBin([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string data);
        
        /// <summary>
        /// Takes findFlags, a device ID and a group. The GetFoundRecord getters that follow take no
        /// arguments, so the record they report can only be one the server keeps from an earlier
        /// find call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(255)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool FindRecord([System.Runtime.InteropServices.InAttribute()] short findFlags, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID, [System.Runtime.InteropServices.InAttribute()] short groupID);
        
        /// <summary>
        /// Takes a device ID and a group, without the findFlags that FindRecord adds.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(256)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool FindRecordResponderByIDGroup([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID, [System.Runtime.InteropServices.InAttribute()] short groupID);
        
        /// <summary>
        /// Takes no arguments, so it can only continue from search state the server already holds.
        /// Call it after FindRecord or FindRecordResponderByIDGroup.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(257)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool FindNextRecord();
        
        /// <summary>
        /// Returns the found record as one BSTR. The getters below return its fields separately.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(258)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetFoundRecord();
        
        [System.Runtime.InteropServices.DispIdAttribute(259)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetFoundRecordID();
        
        /// <summary>
        /// The explicit I2 matches the default for short. Each field getter in this group returns a
        /// 16-bit signed value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(260)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I2)]
        short GetFoundRecordGroupID();
        
        [System.Runtime.InteropServices.DispIdAttribute(261)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I2)]
        short GetFoundRecordCmd1();
        
        [System.Runtime.InteropServices.DispIdAttribute(262)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I2)]
        short GetFoundRecordCmd2();
        
        [System.Runtime.InteropServices.DispIdAttribute(263)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I2)]
        short GetFoundRecordData();
        
        [System.Runtime.InteropServices.DispIdAttribute(264)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I2)]
        short GetFoundRecordFlags();
        
        /// <summary>
        /// Text goes in and a BSTR comes back. X10BinToText takes that form back to text.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(269)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string X10TextToBin([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string x10text);
        
        [System.Runtime.InteropServices.DispIdAttribute(270)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string X10BinToText([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string X10Bin);
        
        /// <summary>
        /// All three keys are signed shorts.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(271)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetModelString([System.Runtime.InteropServices.InAttribute()] short ID, [System.Runtime.InteropServices.InAttribute()] short deviceType, [System.Runtime.InteropServices.InAttribute()] short deviceSubtype);
        
        /// <summary>
        /// Takes a device ID instead of the three numeric keys that GetModelString needs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(272)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetModelStringForDevice([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID);
        
        /// <summary>
        /// Address here is a BSTR, unlike the int Address of the memory calls. All five strings are
        /// required.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(275)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool zipAndMailLogsTo([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Address, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string name, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string subject, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string body, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string otherfiles);
        
        /// <summary>
        /// Has the same five-string shape as zipAndMailLogsTo, with files in place of otherfiles.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(276)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool zipAndMailTo([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Address, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string name, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string subject, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string body, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string files);
        
        [System.Runtime.InteropServices.DispIdAttribute(278)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool Ping([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID);
        
        /// <summary>
        /// The I4 result has the same type as the deviceType parameter of GetDeviceFamilyFromType
        /// and the GetDeviceParm calls, so it can be passed straight into them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(279)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)]
        int GetDeviceTypeForDevice([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string deviceID);
        
        /// <summary>
        /// Its I4 result has the same type as the deviceFamily parameter of GetDeviceFamilyName.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(280)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)]
        int GetDeviceFamilyFromType([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)] int deviceType);
        
        [System.Runtime.InteropServices.DispIdAttribute(281)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetDeviceFamilyName([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)] int deviceFamily);
        
        /// <summary>
        /// The GetDeviceParm calls, from here through GetDeviceParmNameValueListFromType, share one
        /// key: an I4 deviceType plus a short position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(282)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetDeviceParmNameFromType([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)] int deviceType, [System.Runtime.InteropServices.InAttribute()] short position);
        
        [System.Runtime.InteropServices.DispIdAttribute(283)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetDeviceParmNameListFromType([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)] int deviceType, [System.Runtime.InteropServices.InAttribute()] short position);
        
        /// <summary>
        /// The minimum and maximum come back as signed I2 shorts. GetDeviceParmMaxFromType has the
        /// same key and the same result type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(284)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I2)]
        short GetDeviceParmMinFromType([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)] int deviceType, [System.Runtime.InteropServices.InAttribute()] short position);
        
        [System.Runtime.InteropServices.DispIdAttribute(285)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I2)]
        short GetDeviceParmMaxFromType([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)] int deviceType, [System.Runtime.InteropServices.InAttribute()] short position);
        
        [System.Runtime.InteropServices.DispIdAttribute(286)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetDeviceParmValueListFromType([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)] int deviceType, [System.Runtime.InteropServices.InAttribute()] short position);
        
        [System.Runtime.InteropServices.DispIdAttribute(287)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetDeviceParmNameValueListFromType([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)] int deviceType, [System.Runtime.InteropServices.InAttribute()] short position);
        
        /// <summary>
        /// DateTime crosses COM as an OLE Automation DATE, which holds no time zone, so the
        /// returned value does not keep the caller's DateTime.Kind.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(288)]
        System.DateTime GetSunrise([System.Runtime.InteropServices.InAttribute()] System.DateTime day);
        
        /// <summary>
        /// Marshals the same way as GetSunrise, with the same loss of DateTime.Kind.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(289)]
        System.DateTime GetSunset([System.Runtime.InteropServices.InAttribute()] System.DateTime day);
        
        /// <summary>
        /// Returns a BSTR. Despite its name, it is unrelated to System.Diagnostics.Process.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(290)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCurrentProcess();
    }
    
    /// <summary>
    /// The server object as the program holds it: its events and the calls the program makes.
    /// </summary>
    public interface SDM3 : ISDM3Events_Event
    {
        
        /// <summary>
        /// This copy of ISDM3.SendText uses the same DispId (203) and the same marshaling, so the
        /// two declarations stay in step.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(203)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendText([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Text);
        
        /// <summary>
        /// This copy of ISDM3.SendINSTEON uses the same DispId (209) and the same defaults: cmd2
        /// 255, an empty extendedData and hops -1.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(209)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.VariantBool)]
        bool SendINSTEON([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string toID, [System.Runtime.InteropServices.InAttribute()] short cmd1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(255)))] short cmd2, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string extendedData, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(-1)))] short hops);
    }
}
