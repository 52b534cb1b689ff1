/*
 * Connects .NET delegates to a COM server's outgoing event interface through one shared connection
 * point. The constructor keeps the server object as a connection point container, and the first
 * add call runs Init, which looks up the connection point and creates the list of sinks. Every add
 * call advises a new ISDM3Events_SinkHelper that carries one delegate and the cookie the server
 * returned, then keeps it in the list. Every remove call finds the first sink holding an equal
 * delegate for the same event, unadvises it by cookie and drops it. When that sink was the only
 * one in the list, the connection point is released and both fields go back to null, so the next
 * add starts over through Init. All add and remove calls lock on the provider object itself.
 */
namespace SDM3Server
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    using System.Threading;

    [ClassInterface(ClassInterfaceType.None)]
    internal sealed partial class ISDM3Events_EventProvider : 
        ISDM3Events_Event,
        IDisposable
    {	
        /// <summary>
        /// Server object cast to a connection point container in the constructor. Init asks it for
        /// the connection point each time the connection is opened or reopened, and nothing in
        /// these methods replaces or releases it.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one entry per successful add call across all events, each an
        /// ISDM3Events_SinkHelper with a cookie and one delegate field set by this class. It is
        /// null before the first add and after the last remove, so the remove methods test it
        /// before walking it.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Connection point that every sink is advised on; null means not connected. The add
        /// methods test this field, not the list, to decide whether Init must run.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Opens the connection lazily and is called by an add method under the lock whenever
        /// m_ConnectionPoint is null, including after a remove released it. It always starts a new
        /// empty list, and at the times it runs the previous list is null.
        /// </summary>
        private void Init()
        {
            IConnectionPoint pCP = null;
            // Interface identifier passed to FindConnectionPoint; the lookup only succeeds if it
            // matches an outgoing interface the server exposes.
            Guid IID_ISDM3Events = new Guid(0x53A47403, 0xBF3B, 0x4EEF, 0x9D, 0x74, 0x4A, 0xC0, 0x8C, 0x62, 0x21, 0x5D);
            // If the container has no connection point for this identifier, the call throws,
            // leaving m_ConnectionPoint and the list untouched. The calling add method then exits
            // through its finally block without registering anything.
            m_ConnectionPointContainer.FindConnectionPoint(ref IID_ISDM3Events, out pCP);
            m_ConnectionPoint = (IConnectionPoint)pCP;
            // The list is created only after the lookup has succeeded, so a failed lookup never
            // leaves a list without a connection point.
            m_aEventSinkHelpers = new ArrayList();
        }
        
        #region ISDM3Events_Event Members
        /// <summary>
        /// Registers pHandler for OnSALADDebug by advising a new sink on the shared connection
        /// point. Each call creates its own sink, so adding the same handler twice leaves two
        /// entries and two server registrations, and each one needs its own remove call.
        /// </summary>
        public void add_OnSALADDebug(ISDM3Events_OnSALADDebugEventHandler pHandler)
        {
            // Locks on the provider itself, so add and remove calls for every event run one at a
            // time against each other, and any other code locking on this instance also waits.
            Monitor.Enter(this);
            try
            {	
                // Only the connection point is tested. On the very first call both fields are
                // null, and Init fills both.
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                // Advise registers the sink with the server and returns the cookie that identifies
                // that registration. If it throws, nothing below runs, so the sink is never stored
                // and the list keeps its previous entries.
                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                // The cookie is the only value remove can later use to unadvise this particular
                // sink.
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnSALADDebugDelegate = pHandler;
                // The entry is appended last, so the list only ever gains sinks that the server
                // accepted.
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters the first sink whose OnSALADDebug delegate equals pHandler, scanning in the
        /// order the handlers were added. A handler that was never added, or was added for another
        /// event, matches nothing, and the call returns without change.
        /// </summary>
        public void remove_OnSALADDebug(ISDM3Events_OnSALADDebugEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                // The list is null before any add and after the last sink was removed. In both
                // cases there is nothing to unadvise.
                if (null != m_aEventSinkHelpers)
                {
                    // The loop keeps this count as its bound even though RemoveAt shrinks the
                    // list. That works because the loop exits right after removing. The same value
                    // decides below whether this was the last sink.
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        // Sinks made for other events have a null delegate in this field and are
                        // skipped. This also means a sink added with a null handler is never
                        // matched.
                        if (null != SinkHelper.m_OnSALADDebugDelegate)
                        {
                            // Delegate equality compares the target object and the method. A new
                            // delegate made from the same instance method on the same object
                            // therefore still matches the one that was added.
                            if (((Delegate)SinkHelper.m_OnSALADDebugDelegate).Equals(pHandler))
                            {
                                // The list entry is removed before Unadvise runs. If Unadvise
                                // throws, the entry is already gone and the exception leaves
                                // through finally without releasing the connection point.
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                // Tests the count taken before removal, so 1 means the list is now
                                // empty. Example: with three handlers on any events, successive
                                // removes see 3, 2, then 1, and only the third one releases the
                                // connection.
                                if (dwEventSinkHelperCount == 1)
                                {
                                    // Decrements the wrapper's reference count on the connection
                                    // point. Nulling both fields afterwards makes the next add run
                                    // Init again.
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                // Stops after the first match, so when duplicates exist only one
                                // registration is removed per call.
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnDMIsReadyChange. Handlers for different events share one list
        /// and one connection point. For example, adding a handler here after one for OnSALADDebug
        /// gives a list of two sinks, each with its own cookie.
        /// </summary>
        public void add_OnDMIsReadyChange(ISDM3Events_OnDMIsReadyChangeEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnDMIsReadyChangeDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                // Runs even when Init or Advise throws, so a failed registration does not leave
                // the lock held.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnDMIsReadyChange handler. Worked case: the list is [a for
        /// OnDMIsReadyChange, b for OnText, c for OnDMIsReadyChange] and we remove c's handler.
        /// Index 0 is skipped because a's delegate differs, index 1 because b's OnDMIsReadyChange
        /// field is null, and c matches at i = 2. The snapshot count is 3, so the connection stays
        /// open.
        /// </summary>
        public void remove_OnDMIsReadyChange(ISDM3Events_OnDMIsReadyChangeEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnDMIsReadyChangeDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnDMIsReadyChangeDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                // Unadvise takes the cookie saved by add, so it ends exactly this
                                // sink's registration and leaves the other sinks advised.
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnProgressError with its own sink. The server receives a separate
        /// advise for each call, so N handlers subscribed across all events mean N registered sinks
        /// on the one connection point.
        /// </summary>
        public void add_OnProgressError(ISDM3Events_OnProgressErrorEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnProgressErrorDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnProgressError handler. If it is called before any add, or after the
        /// last handler was removed, the list is null. The method then returns at once without
        /// touching the connection point, which is null as well.
        /// </summary>
        public void remove_OnProgressError(ISDM3Events_OnProgressErrorEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnProgressErrorDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnProgressErrorDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnSetupLink. After a remove has released the connection point,
        /// this call reopens it: Init looks the connection point up again and starts a new list.
        /// The cookie from Advise then belongs to that new connection.
        /// </summary>
        public void add_OnSetupLink(ISDM3Events_OnSetupLinkEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnSetupLinkDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnSetupLink handler. Equality on a combined delegate compares whole
        /// invocation lists, so passing h1 + h2 matches only a sink added with an equal
        /// combination, not one added with h1 alone.
        /// </summary>
        public void remove_OnSetupLink(ISDM3Events_OnSetupLinkEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnSetupLinkDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnSetupLinkDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnEnumeratedDevice. The lock covers the Init check, the Advise
        /// and the list insertion together. Two threads adding at once therefore cannot both run
        /// Init or interleave their list updates.
        /// </summary>
        public void add_OnEnumeratedDevice(ISDM3Events_OnEnumeratedDeviceEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnEnumeratedDeviceDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnEnumeratedDevice handler. Passing null matches nothing, because Equals
        /// on a stored non-null delegate returns false for a null argument. The list and the
        /// connection stay as they were.
        /// </summary>
        public void remove_OnEnumeratedDevice(ISDM3Events_OnEnumeratedDeviceEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnEnumeratedDeviceDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnEnumeratedDeviceDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnEnumeratedDeviceExtra, which has its own delegate field on the
        /// sink. A handler subscribed here is kept apart from any handler subscribed to
        /// OnEnumeratedDevice, even if it is the same method.
        /// </summary>
        public void add_OnEnumeratedDeviceExtra(ISDM3Events_OnEnumeratedDeviceExtraEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnEnumeratedDeviceExtraDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnEnumeratedDeviceExtra handler. Only this event's field on each sink is
        /// examined, so handlers registered under other events, OnEnumeratedDevice included, are
        /// not removed by this call.
        /// </summary>
        public void remove_OnEnumeratedDeviceExtra(ISDM3Events_OnEnumeratedDeviceExtraEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnEnumeratedDeviceExtraDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnEnumeratedDeviceExtraDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                // If the list holds a single sink that belongs to another event,
                                // no match occurs and this line is never reached, so the
                                // connection stays open.
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnConnectedAndReady. The cookie is copied into the sink before
        /// the sink joins the list, so every stored entry already carries the value remove needs to
        /// unadvise it.
        /// </summary>
        public void add_OnConnectedAndReady(ISDM3Events_OnConnectedAndReadyEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnConnectedAndReadyDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnConnectedAndReady handler. With two sinks in the list the snapshot
        /// count is 2, so removing one leaves the connection point advised for the other. Only a
        /// remove that starts from a count of 1 releases it.
        /// </summary>
        public void remove_OnConnectedAndReady(ISDM3Events_OnConnectedAndReadyEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnConnectedAndReadyDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnConnectedAndReadyDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnBytesSaved without checking for an existing equal handler.
        /// Example: adding h twice gives the list [s1, s2] with two cookies. One remove of h drops
        /// s1, the first match, and s2 stays advised.
        /// </summary>
        public void add_OnBytesSaved(ISDM3Events_OnBytesSavedEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnBytesSavedDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnBytesSaved handler. Matching stops at the first equal delegate in list
        /// order, so the oldest of several equal registrations is the one removed.
        /// </summary>
        public void remove_OnBytesSaved(ISDM3Events_OnBytesSavedEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnBytesSavedDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnBytesSavedDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnText. Each sink is a separate object handed to Advise, so the
        /// server holds a reference to each registered handler's sink until the matching Unadvise.
        /// </summary>
        public void add_OnText(ISDM3Events_OnTextEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnTextDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnText handler. Suppose obj.Handle was subscribed and a new delegate for
        /// obj.Handle is passed here: it finds the sink, because the target and the method are
        /// equal. The same method on a different object does not match.
        /// </summary>
        public void remove_OnText(ISDM3Events_OnTextEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnTextDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnTextDelegate).Equals(pHandler))
                            {
                                // RemoveAt shifts the later entries down by one. The loop does not
                                // continue after this, so the shifted indexes are never read.
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnEvent. If Init threw on an earlier call, m_ConnectionPoint is
        /// still null here, so this call tries the lookup again.
        /// </summary>
        public void add_OnEvent(ISDM3Events_OnEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnEvent handler. The steps run in a fixed order: drop the entry from the
        /// list, unadvise by cookie, then release the connection point if this was the last sink.
        /// Releasing first would leave Unadvise calling through a released wrapper.
        /// </summary>
        public void remove_OnEvent(ISDM3Events_OnEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnINSTEON. The list has no upper bound: every add grows it by one
        /// and every successful remove shrinks it by one. Its count is therefore the number of
        /// handlers registered through this provider across all events.
        /// </summary>
        public void add_OnINSTEON(ISDM3Events_OnINSTEONEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnINSTEONDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnINSTEON handler. The last-sink test applies to the whole list, not to
        /// each event. If OnINSTEON's only handler is removed while a handler for OnX10 remains,
        /// the count was 2 and the connection point stays open for OnX10.
        /// </summary>
        public void remove_OnINSTEON(ISDM3Events_OnINSTEONEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnINSTEONDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnINSTEONDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnX10. The monitor is entered before the try block, so the
        /// finally block only runs once the lock is held and always exits a monitor this call
        /// entered.
        /// </summary>
        public void add_OnX10(ISDM3Events_OnX10EventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnX10Delegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnX10 handler. Removing a handler that was never added scans the whole
        /// list, finds no equal OnX10 delegate and returns. No Unadvise call reaches the server.
        /// </summary>
        public void remove_OnX10(ISDM3Events_OnX10EventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnX10Delegate)
                        {
                            if (((Delegate)SinkHelper.m_OnX10Delegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnLinkingStatusChange. When the connection point is already set,
        /// this call reuses it, so all current sinks share the connection point found by the most
        /// recent Init.
        /// </summary>
        public void add_OnLinkingStatusChange(ISDM3Events_OnLinkingStatusChangeEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnLinkingStatusChangeDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnLinkingStatusChange handler. Removing the same handler a second time
        /// after its only registration is gone causes no call to the server. The scan either finds
        /// no match or, if the connection was released, stops at the null list check.
        /// </summary>
        public void remove_OnLinkingStatusChange(ISDM3Events_OnLinkingStatusChangeEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnLinkingStatusChangeDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnLinkingStatusChangeDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnX10Address. This method sets only the OnX10Address field on the
        /// new sink, which is how the remove methods for other events pass over it.
        /// </summary>
        public void add_OnX10Address(ISDM3Events_OnX10AddressEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnX10AddressDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnX10Address handler. Trace with the list [s0 for OnX10Address holding
        /// h]: the count is 1, s0 matches at i = 0, and RemoveAt(0) empties the list. Unadvise ends
        /// the server registration, and because the count was 1 the connection point is released
        /// and both fields become null.
        /// </summary>
        public void remove_OnX10Address(ISDM3Events_OnX10AddressEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnX10AddressDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnX10AddressDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnX10Command. Subscribing the same handler to several events
        /// takes one add per event, and each add creates its own sink and cookie.
        /// </summary>
        public void add_OnX10Command(ISDM3Events_OnX10CommandEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnX10CommandDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnX10Command handler. The cast on each entry expects an
        /// ISDM3Events_SinkHelper, the only type the add methods insert. Any other object would
        /// make the cast throw InvalidCastException inside the lock, and the finally block would
        /// still release it.
        /// </summary>
        public void remove_OnX10Command(ISDM3Events_OnX10CommandEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnX10CommandDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnX10CommandDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnAddedID. A failure in Advise reaches the caller after the lock
        /// is released. The handler is then not registered, and no partial entry remains in the
        /// list.
        /// </summary>
        public void add_OnAddedID(ISDM3Events_OnAddedIDEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnAddedIDDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnAddedID handler. If Unadvise fails, the sink is still gone from the
        /// list, so retrying the remove finds nothing to match.
        /// </summary>
        public void remove_OnAddedID(ISDM3Events_OnAddedIDEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnAddedIDDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnAddedIDDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnUSBArrival. The first add for any event calls both
        /// FindConnectionPoint and Advise; later adds call only Advise.
        /// </summary>
        public void add_OnUSBArrival(ISDM3Events_OnUSBArrivalEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnUSBArrivalDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnUSBArrival handler. Once the last sink is removed and the connection
        /// point released, any later add, for this event or any other, opens a new connection
        /// through Init.
        /// </summary>
        public void remove_OnUSBArrival(ISDM3Events_OnUSBArrivalEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnUSBArrivalDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnUSBArrivalDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnUSBUnplugged. Advise assigns dwCookie through its out
        /// parameter, and the value is only meaningful once Advise has returned without throwing.
        /// </summary>
        public void add_OnUSBUnplugged(ISDM3Events_OnUSBUnpluggedEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnUSBUnpluggedDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnUSBUnplugged handler. Subscribing and unsubscribing one handler over
        /// and over makes the list alternate between sizes 1 and 0. Each remove then releases the
        /// connection point, and each add runs Init again.
        /// </summary>
        public void remove_OnUSBUnplugged(ISDM3Events_OnUSBUnpluggedEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnUSBUnpluggedDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnUSBUnpluggedDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnProgressStart. OnProgressStart, OnProgress, OnProgressEnd and
        /// OnProgressError each need their own add call. Subscribing one object to all four leaves
        /// four sinks and four cookies in the list.
        /// </summary>
        public void add_OnProgressStart(ISDM3Events_OnProgressStartEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnProgressStartDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnProgressStart handler. The loop indexes the live list while its bound
        /// is the earlier snapshot. The two agree up to the match, because nothing is removed
        /// before it.
        /// </summary>
        public void remove_OnProgressStart(ISDM3Events_OnProgressStartEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnProgressStartDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnProgressStartDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                // The connection point is released here only when this handler was
                                // the single registration of any kind.
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnProgress. The lock is held during the Advise call, so a slow
        /// server call also delays every other add and remove on this provider.
        /// </summary>
        public void add_OnProgress(ISDM3Events_OnProgressEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnProgressDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnProgress handler. A handler on a static method matches any delegate
        /// for the same static method, since there is no target object to compare.
        /// </summary>
        public void remove_OnProgress(ISDM3Events_OnProgressEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnProgressDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnProgressDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnProgressEnd. Nothing here depends on OnProgressStart having
        /// been subscribed. Each event's registration is independent of the others, apart from
        /// sharing the list and the connection point.
        /// </summary>
        public void add_OnProgressEnd(ISDM3Events_OnProgressEndEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnProgressEndDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnProgressEnd handler. The release branch frees only the connection
        /// point and keeps the container set in the constructor, so Init can use it again on the
        /// next add.
        /// </summary>
        public void remove_OnProgressEnd(ISDM3Events_OnProgressEndEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnProgressEndDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnProgressEndDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnAlarmEvent. Example: after adds for OnAlarmEvent,
        /// OnMidnightEvent and On2AMEvent, the list holds three sinks in that order, each with a
        /// distinct cookie from the same connection point.
        /// </summary>
        public void add_OnAlarmEvent(ISDM3Events_OnAlarmEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnAlarmEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnAlarmEvent handler. With the list [OnAlarmEvent h, OnMidnightEvent g],
        /// removing h sees a count of 2 and matches at i = 0. That leaves [g], and the connection
        /// stays open for the midnight handler.
        /// </summary>
        public void remove_OnAlarmEvent(ISDM3Events_OnAlarmEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnAlarmEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnAlarmEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnMidnightEvent. The lock is the provider object itself, so any
        /// caller that locks on the same reference shares that lock with these add and remove
        /// calls.
        /// </summary>
        public void add_OnMidnightEvent(ISDM3Events_OnMidnightEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnMidnightEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnMidnightEvent handler. The guard here is the null-list test, not the
        /// connection point. Init sets both fields together and the release branch clears them
        /// together, so either one shows whether any sinks exist.
        /// </summary>
        public void remove_OnMidnightEvent(ISDM3Events_OnMidnightEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnMidnightEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnMidnightEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for On2AMEvent. Neither pHandler nor the connection point's state is
        /// checked before Advise; any rejection comes from the server as an exception from Advise.
        /// </summary>
        public void add_On2AMEvent(ISDM3Events_On2AMEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_On2AMEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one On2AMEvent handler. Only a call that actually removes a sink can release
        /// the connection. A remove that finds no match leaves the connection open.
        /// </summary>
        public void remove_On2AMEvent(ISDM3Events_On2AMEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_On2AMEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_On2AMEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnButtonTapEvent. Tap, hold and release each have their own add
        /// method and sink field, so one object listening to all three holds three registrations.
        /// </summary>
        public void add_OnButtonTapEvent(ISDM3Events_OnButtonTapEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnButtonTapEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnButtonTapEvent handler. Entries before the match are only read, never
        /// changed, so a failed Unadvise later in the step leaves them and their registrations
        /// intact.
        /// </summary>
        public void remove_OnButtonTapEvent(ISDM3Events_OnButtonTapEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnButtonTapEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnButtonTapEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnButtonHoldEvent. The sink stays reachable through the list
        /// while it is registered, which also keeps its delegate and the delegate's target object
        /// alive.
        /// </summary>
        public void add_OnButtonHoldEvent(ISDM3Events_OnButtonHoldEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnButtonHoldEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnButtonHoldEvent handler. Dropping the list entry removes this
        /// provider's reference to the sink, and with it this provider's path to the handler's
        /// target object.
        /// </summary>
        public void remove_OnButtonHoldEvent(ISDM3Events_OnButtonHoldEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnButtonHoldEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnButtonHoldEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnButtonReleaseEvent. The list entry is added last, so an
        /// exception at any earlier step leaves the list exactly as it was before the call.
        /// </summary>
        public void add_OnButtonReleaseEvent(ISDM3Events_OnButtonReleaseEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnButtonReleaseEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnButtonReleaseEvent handler. Passing a hold or tap handler here does
        /// nothing, because their delegates sit in other sink fields and this scan reads only the
        /// release field.
        /// </summary>
        public void remove_OnButtonReleaseEvent(ISDM3Events_OnButtonReleaseEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnButtonReleaseEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnButtonReleaseEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnX10Extended. Its sink is separate from those for OnX10,
        /// OnX10Address and OnX10Command, so each of these needs its own add and its own remove.
        /// </summary>
        public void add_OnX10Extended(ISDM3Events_OnX10ExtendedEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnX10ExtendedDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnX10Extended handler. Example with the list [OnX10 h, OnX10Extended h]:
        /// index 0 is skipped because its OnX10Extended field is null, and index 1 is removed. The
        /// OnX10 registration of the same handler stays in place.
        /// </summary>
        public void remove_OnX10Extended(ISDM3Events_OnX10ExtendedEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnX10ExtendedDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnX10ExtendedDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnTickEvent. If another thread is removing the last sink, this
        /// call waits for the lock. When the release ran first, this call sees a null connection
        /// point and reopens it through Init.
        /// </summary>
        public void add_OnTickEvent(ISDM3Events_OnTickEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnTickEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnTickEvent handler. Unadvise runs while the lock is held, so a
        /// concurrent add waits until the server has dropped this sink. If it was the last sink,
        /// the add also waits until the connection point is released.
        /// </summary>
        public void remove_OnTickEvent(ISDM3Events_OnTickEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnTickEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnTickEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnDaughtercardEvent. The returned cookie is stored and later
        /// handed back to Unadvise; it is never inspected or compared here.
        /// </summary>
        public void add_OnDaughtercardEvent(ISDM3Events_OnDaughtercardEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnDaughtercardEventDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnDaughtercardEvent handler. The snapshot count keeps its starting
        /// value, so the last-sink test below sees the size before RemoveAt, not after.
        /// </summary>
        public void remove_OnDaughtercardEvent(ISDM3Events_OnDaughtercardEventEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnDaughtercardEventDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnDaughtercardEventDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnMyINSTEONMessage. This event and OnOtherINSTEONMessage have
        /// separate sink fields, so subscribing to one gives no registration for the other.
        /// </summary>
        public void add_OnMyINSTEONMessage(ISDM3Events_OnMyINSTEONMessageEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnMyINSTEONMessageDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnMyINSTEONMessage handler. When several sinks hold equal delegates for
        /// this event, each call removes the earliest one. Removing all of them takes as many calls
        /// as there were adds.
        /// </summary>
        public void remove_OnMyINSTEONMessage(ISDM3Events_OnMyINSTEONMessageEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnMyINSTEONMessageDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnMyINSTEONMessageDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnOtherINSTEONMessage. This method does no filtering of its own;
        /// it only advises the sink and records it with its cookie.
        /// </summary>
        public void add_OnOtherINSTEONMessage(ISDM3Events_OnOtherINSTEONMessageEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnOtherINSTEONMessageDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnOtherINSTEONMessage handler. The list can be non-null but empty, as
        /// after an add whose Advise threw right after Init. The count is then 0, the loop body
        /// never runs, and the method returns.
        /// </summary>
        public void remove_OnOtherINSTEONMessage(ISDM3Events_OnOtherINSTEONMessageEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnOtherINSTEONMessageDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnOtherINSTEONMessageDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnINSTEONPacket and returns nothing. To undo the registration,
        /// the caller must keep the delegate and pass an equal one to the matching remove method.
        /// </summary>
        public void add_OnINSTEONPacket(ISDM3Events_OnINSTEONPacketEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnINSTEONPacketDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnINSTEONPacket handler. A delegate built from an anonymous function
        /// should be kept in a variable when it is added, because passing that same delegate object
        /// here is the reliable way to find the sink.
        /// </summary>
        public void remove_OnINSTEONPacket(ISDM3Events_OnINSTEONPacketEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnINSTEONPacketDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnINSTEONPacketDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnACKINSTEON. ACK and NAK handlers are subscribed separately,
        /// through this method and the OnNAKINSTEON one, and each adds its own sink.
        /// </summary>
        public void add_OnACKINSTEON(ISDM3Events_OnACKINSTEONEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnACKINSTEONDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnACKINSTEON handler. An exception from Unadvise or ReleaseComObject
        /// leaves through the finally block with the lock released, and by then the list entry is
        /// already removed.
        /// </summary>
        public void remove_OnACKINSTEON(ISDM3Events_OnACKINSTEONEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnACKINSTEONDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnACKINSTEONDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnNAKINSTEON. Init runs once per connection: after it has set
        /// m_ConnectionPoint, later adds skip it until a remove clears the field.
        /// </summary>
        public void add_OnNAKINSTEON(ISDM3Events_OnNAKINSTEONEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnNAKINSTEONDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnNAKINSTEON handler. ReleaseComObject is called once for the single
        /// connection point, however many sinks were advised on it. Each of those sinks was ended
        /// by its own Unadvise.
        /// </summary>
        public void remove_OnNAKINSTEON(ISDM3Events_OnNAKINSTEONEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnNAKINSTEONDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnNAKINSTEONDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnLinkINSTEON. Every sink is advised on the same connection point
        /// whichever event it serves, so the server sees all of them as subscribers to one event
        /// interface.
        /// </summary>
        public void add_OnLinkINSTEON(ISDM3Events_OnLinkINSTEONEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnLinkINSTEONDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnLinkINSTEON handler. Example: with handlers x and y added in that
        /// order, removing y first sees count 2 and leaves x with the connection open. Removing x
        /// then sees count 1 and releases the connection.
        /// </summary>
        public void remove_OnLinkINSTEON(ISDM3Events_OnLinkINSTEONEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnLinkINSTEONDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnLinkINSTEONDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnSALADText, which has its own sink field distinct from
        /// OnSALADDebug and OnText. Each of the three is subscribed and removed separately.
        /// </summary>
        public void add_OnSALADText(ISDM3Events_OnSALADTextEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnSALADTextDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnSALADText handler. If the only sink left belongs to OnSALADDebug, this
        /// call matches nothing even though the count is 1, and the connection point stays open.
        /// </summary>
        public void remove_OnSALADText(ISDM3Events_OnSALADTextEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnSALADTextDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnSALADTextDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnTimerFired. Each call makes its own Advise call to the server,
        /// so several handlers for OnTimerFired make one server call each rather than sharing a
        /// sink.
        /// </summary>
        public void add_OnTimerFired(ISDM3Events_OnTimerFiredEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnTimerFiredDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnTimerFired handler. After the release branch runs, both
        /// m_ConnectionPoint and the list are null. Every remove method then takes its early exit,
        /// and every add method goes through Init.
        /// </summary>
        public void remove_OnTimerFired(ISDM3Events_OnTimerFiredEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnTimerFiredDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnTimerFiredDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnEnumeratedLink. This event is separate from OnEnumeratedDevice
        /// and OnEnumeratedDeviceExtra, so handlers for links and for devices are tracked under
        /// different sink fields.
        /// </summary>
        public void add_OnEnumeratedLink(ISDM3Events_OnEnumeratedLinkEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnEnumeratedLinkDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnEnumeratedLink handler. The method returns nothing and throws nothing
        /// when no sink matches, so a caller cannot tell from it whether a registration existed.
        /// </summary>
        public void remove_OnEnumeratedLink(ISDM3Events_OnEnumeratedLinkEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnEnumeratedLinkDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnEnumeratedLinkDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers pHandler for OnGotRemoteRecord. Adds from several threads are serialized by
        /// the provider lock, so the list order matches the order in which the adds acquired it.
        /// </summary>
        public void add_OnGotRemoteRecord(ISDM3Events_OnGotRemoteRecordEventHandler pHandler)
        {
            Monitor.Enter(this);
            try
            {	
                if (null == m_ConnectionPoint)
                    Init();

                ISDM3Events_SinkHelper SinkHelper = new ISDM3Events_SinkHelper();
                Int32 dwCookie;

                m_ConnectionPoint.Advise(SinkHelper, out dwCookie);
                SinkHelper.m_dwCookie = dwCookie;
                SinkHelper.m_OnGotRemoteRecordDelegate = pHandler;
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unregisters one OnGotRemoteRecord handler. When this is the last sink, the connection
        /// point is released but the container from the constructor is kept, so a later add can
        /// reconnect without a new provider.
        /// </summary>
        public void remove_OnGotRemoteRecord(ISDM3Events_OnGotRemoteRecordEventHandler pHandler)
        {
            Monitor.Enter(this);
            try 
            {	
                if (null != m_aEventSinkHelpers)
                {
                    Int32 dwEventSinkHelperCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < dwEventSinkHelperCount; i++)
                    {
                        ISDM3Events_SinkHelper SinkHelper = (ISDM3Events_SinkHelper)m_aEventSinkHelpers[i];

                        if (null != SinkHelper.m_OnGotRemoteRecordDelegate)
                        {
                            if (((Delegate)SinkHelper.m_OnGotRemoteRecordDelegate).Equals(pHandler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                                if (dwEventSinkHelperCount == 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        #endregion

        /// <summary>
        /// Keeps the server object only as an IConnectionPointContainer; no connection point is
        /// looked up and no sink is advised until the first add call. The cast throws
        /// InvalidCastException when the object does not expose that interface.
        /// </summary>
        public ISDM3Events_EventProvider(Object RCW)
        {
            this.m_ConnectionPointContainer = (IConnectionPointContainer)RCW;
        }

        /// <summary>
        /// Runs Finalize on demand and then calls GC.SuppressFinalize. The garbage collector
        /// therefore does not call the finalizer for this object afterwards, so that cleanup does
        /// not run twice.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
}
