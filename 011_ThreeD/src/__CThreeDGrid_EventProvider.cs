/*
 * Connects managed handlers for the six CThreeDGrid events to the COM object's connection point.
 * Each event's add_ method finds the connection point on first use, registers a new sink helper
 * with Advise, and keeps that helper, its cookie and its delegate in one list shared by all six
 * events. The matching remove_ method finds the first helper holding an equal delegate for that
 * event, unregisters it with Unadvise, and releases the connection point once no helper is left.
 * Add and remove calls lock on the provider, so these steps never interleave.
 */
#pragma warning disable 1591

namespace ThreeD{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Helper class that connects managed delegates to the CThreeDGrid COM connection point.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    internal sealed class __CThreeDGrid_EventProvider 
        : __CThreeDGrid_Event, IDisposable
    {
        /// <summary>
        /// Each explicit interface event sends subscribe and unsubscribe calls to the public
        /// add_/remove_ methods below, so every path goes through the same locked bookkeeping.
        /// </summary>
        event __CThreeDGrid_DoneRenderingEventHandler __CThreeDGrid_Event.DoneRendering { add { add_DoneRendering(value); } remove { remove_DoneRendering(value); } }
        event __CThreeDGrid_AnnounceRenderingMessageEventHandler __CThreeDGrid_Event.AnnounceRenderingMessage { add { add_AnnounceRenderingMessage(value); } remove { remove_AnnounceRenderingMessage(value); } }
        event __CThreeDGrid_AnnounceMessageEventHandler __CThreeDGrid_Event.AnnounceMessage { add { add_AnnounceMessage(value); } remove { remove_AnnounceMessage(value); } }
        event __CThreeDGrid_SomethingModifiedEventHandler __CThreeDGrid_Event.SomethingModified { add { add_SomethingModified(value); } remove { remove_SomethingModified(value); } }
        event __CThreeDGrid_AllNumberValuesSetToAtLeastTwoEventHandler __CThreeDGrid_Event.AllNumberValuesSetToAtLeastTwo { add { add_AllNumberValuesSetToAtLeastTwo(value); } remove { remove_AllNumberValuesSetToAtLeastTwo(value); } }
        event __CThreeDGrid_NumberValuesSetToLessThanTwoEventHandler __CThreeDGrid_Event.NumberValuesSetToLessThanTwo { add { add_NumberValuesSetToLessThanTwo(value); } remove { remove_NumberValuesSetToLessThanTwo(value); } }

        /// <summary>
        /// Set once by the constructor and read only in Init to look up the connection point again
        /// after it has been released.
        /// </summary>
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One list of sink helpers for all six events; it is null before the first subscription
        /// and again after the last one is removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means no advisory connection is held; add_ methods test this to decide whether Init
        /// must run first.
        /// </summary>
        private UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Runs only when m_ConnectionPoint is null, so it replaces the helper list with an empty
        /// one only at a point where no connection is held.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            // Fixed interface ID of the source event interface that this provider asks the
            // container for.
            Guid tmpIID = new Guid(0x2ADEE610, 0x2D2C, 0x447C, 0xB0, 0x1E, 
                    0x30, 0xB3, 0x23, 0x19, 0x1B, 0x10);
            // The connection point comes back through the out parameter and is stored below for
            // later Advise and Unadvise calls.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, 
                    out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Each subscription gets its own sink helper and its own Advise call, so adding the same
        /// delegate twice creates two separate registrations with two cookies.
        /// </summary>
        public void add_DoneRendering(__CThreeDGrid_DoneRenderingEventHandler 
                NewDelegate) {
            // The lock keeps the lazy Init, the Advise call and the list change together, so two
            // concurrent subscriptions can't both run Init or reach an unset list.
            lock(this) {
                // First subscription of any event on this provider, or the first one after the
                // last handler was removed, sets up the connection again.
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __CThreeDGrid_SinkHelper tmpSinkHelper =
                        new __CThreeDGrid_SinkHelper();
                int cookie = 0;
                // If Advise throws, the helper is never added to the list, so the remove_ methods
                // never try to Unadvise a cookie that was not issued.
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                // The cookie is stored on the helper because Unadvise needs it later to cancel
                // this one registration.
                tmpSinkHelper.m_dwCookie = cookie;
                // Only this event's delegate slot is filled; the helper's other delegate slots
                // stay null, which is how the remove_ methods for other events skip it.
                tmpSinkHelper.m_DoneRenderingDelegate = NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Removes one registration of stopDelegate for this event; if none matches, or nothing was
        /// ever added, the method does nothing.
        /// </summary>
        public void remove_DoneRendering(
                __CThreeDGrid_DoneRenderingEventHandler stopDelegate) {
            lock(this) {
                // A null list means nothing is registered, so the count is 0 and the loop is
                // skipped.
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __CThreeDGrid_SinkHelper tmpSinkHelper =
                            (__CThreeDGrid_SinkHelper)m_aEventSinkHelpers[i];
                    // Helpers created for the other five events have a null slot here and are
                    // passed over.
                    if(null != tmpSinkHelper.m_DoneRenderingDelegate)
                    {
                        // Delegate equality compares target and method, so an equal delegate
                        // created separately still matches the stored one.
                        if(tmpSinkHelper.m_DoneRenderingDelegate
                                .Equals(stopDelegate))
                        {
                            // The helper is taken out of the list before Unadvise, so if Unadvise
                            // throws, the list no longer holds it.
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            // intCount was read before RemoveAt and counts helpers for all six
                            // events. For example, with one DoneRendering and one
                            // SomethingModified handler, intCount is 2, so the connection point is
                            // kept; removing the remaining one later sees intCount 1 and releases
                            // it.
                            if(1 >= intCount)
                            {
                                // Releasing the connection point and nulling both fields puts the
                                // provider back in its initial state, so the next add_ call runs
                                // Init again.
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;;
                            }
                            // Stops after the first match, so a delegate subscribed twice must be
                            // removed twice.
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_DoneRendering, storing the delegate in the AnnounceRenderingMessage
        /// slot of a new helper.
        /// </summary>
        public void add_AnnounceRenderingMessage(
                __CThreeDGrid_AnnounceRenderingMessageEventHandler 
                NewDelegate) {
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __CThreeDGrid_SinkHelper tmpSinkHelper =
                        new __CThreeDGrid_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_AnnounceRenderingMessageDelegate = NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Same matching and release steps as remove_DoneRendering, looking only at the
        /// AnnounceRenderingMessage slot.
        /// </summary>
        public void remove_AnnounceRenderingMessage(
                __CThreeDGrid_AnnounceRenderingMessageEventHandler 
                stopDelegate) {
            lock(this) {
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __CThreeDGrid_SinkHelper tmpSinkHelper =
                            (__CThreeDGrid_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper.m_AnnounceRenderingMessageDelegate)
                    {
                        if(tmpSinkHelper.m_AnnounceRenderingMessageDelegate
                                .Equals(stopDelegate))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            if(1 >= intCount)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;;
                            }
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_DoneRendering, storing the delegate in the AnnounceMessage slot.
        /// </summary>
        public void add_AnnounceMessage(
                __CThreeDGrid_AnnounceMessageEventHandler NewDelegate) {
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __CThreeDGrid_SinkHelper tmpSinkHelper =
                        new __CThreeDGrid_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_AnnounceMessageDelegate = NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Same matching and release steps as remove_DoneRendering, using the AnnounceMessage slot.
        /// </summary>
        public void remove_AnnounceMessage(
                __CThreeDGrid_AnnounceMessageEventHandler stopDelegate) {
            lock(this) {
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __CThreeDGrid_SinkHelper tmpSinkHelper =
                            (__CThreeDGrid_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper.m_AnnounceMessageDelegate)
                    {
                        if(tmpSinkHelper.m_AnnounceMessageDelegate
                                .Equals(stopDelegate))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            if(1 >= intCount)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;;
                            }
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_DoneRendering, storing the delegate in the SomethingModified slot.
        /// </summary>
        public void add_SomethingModified(
                __CThreeDGrid_SomethingModifiedEventHandler NewDelegate) {
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __CThreeDGrid_SinkHelper tmpSinkHelper =
                        new __CThreeDGrid_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_SomethingModifiedDelegate = NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Same matching and release steps as remove_DoneRendering, using the SomethingModified
        /// slot.
        /// </summary>
        public void remove_SomethingModified(
                __CThreeDGrid_SomethingModifiedEventHandler stopDelegate) {
            lock(this) {
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __CThreeDGrid_SinkHelper tmpSinkHelper =
                            (__CThreeDGrid_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper.m_SomethingModifiedDelegate)
                    {
                        if(tmpSinkHelper.m_SomethingModifiedDelegate
                                .Equals(stopDelegate))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            if(1 >= intCount)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;;
                            }
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_DoneRendering, storing the delegate in the
        /// AllNumberValuesSetToAtLeastTwo slot.
        /// </summary>
        public void add_AllNumberValuesSetToAtLeastTwo(
                __CThreeDGrid_AllNumberValuesSetToAtLeastTwoEventHandler 
                NewDelegate) {
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __CThreeDGrid_SinkHelper tmpSinkHelper =
                        new __CThreeDGrid_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_AllNumberValuesSetToAtLeastTwoDelegate =
                        NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Same matching and release steps as remove_DoneRendering, using the
        /// AllNumberValuesSetToAtLeastTwo slot.
        /// </summary>
        public void remove_AllNumberValuesSetToAtLeastTwo(
                __CThreeDGrid_AllNumberValuesSetToAtLeastTwoEventHandler 
                stopDelegate) {
            lock(this) {
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __CThreeDGrid_SinkHelper tmpSinkHelper =
                            (__CThreeDGrid_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper
                            .m_AllNumberValuesSetToAtLeastTwoDelegate)
                    {
                        if(tmpSinkHelper
                                .m_AllNumberValuesSetToAtLeastTwoDelegate
                                .Equals(stopDelegate))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            if(1 >= intCount)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;;
                            }
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_DoneRendering, storing the delegate in the
        /// NumberValuesSetToLessThanTwo slot.
        /// </summary>
        public void add_NumberValuesSetToLessThanTwo(
                __CThreeDGrid_NumberValuesSetToLessThanTwoEventHandler 
                NewDelegate) {
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __CThreeDGrid_SinkHelper tmpSinkHelper =
                        new __CThreeDGrid_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_NumberValuesSetToLessThanTwoDelegate =
                        NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Same matching and release steps as remove_DoneRendering, using the
        /// NumberValuesSetToLessThanTwo slot.
        /// </summary>
        public void remove_NumberValuesSetToLessThanTwo(
                __CThreeDGrid_NumberValuesSetToLessThanTwoEventHandler 
                stopDelegate) {
            lock(this) {
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __CThreeDGrid_SinkHelper tmpSinkHelper =
                            (__CThreeDGrid_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper
                            .m_NumberValuesSetToLessThanTwoDelegate)
                    {
                        if(tmpSinkHelper
                                .m_NumberValuesSetToLessThanTwoDelegate
                                .Equals(stopDelegate))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            if(1 >= intCount)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;;
                            }
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Only stores the container; the connection point is not looked up until the first
        /// subscription. A null baseObject passes this cast and fails only later, in Init.
        /// </summary>
        public __CThreeDGrid_EventProvider(Object baseObject) {
            m_ConnectionPointContainer = (UCOMIConnectionPointContainer)
                    baseObject;
        }

        /// <summary>
        /// Only suppresses finalization; registrations made through add_ methods stay in place
        /// until each one is removed through its remove_ method.
        /// </summary>
        public void Dispose() {
            GC.SuppressFinalize(this);
        }
    }
}
