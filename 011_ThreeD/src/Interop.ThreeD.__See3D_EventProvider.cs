/*
 * Adapts the COM connection-point event model to .NET events for the __See3D_Event interface. The
 * constructor keeps the source object as a connection-point container. The first handler added to
 * any of the six events calls Init, which looks up one connection point by interface ID and starts
 * a shared list of sink helpers. Each add creates a new __See3D_SinkHelper, advises it on that
 * connection point, and records its cookie and the one delegate it carries. Each remove finds the
 * first matching helper, unadvises it by cookie, and releases the connection point when the shared
 * list's last helper goes. All adds and removes lock on the instance, so they run one at a time.
 */
namespace ThreeD {
    internal sealed partial class __See3D_EventProvider :
        ThreeD.__See3D_Event,
        System.IDisposable {
        /// <summary>
        /// Each explicit interface event forwards to the matching public add_/remove_ method, so
        /// subscribing through __See3D_Event and calling those methods directly go through the same
        /// sink bookkeeping.
        /// </summary>
        event __See3D_NeedArraysEventHandler __See3D_Event.NeedArrays { add { add_NeedArrays(value); } remove { remove_NeedArrays(value); } }
        event __See3D_NeedValueAndIncludeArraysEventHandler __See3D_Event.NeedValueAndIncludeArrays { add { add_NeedValueAndIncludeArrays(value); } remove { remove_NeedValueAndIncludeArrays(value); } }
        event __See3D_NeedValueArrayEventHandler __See3D_Event.NeedValueArray { add { add_NeedValueArray(value); } remove { remove_NeedValueArray(value); } }
        event __See3D_AnnounceMessageEventHandler __See3D_Event.AnnounceMessage { add { add_AnnounceMessage(value); } remove { remove_AnnounceMessage(value); } }
        event __See3D_CView3DChangedEventHandler __See3D_Event.CView3DChanged { add { add_CView3DChanged(value); } remove { remove_CView3DChanged(value); } }
        event __See3D_dataPointPickedEventHandler __See3D_Event.dataPointPicked { add { add_dataPointPicked(value); } remove { remove_dataPointPicked(value); } }


        /// <summary>
        /// Source object cast in the constructor; Init needs it set and uses it only to find the
        /// connection point.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Sink helpers for all six events together, in subscription order. It is null before the
        /// first add and again after the last remove, so its count is the total number of live
        /// subscriptions across all events.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Connection point every helper is advised on; null means no subscription is active and
        /// the next add must call Init.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Called only from the add methods while m_ConnectionPoint is null, inside their lock.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.UCOMIConnectionPoint pcp = null;
            // Interface ID of the event interface whose connection point is requested, built with
            // the Guid(byte[]) constructor, which needs exactly 16 bytes.
            System.Guid tmp_guid =
                new System.Guid(new System.Byte[] {
                    ((System.Byte)(166)),
                    ((System.Byte)(57)),
                    ((System.Byte)(178)),
                    ((System.Byte)(129)),
                    ((System.Byte)(224)),
                    ((System.Byte)(7)),
                    ((System.Byte)(89)),
                    ((System.Byte)(70)),
                    ((System.Byte)(142)),
                    ((System.Byte)(245)),
                    ((System.Byte)(214)),
                    ((System.Byte)(244)),
                    ((System.Byte)(227)),
                    ((System.Byte)(245)),
                    ((System.Byte)(38)),
                    ((System.Byte)(213)) });
            // Looks up the connection point for that interface ID on the source; the ref and out
            // parameters follow the interop signature.
            this.m_ConnectionPointContainer.FindConnectionPoint(
                ref tmp_guid, out pcp);
            this.m_ConnectionPoint = pcp;
            // A fresh list here keeps the list and the connection point in step: both become
            // non-null together here and null together in the remove methods.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        /// <summary>
        /// Every call adds an independent subscription, even for a handler already added; adding
        /// the same delegate twice advises two helpers that each hold it.
        /// </summary>
        public void add_dataPointPicked(__See3D_dataPointPickedEventHandler handler) {
            lock (this) {
                // Lazy set-up: the first subscription, or the first after the last one was
                // removed, finds the connection point.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // One helper per handler; only this event's delegate field is assigned below.
                ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                    new ThreeD.__See3D_SinkHelper();
                System.Int32 tmp_Cookie = 0;
                // Advise hands the helper to the source and returns the cookie that Unadvise later
                // needs to disconnect exactly this helper.
                m_ConnectionPoint.Advise(
                    (System.Object)(tmp_SinkHelper), out tmp_Cookie);
                tmp_SinkHelper.m_dwCookie = tmp_Cookie;
                tmp_SinkHelper.m_dataPointPickedDelegate = handler;
                // Recording the helper lets the remove method find it by delegate and reach its
                // cookie.
                m_aEventSinkHelpers.Add(
                    (System.Object)(tmp_SinkHelper));
            }
        }
        /// <summary>
        /// Removes only the first helper whose dataPointPicked delegate equals handler under
        /// delegate equality. An unknown handler matches nothing, so the call changes nothing.
        /// </summary>
        public void remove_dataPointPicked(__See3D_dataPointPickedEventHandler handler) {
            lock (this) {
                // n is the shared count before removal; when the list is null because nothing is
                // subscribed, the loop never runs.
                System.Int32 n = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < n); (i)++) {
                    ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                        ((ThreeD.__See3D_SinkHelper)
                        (m_aEventSinkHelpers[i]));
                    // The null check skips helpers whose field for this event is null without
                    // calling Equals on them, so a null handler never matches.
                    if ((tmp_SinkHelper.m_dataPointPickedDelegate != null)
                                && tmp_SinkHelper.m_dataPointPickedDelegate.Equals(
                                    handler)) {
                        // The helper is taken out of the list before Unadvise, and the loop always
                        // breaks right after, so the index shift from RemoveAt never affects a
                        // later iteration.
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(tmp_SinkHelper.m_dwCookie);
                        // Worked case: with helpers [A, B] across any events, n is 2, so removing
                        // A only breaks and the connection point stays. A later removal of B sees
                        // n = 1 and takes the else branch.
                        if ((1 < n)) {
                            break;
                        }
                        else {
                            // Last subscription gone: the COM reference to the connection point is
                            // released and both fields are reset, so the next add calls Init
                            // again.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(
                                this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Same pattern as add_dataPointPicked, storing the handler in the helper's CView3DChanged
        /// field; the lock keeps the null check and Init together against other adds.
        /// </summary>
        public void add_CView3DChanged(__See3D_CView3DChangedEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                    new ThreeD.__See3D_SinkHelper();
                System.Int32 tmp_Cookie = 0;
                m_ConnectionPoint.Advise(
                    (System.Object)(tmp_SinkHelper), out tmp_Cookie);
                tmp_SinkHelper.m_dwCookie = tmp_Cookie;
                tmp_SinkHelper.m_CView3DChangedDelegate = handler;
                m_aEventSinkHelpers.Add(
                    (System.Object)(tmp_SinkHelper));
            }
        }
        /// <summary>
        /// Because n counts helpers of all events, removing the only CView3DChanged handler keeps
        /// the connection point if, say, an AnnounceMessage handler is still subscribed (n = 2,
        /// break).
        /// </summary>
        public void remove_CView3DChanged(__See3D_CView3DChangedEventHandler handler) {
            lock (this) {
                System.Int32 n = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < n); (i)++) {
                    ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                        ((ThreeD.__See3D_SinkHelper)
                        (m_aEventSinkHelpers[i]));
                    if ((tmp_SinkHelper.m_CView3DChangedDelegate != null)
                                && tmp_SinkHelper.m_CView3DChangedDelegate.Equals(
                                    handler)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        // Unadvise uses the cookie saved at add time, which identifies this helper
                        // only.
                        m_ConnectionPoint.Unadvise(tmp_SinkHelper.m_dwCookie);
                        if ((1 < n)) {
                            break;
                        }
                        else {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(
                                this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Adds an AnnounceMessage subscription through its own advised helper.
        /// </summary>
        public void add_AnnounceMessage(__See3D_AnnounceMessageEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                    new ThreeD.__See3D_SinkHelper();
                System.Int32 tmp_Cookie = 0;
                m_ConnectionPoint.Advise(
                    (System.Object)(tmp_SinkHelper), out tmp_Cookie);
                tmp_SinkHelper.m_dwCookie = tmp_Cookie;
                tmp_SinkHelper.m_AnnounceMessageDelegate = handler;
                m_aEventSinkHelpers.Add(
                    (System.Object)(tmp_SinkHelper));
            }
        }
        /// <summary>
        /// With one helper left (n = 1) that matches, the else branch releases the connection
        /// point; with n = 1 and no match, the loop simply ends.
        /// </summary>
        public void remove_AnnounceMessage(__See3D_AnnounceMessageEventHandler handler) {
            lock (this) {
                System.Int32 n = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < n); (i)++) {
                    ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                        ((ThreeD.__See3D_SinkHelper)
                        (m_aEventSinkHelpers[i]));
                    if ((tmp_SinkHelper.m_AnnounceMessageDelegate != null)
                                && tmp_SinkHelper.m_AnnounceMessageDelegate.Equals(
                                    handler)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(tmp_SinkHelper.m_dwCookie);
                        if ((1 < n)) {
                            break;
                        }
                        else {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(
                                this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Adds a NeedValueArray subscription. If Init throws before assigning m_ConnectionPoint,
        /// it stays null, no helper is recorded, and the next add tries the lookup again.
        /// </summary>
        public void add_NeedValueArray(__See3D_NeedValueArrayEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                    new ThreeD.__See3D_SinkHelper();
                System.Int32 tmp_Cookie = 0;
                // If Advise throws, the helper is never added to the list, so no remove call can
                // find it.
                m_ConnectionPoint.Advise(
                    (System.Object)(tmp_SinkHelper), out tmp_Cookie);
                tmp_SinkHelper.m_dwCookie = tmp_Cookie;
                tmp_SinkHelper.m_NeedValueArrayDelegate = handler;
                m_aEventSinkHelpers.Add(
                    (System.Object)(tmp_SinkHelper));
            }
        }
        /// <summary>
        /// Removes one NeedValueArray subscription; dropping a handler added several times takes
        /// one call per earlier add.
        /// </summary>
        public void remove_NeedValueArray(__See3D_NeedValueArrayEventHandler handler) {
            lock (this) {
                System.Int32 n = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < n); (i)++) {
                    ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                        ((ThreeD.__See3D_SinkHelper)
                        (m_aEventSinkHelpers[i]));
                    if ((tmp_SinkHelper.m_NeedValueArrayDelegate != null)
                                && tmp_SinkHelper.m_NeedValueArrayDelegate.Equals(
                                    handler)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(tmp_SinkHelper.m_dwCookie);
                        if ((1 < n)) {
                            break;
                        }
                        else {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(
                                this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Adds a NeedValueAndIncludeArrays subscription the same way, with its own helper and
        /// cookie.
        /// </summary>
        public void add_NeedValueAndIncludeArrays(__See3D_NeedValueAndIncludeArraysEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                    new ThreeD.__See3D_SinkHelper();
                System.Int32 tmp_Cookie = 0;
                m_ConnectionPoint.Advise(
                    (System.Object)(tmp_SinkHelper), out tmp_Cookie);
                tmp_SinkHelper.m_dwCookie = tmp_Cookie;
                tmp_SinkHelper.m_NeedValueAndIncludeArraysDelegate = handler;
                m_aEventSinkHelpers.Add(
                    (System.Object)(tmp_SinkHelper));
            }
        }
        /// <summary>
        /// Removes the first NeedValueAndIncludeArrays helper whose delegate equals handler,
        /// scanning in subscription order.
        /// </summary>
        public void remove_NeedValueAndIncludeArrays(__See3D_NeedValueAndIncludeArraysEventHandler handler) {
            lock (this) {
                System.Int32 n = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < n); (i)++) {
                    ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                        ((ThreeD.__See3D_SinkHelper)
                        (m_aEventSinkHelpers[i]));
                    if ((tmp_SinkHelper.m_NeedValueAndIncludeArraysDelegate != null)
                                && tmp_SinkHelper.m_NeedValueAndIncludeArraysDelegate.Equals(
                                    handler)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(tmp_SinkHelper.m_dwCookie);
                        if ((1 < n)) {
                            break;
                        }
                        else {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(
                                this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Adds a NeedArrays subscription. Like every add, it needs m_ConnectionPointContainer set
        /// by the constructor before Init runs.
        /// </summary>
        public void add_NeedArrays(__See3D_NeedArraysEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                    new ThreeD.__See3D_SinkHelper();
                System.Int32 tmp_Cookie = 0;
                m_ConnectionPoint.Advise(
                    (System.Object)(tmp_SinkHelper), out tmp_Cookie);
                tmp_SinkHelper.m_dwCookie = tmp_Cookie;
                tmp_SinkHelper.m_NeedArraysDelegate = handler;
                m_aEventSinkHelpers.Add(
                    (System.Object)(tmp_SinkHelper));
            }
        }
        /// <summary>
        /// Removes one NeedArrays subscription. Afterwards m_aEventSinkHelpers may be null, which
        /// every remove method treats as zero subscriptions.
        /// </summary>
        public void remove_NeedArrays(__See3D_NeedArraysEventHandler handler) {
            lock (this) {
                System.Int32 n = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < n); (i)++) {
                    ThreeD.__See3D_SinkHelper tmp_SinkHelper =
                        ((ThreeD.__See3D_SinkHelper)
                        (m_aEventSinkHelpers[i]));
                    if ((tmp_SinkHelper.m_NeedArraysDelegate != null)
                                && tmp_SinkHelper.m_NeedArraysDelegate.Equals(
                                    handler)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(tmp_SinkHelper.m_dwCookie);
                        if ((1 < n)) {
                            break;
                        }
                        else {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(
                                this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// The cast throws InvalidCastException if obj does not implement
        /// UCOMIConnectionPointContainer; no connection point is looked up until the first add.
        /// </summary>
        public __See3D_EventProvider(System.Object obj) {
            this.m_ConnectionPointContainer =
                ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(obj));
        }
        /// <summary>
        /// Only suppresses finalization; advised helpers and the connection point are released
        /// solely by the remove methods when the last subscription goes.
        /// </summary>
        public void Dispose() {
            System.GC.SuppressFinalize(this);
        }
    }
}
