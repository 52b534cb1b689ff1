/*
 * Receives event callbacks through the ISDM3Events interface and relays each one to a public
 * delegate field of matching name, so managed code subscribes to an event by assigning that field.
 * Every method follows one pattern: if its delegate field is non-null it invokes it with the same
 * arguments in the same order, otherwise the call returns without doing anything. Methods that
 * take a ref bool hand it to their delegate as out, so a handler's assignment flows back to
 * whoever raised the event, while a call with no handler leaves the caller's value as it was. The
 * internal constructor clears every delegate and the cookie, and the public fields are then set by
 * code outside this class. Warnings CS0108 and CS0114, about members hiding inherited members
 * without new or override, are turned off for the whole file.
 */
#pragma warning disable 108, 114

namespace SDM3Server
{
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// FHidden marks the type as hidden in an exported type library, and ClassInterfaceType.None
    /// stops COM interop from generating a class interface, so COM clients reach this object only
    /// through the ISDM3Events interface it implements.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class ISDM3Events_SinkHelper : ISDM3Events
    {
        
        /// <summary>
        /// Each m_On...Delegate field backs the ISDM3Events method of the same name, and a null
        /// field means no one listens to that event. Because the fields hold delegates, several
        /// handlers can be combined into one field with +=, and all of them then run in order,
        /// synchronously, on each call.
        /// </summary>
        public ISDM3Events_OnSALADDebugEventHandler m_OnSALADDebugDelegate;
        
        public ISDM3Events_OnDMIsReadyChangeEventHandler m_OnDMIsReadyChangeDelegate;
        
        /// <summary>
        /// The delegate receives the fourth argument of OnProgressError as out, so any handler
        /// stored here must assign it, and that assignment is what the caller gets back through its
        /// ref bool.
        /// </summary>
        public ISDM3Events_OnProgressErrorEventHandler m_OnProgressErrorDelegate;
        
        public ISDM3Events_OnSetupLinkEventHandler m_OnSetupLinkDelegate;
        
        /// <summary>
        /// Like the progress handlers, this delegate takes its last argument as out and its value
        /// is returned to the caller of OnEnumeratedDevice.
        /// </summary>
        public ISDM3Events_OnEnumeratedDeviceEventHandler m_OnEnumeratedDeviceDelegate;
        
        public ISDM3Events_OnEnumeratedDeviceExtraEventHandler m_OnEnumeratedDeviceExtraDelegate;
        
        public ISDM3Events_OnConnectedAndReadyEventHandler m_OnConnectedAndReadyDelegate;
        
        public ISDM3Events_OnBytesSavedEventHandler m_OnBytesSavedDelegate;
        
        public ISDM3Events_OnTextEventHandler m_OnTextDelegate;
        
        public ISDM3Events_OnEventEventHandler m_OnEventDelegate;
        
        public ISDM3Events_OnINSTEONEventHandler m_OnINSTEONDelegate;
        
        public ISDM3Events_OnX10EventHandler m_OnX10Delegate;
        
        public ISDM3Events_OnLinkingStatusChangeEventHandler m_OnLinkingStatusChangeDelegate;
        
        public ISDM3Events_OnX10AddressEventHandler m_OnX10AddressDelegate;
        
        public ISDM3Events_OnX10CommandEventHandler m_OnX10CommandDelegate;
        
        public ISDM3Events_OnAddedIDEventHandler m_OnAddedIDDelegate;
        
        public ISDM3Events_OnUSBArrivalEventHandler m_OnUSBArrivalDelegate;
        
        public ISDM3Events_OnUSBUnpluggedEventHandler m_OnUSBUnpluggedDelegate;
        
        public ISDM3Events_OnProgressStartEventHandler m_OnProgressStartDelegate;
        
        /// <summary>
        /// The start, progress and end handlers below serve three separate methods; the first two
        /// hand a bool back to the caller, while OnProgressEnd only passes a bool in.
        /// </summary>
        public ISDM3Events_OnProgressEventHandler m_OnProgressDelegate;
        
        public ISDM3Events_OnProgressEndEventHandler m_OnProgressEndDelegate;
        
        public ISDM3Events_OnAlarmEventEventHandler m_OnAlarmEventDelegate;
        
        public ISDM3Events_OnMidnightEventEventHandler m_OnMidnightEventDelegate;
        
        public ISDM3Events_On2AMEventEventHandler m_On2AMEventDelegate;
        
        public ISDM3Events_OnButtonTapEventEventHandler m_OnButtonTapEventDelegate;
        
        public ISDM3Events_OnButtonHoldEventEventHandler m_OnButtonHoldEventDelegate;
        
        public ISDM3Events_OnButtonReleaseEventEventHandler m_OnButtonReleaseEventDelegate;
        
        public ISDM3Events_OnX10ExtendedEventHandler m_OnX10ExtendedDelegate;
        
        public ISDM3Events_OnTickEventEventHandler m_OnTickEventDelegate;
        
        public ISDM3Events_OnDaughtercardEventEventHandler m_OnDaughtercardEventDelegate;
        
        public ISDM3Events_OnMyINSTEONMessageEventHandler m_OnMyINSTEONMessageDelegate;
        
        public ISDM3Events_OnOtherINSTEONMessageEventHandler m_OnOtherINSTEONMessageDelegate;
        
        public ISDM3Events_OnINSTEONPacketEventHandler m_OnINSTEONPacketDelegate;
        
        public ISDM3Events_OnACKINSTEONEventHandler m_OnACKINSTEONDelegate;
        
        public ISDM3Events_OnNAKINSTEONEventHandler m_OnNAKINSTEONDelegate;
        
        public ISDM3Events_OnLinkINSTEONEventHandler m_OnLinkINSTEONDelegate;
        
        public ISDM3Events_OnSALADTextEventHandler m_OnSALADTextDelegate;
        
        public ISDM3Events_OnTimerFiredEventHandler m_OnTimerFiredDelegate;
        
        /// <summary>
        /// This delegate takes thirteen parameters, the last one out, mirroring OnEnumeratedLink
        /// exactly.
        /// </summary>
        public ISDM3Events_OnEnumeratedLinkEventHandler m_OnEnumeratedLinkDelegate;
        
        public ISDM3Events_OnGotRemoteRecordEventHandler m_OnGotRemoteRecordDelegate;
        
        /// <summary>
        /// Set to 0 by the constructor; because it is public, code outside this class reads and
        /// assigns it, and no method here touches it.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Both values pass through unchanged, and any exception a handler throws is not caught
        /// here, so it leaves this method and reaches whatever raised the event.
        /// </summary>
        public void OnSALADDebug(int a, string b)
        {
            if ((this.m_OnSALADDebugDelegate != null))
            {
                this.m_OnSALADDebugDelegate(a, b);
                return;
            }
        }
        
        public void OnDMIsReadyChange(bool a)
        {
            if ((this.m_OnDMIsReadyChangeDelegate != null))
            {
                this.m_OnDMIsReadyChangeDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// With no handler, d keeps the value the caller passed in. With a handler, d is passed as
        /// out, so the handler's assignment replaces it, and when several handlers are combined
        /// each one assigns d in turn and the last one's value is what the caller sees. Example:
        /// the caller passes d = false and the only handler sets d = true, so the caller reads true
        /// afterwards.
        /// </summary>
        public void OnProgressError(short a, short b, short c, ref bool d)
        {
            if ((this.m_OnProgressErrorDelegate != null))
            {
                this.m_OnProgressErrorDelegate(a, b, c, out d);
                return;
            }
        }
        
        /// <summary>
        /// All nine arguments go straight through in order; none is checked, so a null string
        /// reaches the handler as null.
        /// </summary>
        public void OnSetupLink(string a, bool b, short c, string d, short e, short f, short g, bool h, short i)
        {
            if ((this.m_OnSetupLinkDelegate != null))
            {
                this.m_OnSetupLinkDelegate(a, b, c, d, e, f, g, h, i);
                return;
            }
        }
        
        /// <summary>
        /// Uses the same ref-to-out handoff as OnProgressError: with no handler, h comes back
        /// exactly as the caller passed it; with handlers, h is whatever the last one assigned.
        /// </summary>
        public void OnEnumeratedDevice(short a, string b, short c, short d, string e, short f, short g, ref bool h)
        {
            if ((this.m_OnEnumeratedDeviceDelegate != null))
            {
                this.m_OnEnumeratedDeviceDelegate(a, b, c, d, e, f, g, out h);
                return;
            }
        }
        
        /// <summary>
        /// Forwards the two strings and two shorts as received, with no conversion or validation.
        /// </summary>
        public void OnEnumeratedDeviceExtra(string a, short b, short c, string d)
        {
            if ((this.m_OnEnumeratedDeviceExtraDelegate != null))
            {
                this.m_OnEnumeratedDeviceExtraDelegate(a, b, c, d);
                return;
            }
        }
        
        /// <summary>
        /// Events with no parameters, such as this one, only signal that something happened; the
        /// handler receives no data.
        /// </summary>
        public void OnConnectedAndReady()
        {
            if ((this.m_OnConnectedAndReadyDelegate != null))
            {
                this.m_OnConnectedAndReadyDelegate();
                return;
            }
        }
        
        /// <summary>
        /// The int is passed through as is, so its range is whatever the caller sends.
        /// </summary>
        public void OnBytesSaved(string a, int b, string c)
        {
            if ((this.m_OnBytesSavedDelegate != null))
            {
                this.m_OnBytesSavedDelegate(a, b, c);
                return;
            }
        }
        
        public void OnText(string a)
        {
            if ((this.m_OnTextDelegate != null))
            {
                this.m_OnTextDelegate(a);
                return;
            }
        }
        
        public void OnEvent(short a)
        {
            if ((this.m_OnEventDelegate != null))
            {
                this.m_OnEventDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Seven values of mixed types are forwarded in the same order the interface declares them,
        /// so the delegate's parameter order must match this signature.
        /// </summary>
        public void OnINSTEON(short a, string b, string c, short d, short e, short f, string g)
        {
            if ((this.m_OnINSTEONDelegate != null))
            {
                this.m_OnINSTEONDelegate(a, b, c, d, e, f, g);
                return;
            }
        }
        
        public void OnX10(bool a, string b)
        {
            if ((this.m_OnX10Delegate != null))
            {
                this.m_OnX10Delegate(a, b);
                return;
            }
        }
        
        /// <summary>
        /// Both bools reach the handler unchanged; this method itself holds no linking state.
        /// </summary>
        public void OnLinkingStatusChange(bool a, bool b)
        {
            if ((this.m_OnLinkingStatusChangeDelegate != null))
            {
                this.m_OnLinkingStatusChangeDelegate(a, b);
                return;
            }
        }
        
        public void OnX10Address(string a)
        {
            if ((this.m_OnX10AddressDelegate != null))
            {
                this.m_OnX10AddressDelegate(a);
                return;
            }
        }
        
        public void OnX10Command(string a)
        {
            if ((this.m_OnX10CommandDelegate != null))
            {
                this.m_OnX10CommandDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// The string, bool and short reach the handler untouched.
        /// </summary>
        public void OnAddedID(string a, bool b, short c)
        {
            if ((this.m_OnAddedIDDelegate != null))
            {
                this.m_OnAddedIDDelegate(a, b, c);
                return;
            }
        }
        
        /// <summary>
        /// Takes the same pair of int parameters as OnUSBUnplugged and forwards them unchanged.
        /// </summary>
        public void OnUSBArrival(int a, int b)
        {
            if ((this.m_OnUSBArrivalDelegate != null))
            {
                this.m_OnUSBArrivalDelegate(a, b);
                return;
            }
        }
        
        public void OnUSBUnplugged(int a, int b)
        {
            if ((this.m_OnUSBUnpluggedDelegate != null))
            {
                this.m_OnUSBUnpluggedDelegate(a, b);
                return;
            }
        }
        
        /// <summary>
        /// Example: the caller passes b = true; with no handler b stays true, and with a handler
        /// that sets b = false the caller gets false back.
        /// </summary>
        public void OnProgressStart(short a, ref bool b)
        {
            if ((this.m_OnProgressStartDelegate != null))
            {
                this.m_OnProgressStartDelegate(a, out b);
                return;
            }
        }
        
        /// <summary>
        /// Same handoff as OnProgressError: the three shorts go in unchanged and d comes back from
        /// the handler, or stays as passed when no handler is set.
        /// </summary>
        public void OnProgress(short a, short b, short c, ref bool d)
        {
            if ((this.m_OnProgressDelegate != null))
            {
                this.m_OnProgressDelegate(a, b, c, out d);
                return;
            }
        }
        
        /// <summary>
        /// Unlike OnProgressStart and OnProgress, this bool is passed by value, so nothing the
        /// handler does with it reaches the caller.
        /// </summary>
        public void OnProgressEnd(bool a)
        {
            if ((this.m_OnProgressEndDelegate != null))
            {
                this.m_OnProgressEndDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// The three timed events that follow all have no parameters and differ only in which
        /// delegate field they invoke.
        /// </summary>
        public void OnAlarmEvent()
        {
            if ((this.m_OnAlarmEventDelegate != null))
            {
                this.m_OnAlarmEventDelegate();
                return;
            }
        }
        
        public void OnMidnightEvent()
        {
            if ((this.m_OnMidnightEventDelegate != null))
            {
                this.m_OnMidnightEventDelegate();
                return;
            }
        }
        
        public void On2AMEvent()
        {
            if ((this.m_On2AMEventDelegate != null))
            {
                this.m_On2AMEventDelegate();
                return;
            }
        }
        
        /// <summary>
        /// Tap and hold each pass a single short, while the release event below passes two.
        /// </summary>
        public void OnButtonTapEvent(short a)
        {
            if ((this.m_OnButtonTapEventDelegate != null))
            {
                this.m_OnButtonTapEventDelegate(a);
                return;
            }
        }
        
        public void OnButtonHoldEvent(short a)
        {
            if ((this.m_OnButtonHoldEventDelegate != null))
            {
                this.m_OnButtonHoldEventDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Both shorts go to the handler in the order received.
        /// </summary>
        public void OnButtonReleaseEvent(short a, short b)
        {
            if ((this.m_OnButtonReleaseEventDelegate != null))
            {
                this.m_OnButtonReleaseEventDelegate(a, b);
                return;
            }
        }
        
        public void OnX10Extended(string a)
        {
            if ((this.m_OnX10ExtendedDelegate != null))
            {
                this.m_OnX10ExtendedDelegate(a);
                return;
            }
        }
        
        public void OnTickEvent()
        {
            if ((this.m_OnTickEventDelegate != null))
            {
                this.m_OnTickEventDelegate();
                return;
            }
        }
        
        /// <summary>
        /// The bool goes to the handler by value.
        /// </summary>
        public void OnDaughtercardEvent(bool a)
        {
            if ((this.m_OnDaughtercardEventDelegate != null))
            {
                this.m_OnDaughtercardEventDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// The five values go through in declaration order; the delegate must take a string, three
        /// shorts and a string in that sequence.
        /// </summary>
        public void OnMyINSTEONMessage(string a, short b, short c, short d, string e)
        {
            if ((this.m_OnMyINSTEONMessageDelegate != null))
            {
                this.m_OnMyINSTEONMessageDelegate(a, b, c, d, e);
                return;
            }
        }
        
        /// <summary>
        /// This method and the two that follow it share the shape string, string, three shorts,
        /// string, and each invokes only its own delegate field.
        /// </summary>
        public void OnOtherINSTEONMessage(string a, string b, short c, short d, short e, string f)
        {
            if ((this.m_OnOtherINSTEONMessageDelegate != null))
            {
                this.m_OnOtherINSTEONMessageDelegate(a, b, c, d, e, f);
                return;
            }
        }
        
        public void OnINSTEONPacket(string a, string b, short c, short d, short e, string f)
        {
            if ((this.m_OnINSTEONPacketDelegate != null))
            {
                this.m_OnINSTEONPacketDelegate(a, b, c, d, e, f);
                return;
            }
        }
        
        public void OnACKINSTEON(string a, short b, short c, short d, string e)
        {
            if ((this.m_OnACKINSTEONDelegate != null))
            {
                this.m_OnACKINSTEONDelegate(a, b, c, d, e);
                return;
            }
        }
        
        /// <summary>
        /// Takes just one string, unlike the ACK event above, which carries five values.
        /// </summary>
        public void OnNAKINSTEON(string a)
        {
            if ((this.m_OnNAKINSTEONDelegate != null))
            {
                this.m_OnNAKINSTEONDelegate(a);
                return;
            }
        }
        
        public void OnLinkINSTEON(string a, string b, short c, short d, short e, string f)
        {
            if ((this.m_OnLinkINSTEONDelegate != null))
            {
                this.m_OnLinkINSTEONDelegate(a, b, c, d, e, f);
                return;
            }
        }
        
        public void OnSALADText(string a)
        {
            if ((this.m_OnSALADTextDelegate != null))
            {
                this.m_OnSALADTextDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// The two ints reach the handler unchanged.
        /// </summary>
        public void OnTimerFired(int a, int b)
        {
            if ((this.m_OnTimerFiredDelegate != null))
            {
                this.m_OnTimerFiredDelegate(a, b);
                return;
            }
        }
        
        /// <summary>
        /// Twelve values are forwarded in order, followed by m under the ref-to-out rule: the
        /// handler must assign m, and with no handler m is returned as the caller passed it.
        /// </summary>
        public void OnEnumeratedLink(short a, string b, short c, string d, short e, short f, short g, short h, short i, int j, int k, string l, ref bool m)
        {
            if ((this.m_OnEnumeratedLinkDelegate != null))
            {
                this.m_OnEnumeratedLinkDelegate(a, b, c, d, e, f, g, h, i, j, k, l, out m);
                return;
            }
        }
        
        /// <summary>
        /// Nine values are forwarded unchanged; none of them is passed by reference, so nothing
        /// flows back to the caller.
        /// </summary>
        public void OnGotRemoteRecord(string a, short b, string c, bool d, short e, short f, short g, short h, short i)
        {
            if ((this.m_OnGotRemoteRecordDelegate != null))
            {
                this.m_OnGotRemoteRecordDelegate(a, b, c, d, e, f, g, h, i);
                return;
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly creates the sink. It leaves the cookie at 0 and
        /// every delegate null, so until outside code assigns a field, each call for that event
        /// does nothing and any ref bool is left as the caller passed it.
        /// </summary>
        internal ISDM3Events_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_OnSALADDebugDelegate = null;
            this.m_OnDMIsReadyChangeDelegate = null;
            this.m_OnProgressErrorDelegate = null;
            this.m_OnSetupLinkDelegate = null;
            this.m_OnEnumeratedDeviceDelegate = null;
            this.m_OnEnumeratedDeviceExtraDelegate = null;
            this.m_OnConnectedAndReadyDelegate = null;
            this.m_OnBytesSavedDelegate = null;
            this.m_OnTextDelegate = null;
            this.m_OnEventDelegate = null;
            this.m_OnINSTEONDelegate = null;
            this.m_OnX10Delegate = null;
            this.m_OnLinkingStatusChangeDelegate = null;
            this.m_OnX10AddressDelegate = null;
            this.m_OnX10CommandDelegate = null;
            this.m_OnAddedIDDelegate = null;
            this.m_OnUSBArrivalDelegate = null;
            this.m_OnUSBUnpluggedDelegate = null;
            this.m_OnProgressStartDelegate = null;
            this.m_OnProgressDelegate = null;
            this.m_OnProgressEndDelegate = null;
            this.m_OnAlarmEventDelegate = null;
            this.m_OnMidnightEventDelegate = null;
            this.m_On2AMEventDelegate = null;
            this.m_OnButtonTapEventDelegate = null;
            this.m_OnButtonHoldEventDelegate = null;
            this.m_OnButtonReleaseEventDelegate = null;
            this.m_OnX10ExtendedDelegate = null;
            this.m_OnTickEventDelegate = null;
            this.m_OnDaughtercardEventDelegate = null;
            this.m_OnMyINSTEONMessageDelegate = null;
            this.m_OnOtherINSTEONMessageDelegate = null;
            this.m_OnINSTEONPacketDelegate = null;
            this.m_OnACKINSTEONDelegate = null;
            this.m_OnNAKINSTEONDelegate = null;
            this.m_OnLinkINSTEONDelegate = null;
            this.m_OnSALADTextDelegate = null;
            this.m_OnTimerFiredDelegate = null;
            this.m_OnEnumeratedLinkDelegate = null;
            this.m_OnGotRemoteRecordDelegate = null;
        }
    }
}
