/*
 * The other half of ISDM3Events_EventProvider: the events of ISDM3Events_Event, each passed on to
 * its add_/remove_ method, and the Finalize that Dispose runs.
 */
namespace SDM3Server
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;

    internal sealed partial class ISDM3Events_EventProvider
    {
        event ISDM3Events_OnTextEventHandler ISDM3Events_Event.OnText
        {
            add { add_OnText(value); }
            remove { remove_OnText(value); }
        }

        event ISDM3Events_OnINSTEONEventHandler ISDM3Events_Event.OnINSTEON
        {
            add { add_OnINSTEON(value); }
            remove { remove_OnINSTEON(value); }
        }

#pragma warning disable 465
        /// <summary>
        /// Unadvises every sink still in the list and releases the connection point, under the
        /// same lock as the add and remove methods.
        /// </summary>
        public void Finalize()
#pragma warning restore 465
        {
            Monitor.Enter(this);
            try
            {
                if (null != m_ConnectionPoint)
                {
                    foreach (ISDM3Events_SinkHelper SinkHelper in m_aEventSinkHelpers)
                    {
                        m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
}
