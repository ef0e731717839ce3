/*
 * Adapts COM connection-point events from six source objects to .NET events, one provider class
 * per source, each implementing its event interface by forwarding the accessors to public add_ and
 * remove_ methods. The first add looks up the connection point on the object given to the
 * constructor, and every add then advises a fresh sink helper and keeps it, with its cookie and
 * delegate, in a list. A remove unadvises the first helper holding an equal delegate; when that
 * helper was the only entry, the connection point is released and both fields go back to null, so
 * a later add starts over through Init. Every add and remove method locks on the provider itself,
 * because they all share that list and connection point.
 */
namespace ThreeD {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    internal sealed partial class __CView3D_EventProvider : __CView3D_Event, IDisposable {
        /// <summary>
        /// All four accessors forward to the public methods below, so the four events share one
        /// connection point, one lock and one sink list.
        /// </summary>
        event __CView3D_SetViewtoDefaultEventHandler __CView3D_Event.SetViewtoDefault { add { add_SetViewtoDefault(value); } remove { remove_SetViewtoDefault(value); } }
        event __CView3D_CView3DChangedEventHandler __CView3D_Event.CView3DChanged { add { add_CView3DChanged(value); } remove { remove_CView3DChanged(value); } }
        event __CView3D_NewMinimumViewValueEventHandler __CView3D_Event.NewMinimumViewValue { add { add_NewMinimumViewValue(value); } remove { remove_NewMinimumViewValue(value); } }
        event __CView3D_NewMaximumViewValueEventHandler __CView3D_Event.NewMaximumViewValue { add { add_NewMaximumViewValue(value); } remove { remove_NewMaximumViewValue(value); } }

        
        /// <summary>
        /// Set only by the constructor; Init reads it each time the connection point has to be
        /// looked up again after a teardown.
        /// </summary>
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// One sink helper per successful add across all four events; null before the first add and
        /// again after the last removal, so readers must allow for null.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null means not initialised: add methods call Init when it is null, and the remove
        /// methods set it back to null after releasing it.
        /// </summary>
        private UCOMIConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point for the interface named by tmpIID and starts an empty
        /// list; the fields are assigned only after FindConnectionPoint returns, so if the lookup
        /// throws, m_ConnectionPoint stays null and the next add tries again.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            Guid tmpIID = new Guid(0xa088ac0d, 0xf536, 0x4fc2, 0x8b, 0xbe, 0x17, 8, 0x9e, 0x82, 0xcd, 0x8a);
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Each call advises its own helper, so adding the same delegate twice makes two
        /// connections, and each one needs its own remove.
        /// </summary>
        public void add_NewMaximumViewValue(__CView3D_NewMaximumViewValueEventHandler value) {
            // Locking on this makes Init, Advise and the list update one step relative to every
            // other add and remove method of this provider.
            System.Threading.Monitor.Enter(this);
            try {
                // True on the first add and again after the last sink was removed.
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __CView3D_SinkHelper tmpSinkHelper = new __CView3D_SinkHelper();
                int tmpCookie;
                // Advise returns the cookie that names this connection; it is kept on the helper
                // because Unadvise needs it when the handler is removed.
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                // Only this delegate field is set and the other three stay null, which lets the
                // remove methods tell apart helpers for different events in the shared list.
                tmpSinkHelper.m_NewMaximumViewValueDelegate = value;
                // Reached only if Advise did not throw, so a failed Advise leaves the list
                // unchanged and the exception passes to the caller after the lock is released.
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Disconnects the first helper whose NewMaximumViewValue delegate equals value by
        /// Delegate.Equals, so a handler rebuilt from the same method and target also matches; with
        /// no match or an empty provider nothing changes.
        /// </summary>
        public void remove_NewMaximumViewValue(__CView3D_NewMaximumViewValueEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                // The count is read once before any removal; a null list counts as zero and the
                // loop is skipped.
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __CView3D_SinkHelper tmpSinkHelper = ((__CView3D_SinkHelper)(m_aEventSinkHelpers[index]));
                    // Helpers registered for the other three events hold null here and are passed
                    // over.
                    if (((tmpSinkHelper.m_NewMaximumViewValueDelegate != null) 
                                && tmpSinkHelper.m_NewMaximumViewValueDelegate.Equals(value))) {
                        // Every path after RemoveAt ends in break, so the shifted indices are
                        // never read again.
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                        // tmpCount is the size before removal, so this holds while another helper
                        // for any of the four events remains; for example, with one CView3DChanged
                        // helper and this one listed, tmpCount is 2 and the connection point is
                        // kept.
                        if ((tmpCount > 1)) {
                            break;
                        }
                        else {
                            // The last helper is gone, so the connection point wrapper is released
                            // and both fields are nulled, returning the provider to its freshly
                            // constructed state.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Follows the same steps as add_NewMaximumViewValue, but the helper carries the delegate
        /// in its NewMinimumViewValue field.
        /// </summary>
        public void add_NewMinimumViewValue(__CView3D_NewMinimumViewValueEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __CView3D_SinkHelper tmpSinkHelper = new __CView3D_SinkHelper();
                int tmpCookie;
                // Each add gets its own cookie even when other sinks, for this or another event,
                // are already advised on the same connection point.
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_NewMinimumViewValueDelegate = value;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Matches only helpers whose NewMinimumViewValue delegate equals value, and takes out at
        /// most one per call.
        /// </summary>
        public void remove_NewMinimumViewValue(__CView3D_NewMinimumViewValueEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __CView3D_SinkHelper tmpSinkHelper = ((__CView3D_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((tmpSinkHelper.m_NewMinimumViewValueDelegate != null) 
                                && tmpSinkHelper.m_NewMinimumViewValueDelegate.Equals(value))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                        // For example, a list holding just this helper gives tmpCount 1, so the
                        // else branch releases the connection point.
                        if ((tmpCount > 1)) {
                            break;
                        }
                        else {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers a CView3DChanged handler through a newly advised helper, creating the
        /// connection point first if none is held.
        /// </summary>
        public void add_CView3DChanged(__CView3D_CView3DChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __CView3D_SinkHelper tmpSinkHelper = new __CView3D_SinkHelper();
                int tmpCookie;
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                // The delegate is stored in the CView3DChanged field only, which keeps this helper
                // invisible to the other three remove methods.
                tmpSinkHelper.m_CView3DChangedDelegate = value;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one helper whose CView3DChanged delegate equals value; helpers for the other
        /// events only affect the count that decides teardown.
        /// </summary>
        public void remove_CView3DChanged(__CView3D_CView3DChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __CView3D_SinkHelper tmpSinkHelper = ((__CView3D_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((tmpSinkHelper.m_CView3DChangedDelegate != null) 
                                && tmpSinkHelper.m_CView3DChangedDelegate.Equals(value))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                        // Other listed helpers, whatever event they serve, keep the shared
                        // connection point alive.
                        if ((tmpCount > 1)) {
                            break;
                        }
                        else {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers a SetViewtoDefault handler; duplicates are allowed and each one gets a
        /// separate connection.
        /// </summary>
        public void add_SetViewtoDefault(__CView3D_SetViewtoDefaultEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __CView3D_SinkHelper tmpSinkHelper = new __CView3D_SinkHelper();
                int tmpCookie;
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_SetViewtoDefaultDelegate = value;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first helper whose SetViewtoDefault delegate equals value; a second equal
        /// registration stays connected until another call.
        /// </summary>
        public void remove_SetViewtoDefault(__CView3D_SetViewtoDefaultEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __CView3D_SinkHelper tmpSinkHelper = ((__CView3D_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((tmpSinkHelper.m_SetViewtoDefaultDelegate != null) 
                                && tmpSinkHelper.m_SetViewtoDefaultDelegate.Equals(value))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                        // Teardown happens only when this helper was the list's single entry.
                        if ((tmpCount > 1)) {
                            break;
                        }
                        else {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Only stores the object as a connection-point container; the cast throws
        /// InvalidCastException if the object lacks that interface, and no connection is made until
        /// the first add.
        /// </summary>
        public __CView3D_EventProvider(object rcw) {
            m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(rcw));
        }
        
        /// <summary>
        /// Only suppresses finalization; it neither unadvises listed sinks nor releases the
        /// connection point, which happens only when a remove method takes out the last sink.
        /// </summary>
        public void Dispose() {
            System.GC.SuppressFinalize(this);
        }
    }
    
    internal sealed partial class __CRotation_EventProvider : __CRotation_Event, IDisposable {
        /// <summary>
        /// This provider has a single event, so every list entry carries a ValuesChanged delegate.
        /// </summary>
        event __CRotation_ValuesChangedEventHandler __CRotation_Event.ValuesChanged { add { add_ValuesChanged(value); } remove { remove_ValuesChanged(value); } }

        
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Null until the first add and after the last remove; each entry holds one cookie from
        /// Advise.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        private UCOMIConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Finds the connection point for tmpIID and starts a new list; both assignments come after
        /// the lookup, so a failed lookup leaves the provider uninitialised.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            Guid tmpIID = new Guid(0xec5cba9a, 0xb143, 0x4f84, 0xb8, 0xb2, 0x8a, 0x47, 0x5e, 0x83, 0xf9, 50);
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Lazily initialises, advises a new helper, then records its cookie and delegate before
        /// listing it.
        /// </summary>
        public void add_ValuesChanged(__CRotation_ValuesChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __CRotation_SinkHelper tmpSinkHelper = new __CRotation_SinkHelper();
                int tmpCookie;
                // The returned cookie is the only handle Unadvise accepts, so it must be stored
                // before the helper is listed.
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ValuesChangedDelegate = value;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Uses the same match and teardown rules as the other remove methods, with the release
        /// steps after the break rather than in an else branch; control flow is the same.
        /// </summary>
        public void remove_ValuesChanged(__CRotation_ValuesChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __CRotation_SinkHelper tmpSinkHelper = ((__CRotation_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((tmpSinkHelper.m_ValuesChangedDelegate != null) 
                                && tmpSinkHelper.m_ValuesChangedDelegate.Equals(value))) {
            			m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						// With tmpCount 1 this break is skipped and execution falls through to the
						// release below.
						if ((tmpCount > 1)) 
						    break;
						System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Stores the container; the first add performs the actual lookup and connection.
        /// </summary>
        public __CRotation_EventProvider(object rcw) {
            m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(rcw));
        }
        
        /// <summary>
        /// Leaves the connection state untouched; only removing the last handler releases it.
        /// </summary>
        public void Dispose() {
            System.GC.SuppressFinalize(this);
        }
    }
    
    internal sealed partial class __CValueandDiff_EventProvider : __CValueandDiff_Event, IDisposable {
        /// <summary>
        /// The only event of this provider, forwarded to add_ValuesModified and
        /// remove_ValuesModified.
        /// </summary>
        event __CValueandDiff_ValuesModifiedEventHandler __CValueandDiff_Event.ValuesModified { add { add_ValuesModified(value); } remove { remove_ValuesModified(value); } }

        
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        private UCOMIConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point for tmpIID on the stored container and starts an empty
        /// sink list.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            Guid tmpIID = new Guid(0xca9e4d92, 0x2f9e, 0x4cdc, 160, 0x15, 0xe1, 0x70, 0x41, 0x61, 0xda, 0xc3);
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Adds one advised helper per call, creating the connection point on demand under the
        /// provider's lock.
        /// </summary>
        public void add_ValuesModified(__CValueandDiff_ValuesModifiedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __CValueandDiff_SinkHelper tmpSinkHelper = new __CValueandDiff_SinkHelper();
                int tmpCookie;
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                // The delegate is attached after Advise has returned the cookie.
                tmpSinkHelper.m_ValuesModifiedDelegate = value;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unadvises the first helper whose ValuesModified delegate equals value, or does nothing
        /// when none matches or the list is null.
        /// </summary>
        public void remove_ValuesModified(__CValueandDiff_ValuesModifiedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __CValueandDiff_SinkHelper tmpSinkHelper = ((__CValueandDiff_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((tmpSinkHelper.m_ValuesModifiedDelegate != null) 
                                && tmpSinkHelper.m_ValuesModifiedDelegate.Equals(value))) {
            			m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						// For example, two registrations give tmpCount 2, so removing one keeps
						// the connection point for the other.
						if ((tmpCount > 1)) 
						    break;
						System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Casting here means an object without a connection-point container fails at construction
        /// rather than on the first add.
        /// </summary>
        public __CValueandDiff_EventProvider(object rcw) {
            m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(rcw));
        }
        
        /// <summary>
        /// Only suppresses finalization.
        /// </summary>
        public void Dispose() {
            System.GC.SuppressFinalize(this);
        }
    }
    
    internal sealed partial class __CScaling_EventProvider : __CScaling_Event, IDisposable {
        /// <summary>
        /// The single ValuesChanged event of this provider, routed through the public accessors
        /// below.
        /// </summary>
        event __CScaling_ValuesChangedEventHandler __CScaling_Event.ValuesChanged { add { add_ValuesChanged(value); } remove { remove_ValuesChanged(value); } }

        
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        private UCOMIConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Runs on the first add and again on an add after a full teardown, fetching a fresh
        /// connection point each time.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            Guid tmpIID = new Guid(0xeb790fc4, 0x8b18, 0x49ee, 0xba, 0xd3, 9, 0xcc, 0x66, 160, 0x1d, 0xb3);
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Advises a new helper for value; calling it twice with the same delegate leaves two list
        /// entries.
        /// </summary>
        public void add_ValuesChanged(__CScaling_ValuesChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __CScaling_SinkHelper tmpSinkHelper = new __CScaling_SinkHelper();
                int tmpCookie;
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                // Set only after a successful Advise, so the listed helper always has both cookie
                // and delegate.
                tmpSinkHelper.m_ValuesChangedDelegate = value;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes at most one matching helper per call and releases the connection point when that
        /// helper was the last entry.
        /// </summary>
        public void remove_ValuesChanged(__CScaling_ValuesChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __CScaling_SinkHelper tmpSinkHelper = ((__CScaling_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((tmpSinkHelper.m_ValuesChangedDelegate != null) 
                                && tmpSinkHelper.m_ValuesChangedDelegate.Equals(value))) {
            			m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						// tmpCount counts entries before RemoveAt, so 1 means the list is now
						// empty.
						if ((tmpCount > 1)) 
						    break;
						System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Keeps the container only; the connection point is found lazily.
        /// </summary>
        public __CScaling_EventProvider(object rcw) {
            m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(rcw));
        }
        
        /// <summary>
        /// Nothing else is freed here.
        /// </summary>
        public void Dispose() {
            System.GC.SuppressFinalize(this);
        }
    }
    
    internal sealed partial class __clsGISStructurePrint_EventProvider : __clsGISStructurePrint_Event, IDisposable {
        /// <summary>
        /// The NewDXFFile event is this provider's only event and shares its list and connection
        /// point with no other.
        /// </summary>
        event __clsGISStructurePrint_NewDXFFileEventHandler __clsGISStructurePrint_Event.NewDXFFile { add { add_NewDXFFile(value); } remove { remove_NewDXFFile(value); } }

        
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        private UCOMIConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Finds the connection point named by tmpIID and resets the sink list to empty.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            Guid tmpIID = new Guid(0x42fb8a2e, 0xfc39, 0x4bd2, 0xae, 0xfe, 0xaf, 0xc5, 1, 0xd6, 0x5c, 0x77);
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Registers value on a newly advised helper, calling Init first when no connection point
        /// is held.
        /// </summary>
        public void add_NewDXFFile(__clsGISStructurePrint_NewDXFFileEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __clsGISStructurePrint_SinkHelper tmpSinkHelper = new __clsGISStructurePrint_SinkHelper();
                int tmpCookie;
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                // Each helper serves one registration, so its cookie and delegate are stored
                // together for the matching remove.
                tmpSinkHelper.m_NewDXFFileDelegate = value;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Searches from index 0 and stops at the first helper whose NewDXFFile delegate equals
        /// value.
        /// </summary>
        public void remove_NewDXFFile(__clsGISStructurePrint_NewDXFFileEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __clsGISStructurePrint_SinkHelper tmpSinkHelper = ((__clsGISStructurePrint_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((tmpSinkHelper.m_NewDXFFileDelegate != null) 
                                && tmpSinkHelper.m_NewDXFFileDelegate.Equals(value))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                        // Keeping the connection point while other helpers remain lets their
                        // cookies stay valid.
                        if ((tmpCount > 1)) {
                            break;
                        }
                        else {
                            // Releasing the wrapper and nulling both fields makes the next add
                            // start over with Init.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// The given object is used only through its connection-point container interface.
        /// </summary>
        public __clsGISStructurePrint_EventProvider(object rcw) {
            m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(rcw));
        }
        
        /// <summary>
        /// Only suppresses finalization.
        /// </summary>
        public void Dispose() {
            System.GC.SuppressFinalize(this);
        }
    }
    
    internal sealed partial class __CClippingPlaneInfo_EventProvider : __CClippingPlaneInfo_Event, IDisposable {
        /// <summary>
        /// Forwards the single ValuesChanged event to the public accessor methods below.
        /// </summary>
        event __CClippingPlaneInfo_ValuesChangedEventHandler __CClippingPlaneInfo_Event.ValuesChanged { add { add_ValuesChanged(value); } remove { remove_ValuesChanged(value); } }

        
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        private UCOMIConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Builds the connection state lazily: the connection point for tmpIID plus an empty sink
        /// list.
        /// </summary>
        private void Init() {
            UCOMIConnectionPoint tmpConnectionPoint = null;
            Guid tmpIID = new Guid(0xb60d0567, 0x2108, 0x4eea, 0xbc, 0xe8, 160, 70, 0x9e, 0xb1, 0x2a, 0xbb);
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Advises a helper per registration and keeps it so that remove_ValuesChanged can find its
        /// cookie.
        /// </summary>
        public void add_ValuesChanged(__CClippingPlaneInfo_ValuesChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                __CClippingPlaneInfo_SinkHelper tmpSinkHelper = new __CClippingPlaneInfo_SinkHelper();
                int tmpCookie;
                // If Advise throws, nothing is listed and the finally block still releases the
                // lock.
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ValuesChangedDelegate = value;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one helper whose ValuesChanged delegate equals value; a delegate never added
        /// leaves everything as it was.
        /// </summary>
        public void remove_ValuesChanged(__CClippingPlaneInfo_ValuesChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                int tmpCount = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; (index < tmpCount); index = (index + 1)) {
                    __CClippingPlaneInfo_SinkHelper tmpSinkHelper = ((__CClippingPlaneInfo_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((tmpSinkHelper.m_ValuesChangedDelegate != null) 
                                && tmpSinkHelper.m_ValuesChangedDelegate.Equals(value))) {
            			m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						// Example: three listed helpers give tmpCount 3, so removing one breaks
						// here and two stay advised.
						if ((tmpCount > 1)) 
						    break;
						System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Stores the container; no COM connection exists until the first add.
        /// </summary>
        public __CClippingPlaneInfo_EventProvider(object rcw) {
            m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(rcw));
        }
        
        /// <summary>
        /// Connection teardown is left to the remove method removing the last helper.
        /// </summary>
        public void Dispose() {
            System.GC.SuppressFinalize(this);
        }
    }
}
