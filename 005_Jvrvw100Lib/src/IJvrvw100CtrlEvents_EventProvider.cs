namespace Jvrvw100Lib
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Handles adding and removing IJvrvw100CtrlEvents event handlers,
    /// and generating events.
    /// </summary>
    internal sealed class IJvrvw100CtrlEvents_EventProvider : IJvrvw100CtrlEvents_Event, IDisposable
    {
        #region Private Variables
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer = null;
        private ArrayList m_aEventSinkHelpers = null; // ArrayList<IJvrvw100CtrlEvents_SinkHelper>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint = null;
        #endregion Private Variables
        #region Initialisation
        private void Init()
        {
            // Query the source for interface IConnectionPointContainer.
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pcp;
            // Identifies the event interface whose connection point is requested from the
            // container.
            Guid uuidIJvrvw100CtrlEvents = typeof(IJvrvw100CtrlEvents).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(
                ref uuidIJvrvw100CtrlEvents,
                out pcp);
            m_ConnectionPoint = pcp;
            // Initialise List to hold event sinks for this source.
            m_aEventSinkHelpers = new ArrayList();
        }
        #endregion Initialisation
        #region Implmentation of IJvrvw100CtrlEvents_Event
        /// <summary>
        /// Add delegate Change
        /// </summary>
        public void add_Change(IJvrvw100CtrlEvents_ChangeEventHandler handler)
        {
            // Add and remove lock the same object, so Init, the sink list and the cleanup never
            // run for two callers at once.
            lock (this)
            {
                // Initialise holders
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                // Create a new sink.
                IJvrvw100CtrlEvents_SinkHelper oSink = new IJvrvw100CtrlEvents_SinkHelper();
                // Sink the connection point.
                int nCookie = 0;
                // Each handler gets its own sink and cookie. The cookie is what lets remove_Change
                // unadvise that exact sink.
                m_ConnectionPoint.Advise(oSink, out nCookie);
                oSink.m_dwCookie = nCookie;
                oSink.m_ChangeDelegate = handler;
                // Book keeping
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Remove delegate Change
        /// </summary>
        public void remove_Change(IJvrvw100CtrlEvents_ChangeEventHandler handler)
        {
            lock (this)
            {
                // Null means there are no subscriptions since creation or since the last cleanup,
                // so removal does nothing.
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int nCount = m_aEventSinkHelpers.Count;
                for (int i = 0; i < nCount; i++)
                {
                    IJvrvw100CtrlEvents_SinkHelper oSink = (IJvrvw100CtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
                    // Only the first sink whose delegate equals the handler is removed. A handler
                    // added twice needs two removals.
                    if (oSink.m_ChangeDelegate != null && oSink.m_ChangeDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                        // nCount was read before RemoveAt, so a value of 1 means the last sink is
                        // gone. The connection point is released and both fields are reset, so the
                        // next add_Change runs Init again.
                        if (nCount == 1)
                        {
                            // None left so clean up
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // Stop after one removal, since RemoveAt has shifted the later indices.
                        break;
                    }
                }
            }
        }
        #endregion Implmentation of IJvrvw100CtrlEvents_Event
        /// <summary>
        /// Construct with a known COM event source
        /// </summary>
        public IJvrvw100CtrlEvents_EventProvider(object pSource)
        {
            // Query the source object for interface IConnectionPointContainer.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)pSource;
        }
        #region IDispose Implementation
        /// <summary>
        /// Dispose()
        /// </summary>
        public void Dispose()
        {
            // Unadvises the sinks still subscribed and releases the connection point, as the
            // removal of the last handler does.
            lock (this)
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (IJvrvw100CtrlEvents_SinkHelper oSink in m_aEventSinkHelpers)
                    {
                        m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            GC.SuppressFinalize(this);
        }
        #endregion IDispose Implementation
    }
}
