/*
 * Connects managed handlers for the single CTranslation ValuesChanged event to the COM object's
 * connection point. Subscribing finds the connection point the first time, then registers a new
 * sink helper with Advise and keeps it with its cookie and delegate. Unsubscribing finds the first
 * helper with an equal delegate, calls Unadvise, and releases the connection point when that
 * helper was the last one.
 */
#pragma warning disable 1591

namespace ThreeD{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Helper class that connects managed delegates to the CTranslation COM connection point.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    internal sealed class __CTranslation_EventProvider 
        : __CTranslation_Event, IDisposable
    {
        /// <summary>
        /// Routes interface subscriptions to the locked add_/remove_ methods below.
        /// </summary>
        event __CTranslation_ValuesChangedEventHandler __CTranslation_Event.ValuesChanged { add { add_ValuesChanged(value); } remove { remove_ValuesChanged(value); } }

        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Runs only while no connection is held; it finds the connection point for a fixed
        /// interface ID and starts an empty helper list.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            Guid tmpIID = new Guid(0xD20D31FA, 0x0683, 0x48A0, 0xBF, 0x6F, 
                    0x73, 0x2D, 0xDE, 0x4D, 0x1F, 0xA6);
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, 
                    out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new ArrayList();
        }

        public void add_ValuesChanged(__CTranslation_ValuesChangedEventHandler 
                NewDelegate) {
            // Each call makes its own Advise registration, so a delegate added twice needs two
            // removals.
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __CTranslation_SinkHelper tmpSinkHelper =
                        new __CTranslation_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_ValuesChangedDelegate = NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        public void remove_ValuesChanged(
                __CTranslation_ValuesChangedEventHandler stopDelegate) {
            lock(this) {
                // A null list, before any subscription or after the last removal, gives a count of
                // 0 and skips the loop.
                int intCount = null == m_aEventSinkHelpers ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __CTranslation_SinkHelper tmpSinkHelper =
                            (__CTranslation_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper.m_ValuesChangedDelegate)
                    {
                        if(tmpSinkHelper.m_ValuesChangedDelegate
                                .Equals(stopDelegate))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            // intCount is the count before RemoveAt, so 1 means the list is now
                            // empty; the connection point is then released and the next add_ runs
                            // Init again.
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
        /// Stores the container without querying it; a null argument fails only on the first
        /// subscription.
        /// </summary>
        public __CTranslation_EventProvider(Object baseObject) {
            m_ConnectionPointContainer = (UCOMIConnectionPointContainer)
                    baseObject;
        }

        /// <summary>
        /// Only suppresses finalization; it does not call Unadvise or release the connection point.
        /// </summary>
        public void Dispose() {
            GC.SuppressFinalize(this);
        }
    }
}
