/*
 * Connects managed handlers for the three clsAxesForCube events to the COM object's connection
 * point. Any first subscription looks up the connection point; each subscription then gets its own
 * sink helper, registered with Advise, with its cookie and one delegate slot filled. All three
 * events share one helper list, so removing a handler releases the connection point only when no
 * helper for any of the three events is left.
 */
#pragma warning disable 1591

namespace ThreeD{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Helper class that connects managed delegates to the clsAxesForCube COM connection point.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    internal sealed class __clsAxesForCube_EventProvider 
        : __clsAxesForCube_Event, IDisposable
    {
        /// <summary>
        /// Explicit interface events pass each subscribe or unsubscribe call to the matching public
        /// method, so all of them share the same lock and list.
        /// </summary>
        event __clsAxesForCube_DrawingNumbersOptionsChangedEventHandler __clsAxesForCube_Event.DrawingNumbersOptionsChanged { add { add_DrawingNumbersOptionsChanged(value); } remove { remove_DrawingNumbersOptionsChanged(value); } }
        event __clsAxesForCube_NorthArrowOptionsChangedEventHandler __clsAxesForCube_Event.NorthArrowOptionsChanged { add { add_NorthArrowOptionsChanged(value); } remove { remove_NorthArrowOptionsChanged(value); } }
        event __clsAxesForCube_NewCubeSetEventHandler __clsAxesForCube_Event.NewCubeSet { add { add_NewCubeSet(value); } remove { remove_NewCubeSet(value); } }

        /// <summary>
        /// Given by the constructor and used only by Init, which may run again after the connection
        /// point has been released.
        /// </summary>
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Shared by all three events; null until the first subscription and again after the last
        /// removal.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means no connection is held; add_ methods call Init when they find it null.
        /// </summary>
        private UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for a fixed interface ID and starts an empty helper list;
        /// it is only called while no connection is held.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            Guid tmpIID = new Guid(0x7A698F64, 0xF21F, 0x4E2E, 0xAD, 0xCD, 
                    0xA9, 0xFF, 0x1E, 0xB9, 0x42, 0x8A);
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, 
                    out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Each call creates a new sink helper and a new Advise registration, keeping the returned
        /// cookie so that Unadvise can cancel exactly this one.
        /// </summary>
        public void add_NewCubeSet(__clsAxesForCube_NewCubeSetEventHandler 
                NewDelegate) {
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __clsAxesForCube_SinkHelper tmpSinkHelper =
                        new __clsAxesForCube_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_NewCubeSetDelegate = NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Finds the first helper whose NewCubeSet slot holds a delegate equal to stopDelegate;
        /// helpers for the other two events have a null slot and are skipped.
        /// </summary>
        public void remove_NewCubeSet(
                __clsAxesForCube_NewCubeSetEventHandler stopDelegate) {
            lock(this) {
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __clsAxesForCube_SinkHelper tmpSinkHelper =
                            (__clsAxesForCube_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper.m_NewCubeSetDelegate)
                    {
                        if(tmpSinkHelper.m_NewCubeSetDelegate
                                .Equals(stopDelegate))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            // intCount counts helpers of all three events before RemoveAt. For
                            // example, with one NewCubeSet and one NorthArrowOptionsChanged
                            // handler it is 2, so the connection point stays until the second one
                            // is removed.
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
        /// Same steps as add_NewCubeSet, storing the delegate in the NorthArrowOptionsChanged slot.
        /// </summary>
        public void add_NorthArrowOptionsChanged(
                __clsAxesForCube_NorthArrowOptionsChangedEventHandler 
                NewDelegate) {
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __clsAxesForCube_SinkHelper tmpSinkHelper =
                        new __clsAxesForCube_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_NorthArrowOptionsChangedDelegate = NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Same matching, Unadvise and release steps as remove_NewCubeSet, looking only at the
        /// NorthArrowOptionsChanged slot.
        /// </summary>
        public void remove_NorthArrowOptionsChanged(
                __clsAxesForCube_NorthArrowOptionsChangedEventHandler 
                stopDelegate) {
            lock(this) {
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __clsAxesForCube_SinkHelper tmpSinkHelper =
                            (__clsAxesForCube_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper.
                            m_NorthArrowOptionsChangedDelegate)
                    {
                        if(tmpSinkHelper.m_NorthArrowOptionsChangedDelegate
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
        /// Same steps as add_NewCubeSet, storing the delegate in the DrawingNumbersOptionsChanged
        /// slot.
        /// </summary>
        public void add_DrawingNumbersOptionsChanged(
                __clsAxesForCube_DrawingNumbersOptionsChangedEventHandler 
                NewDelegate) {
            lock(this) {
                if(null == m_ConnectionPoint) {
                    Init();
                }
            
                __clsAxesForCube_SinkHelper tmpSinkHelper =
                        new __clsAxesForCube_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out cookie);
                tmpSinkHelper.m_dwCookie = cookie;
                tmpSinkHelper.m_DrawingNumbersOptionsChangedDelegate = 
                        NewDelegate;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }

        /// <summary>
        /// Same matching and release steps as remove_NewCubeSet, using the
        /// DrawingNumbersOptionsChanged slot; no match leaves everything unchanged.
        /// </summary>
        public void remove_DrawingNumbersOptionsChanged(
                __clsAxesForCube_DrawingNumbersOptionsChangedEventHandler 
                stopDelegate) {
            lock(this) {
                int intCount = (null == m_aEventSinkHelpers) ? 0 : m_aEventSinkHelpers.Count;
                for(int i = 0; i < intCount; i++) {
                    __clsAxesForCube_SinkHelper tmpSinkHelper =
                            (__clsAxesForCube_SinkHelper)m_aEventSinkHelpers[i];
                    if(null != tmpSinkHelper.
                            m_DrawingNumbersOptionsChangedDelegate)
                    {
                        if(tmpSinkHelper
                                .m_DrawingNumbersOptionsChangedDelegate
                                .Equals(stopDelegate))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper
                                    .m_dwCookie);
                            // The last helper has just been removed, so the connection point is
                            // released and both fields are reset, letting a later add_ call start
                            // over through Init.
                            if(1 >= intCount)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;;
                            }
                            // Only the first match is removed, so each earlier add_ call of the
                            // same delegate needs its own remove_ call.
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Casting to the container interface fails here if the object doesn't support it; a null
        /// argument is accepted and fails only in Init.
        /// </summary>
        public __clsAxesForCube_EventProvider(Object baseObject) {
            m_ConnectionPointContainer = (UCOMIConnectionPointContainer)
                    baseObject;
        }

        /// <summary>
        /// Only suppresses finalization; active registrations stay until each handler is removed.
        /// </summary>
        public void Dispose() {
            GC.SuppressFinalize(this);
        }
    }
}
