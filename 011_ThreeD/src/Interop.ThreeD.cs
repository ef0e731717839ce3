/*
 * Connects .NET event handlers to the COM connection points of seven COM event interfaces, with
 * one provider class for each interface. Each provider treats its parent object as a connection
 * point container. When the first handler is added, it looks up the connection point for its
 * interface by GUID and creates a list of sink helpers. Every added handler gets its own sink
 * helper, which is advised on that connection point and keeps the cookie needed to unadvise it
 * later. Removing the last helper releases the connection point, so the next add starts again from
 * the lookup.
 */
using System;
using System.Runtime.InteropServices;
using System.Collections;
namespace ThreeD
{
	/// <summary>Event class support for event CPointRange_valueChangedEventHandler</summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class __CPointRange_EventProvider : __CPointRange_Event, IDisposable
	{
		/// <summary>
		/// Routes subscriptions made through the event interface to add_valueChanged and
		/// remove_valueChanged, so both kinds of subscription share the same sink list and lock.
		/// </summary>
		event __CPointRange_valueChangedEventHandler __CPointRange_Event.valueChanged { add { add_valueChanged(value); } remove { remove_valueChanged(value); } }

		// parent object contains function to obtain connection point container
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Holds one sink helper per added handler, in the order they were added. It stays null
		/// until the first add calls Init, and is set back to null once the last helper is removed.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null means there is no live connection. add_valueChanged uses that null test to decide
		/// whether Init must run first.
		/// </summary>
		private UCOMIConnectionPoint m_ConnectionPoint;
		// constructor, called by parent object for each event ( there will be one for each event interface )
		public __CPointRange_EventProvider( object ParentObj ) {
			// The explicit cast throws InvalidCastException if the parent does not implement the
			// connection point container interface. The failure therefore shows up at
			// construction, not at the first subscription.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer) ParentObj ;
		}
		private void Init() {
			UCOMIConnectionPoint    tmp_ConnectionPoint = null ;
			// The Guid byte-array constructor needs exactly 16 bytes. This value identifies the
			// event interface whose connection point is requested.
			Guid tmp_EventGuid = new Guid( new byte[] {
				0x8A, 0xAD, 0x27, 0x7B, 0xAF, 0xB2, 0x37, 0x46,
				0xAA, 0x81, 0x91, 0xE3, 0xA7, 0x73, 0x2C, 0x85 } );
			// The lookup happens only here, so a container that never gets a handler is never
			// queried.
			m_ConnectionPointContainer.FindConnectionPoint( ref tmp_EventGuid , out tmp_ConnectionPoint ) ;
			m_ConnectionPoint = tmp_ConnectionPoint ;
			// A new list replaces any earlier one. This is consistent because Init runs only while
			// m_ConnectionPoint is null, which is also when the previous list was dropped.
			m_aEventSinkHelpers = new ArrayList();
		}
		public void add_valueChanged (__CPointRange_valueChangedEventHandler theHandler) {
			// Locking the provider makes add and remove on the same instance run one at a time.
			// Without it, a concurrent remove could release the connection point between the null
			// check and Advise.
			lock (this) {
				if ( null == m_ConnectionPoint) Init() ;
				__CPointRange_SinkHelper tmp_EventSinkHelper = new __CPointRange_SinkHelper();
				int intCookie = 0;
				// Advise runs before the helper is recorded. If Advise throws, the list is
				// unchanged and no cookie is kept for a connection that never formed.
				m_ConnectionPoint.Advise(tmp_EventSinkHelper , out intCookie );
				// The cookie is the only way to unadvise this particular sink later. It is stored
				// on the helper so remove_valueChanged can find it.
				tmp_EventSinkHelper.m_dwCookie = intCookie ;
				tmp_EventSinkHelper.m_valueChangedDelegate = theHandler ;
				// Adding the same delegate twice advises two separate sinks, so the handler then
				// runs twice per event until it is removed twice.
				m_aEventSinkHelpers.Add( tmp_EventSinkHelper) ;
			}
		}
		public void remove_valueChanged (__CPointRange_valueChangedEventHandler theHandler) {
			lock (this) {
				int intIndex, nCount ;
				// Before any add, or after the last removal, the list is null. The count is then 0
				// and the method returns without touching the connection point.
				nCount = ( null == m_aEventSinkHelpers ) ? 0 : m_aEventSinkHelpers.Count ;
				for( intIndex = 0 ; intIndex < nCount ; intIndex++ ) {
					__CPointRange_SinkHelper tmp_EventSinkHelper = (__CPointRange_SinkHelper) m_aEventSinkHelpers[intIndex];
					// Matching uses delegate equality, so a new delegate built on the same target
					// and method also matches. The null check skips helpers whose delegate was
					// never set.
					if ( tmp_EventSinkHelper.m_valueChangedDelegate != null && tmp_EventSinkHelper.m_valueChangedDelegate.Equals( theHandler ) ) {
						// The helper leaves the list before Unadvise. The break just below means
						// the index shift from RemoveAt never affects the loop.
						m_aEventSinkHelpers.RemoveAt(intIndex) ;
						m_ConnectionPoint.Unadvise( tmp_EventSinkHelper.m_dwCookie );
						// nCount was read before RemoveAt, so a value of 1 means the list is now
						// empty. For example, with two handlers added, the first removal sees 2
						// and keeps the connection, while the second sees 1 and releases it.
						if ( 1 >= nCount ) {
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null ;
							// Clearing both fields returns the provider to its starting state, so
							// a later add calls Init again and gets a fresh connection point.
							m_aEventSinkHelpers = null ;
						}
						// When duplicates exist, only the earliest matching registration is
						// unadvised per call.
						break ;    // remove only one.
					}
				}
			}
		}
		/// <summary>
		/// Only suppresses finalization. Sinks still advised stay connected until each of their
		/// handlers is removed.
		/// </summary>
		public void Dispose() {
			System.GC.SuppressFinalize(this) ;
		}
	}
	/// <summary>Event class support for event CLighting_LightingPropertiesChangedEventHandler</summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class __CLighting_EventProvider : __CLighting_Event, IDisposable
	{
		/// <summary>
		/// Forwards the interface event's add and remove accessors to the explicit methods below,
		/// which perform the connection point work.
		/// </summary>
		event __CLighting_LightingPropertiesChangedEventHandler __CLighting_Event.LightingPropertiesChanged { add { add_LightingPropertiesChanged(value); } remove { remove_LightingPropertiesChanged(value); } }

		// parent object contains function to obtain connection point container
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Has the same lifecycle as in the other providers: null until the first add, then null
		/// again after the last removal.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;
		// constructor, called by parent object for each event ( there will be one for each event interface )
		public __CLighting_EventProvider( object ParentObj ) {
			// Stores the parent only. No COM call is made until a handler is added.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer) ParentObj ;
		}
		private void Init() {
			UCOMIConnectionPoint    tmp_ConnectionPoint = null ;
			Guid tmp_EventGuid = new Guid( new byte[] {
				0xF6, 0x43, 0x1D, 0x0D, 0xC4, 0xD0, 0xB9, 0x40,
				0x90, 0x63, 0x86, 0x77, 0x2E, 0xEA, 0x6D, 0x95 } );
			// Requests the connection point for the lighting event interface, identified by the
			// GUID built just above.
			m_ConnectionPointContainer.FindConnectionPoint( ref tmp_EventGuid , out tmp_ConnectionPoint ) ;
			m_ConnectionPoint = tmp_ConnectionPoint ;
			m_aEventSinkHelpers = new ArrayList();
		}
		public void add_LightingPropertiesChanged 				(__CLighting_LightingPropertiesChangedEventHandler theHandler) {
			lock (this) {
				// The first add, or the first add after everything was removed, performs the
				// connection point lookup.
				if ( null == m_ConnectionPoint) Init() ;
				__CLighting_SinkHelper tmp_EventSinkHelper = new __CLighting_SinkHelper();
				int intCookie = 0;
				m_ConnectionPoint.Advise(tmp_EventSinkHelper , out intCookie );
				tmp_EventSinkHelper.m_dwCookie = intCookie ;
				tmp_EventSinkHelper.m_LightingPropertiesChangedDelegate = theHandler ;
				// The helper is recorded only after Advise has succeeded and the cookie has been
				// stored on it.
				m_aEventSinkHelpers.Add( tmp_EventSinkHelper) ;
			}
		}
		public void remove_LightingPropertiesChanged 			(__CLighting_LightingPropertiesChangedEventHandler theHandler) {
			lock (this) {
				int intIndex, nCount ;
				// A null list gives a count of 0, so removing a handler that was never added does
				// nothing.
				nCount = ( null == m_aEventSinkHelpers ) ? 0 : m_aEventSinkHelpers.Count ;
				for( intIndex = 0 ; intIndex < nCount ; intIndex++ ) {
					__CLighting_SinkHelper tmp_EventSinkHelper = (__CLighting_SinkHelper) m_aEventSinkHelpers[intIndex];
					if ( tmp_EventSinkHelper.m_LightingPropertiesChangedDelegate != null && tmp_EventSinkHelper.m_LightingPropertiesChangedDelegate.Equals( theHandler ) ) {
						m_aEventSinkHelpers.RemoveAt(intIndex) ;
						m_ConnectionPoint.Unadvise( tmp_EventSinkHelper.m_dwCookie );
						// A count of 1 or less, taken before RemoveAt, means this call just
						// removed the final helper, so the connection point is released.
						if ( 1 >= nCount ) {
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null ;
							m_aEventSinkHelpers = null ;
						}
						break ;    // remove only one.
					}
				}
			}
		}
		/// <summary>
		/// Does not unadvise anything. Cleanup happens only through the remove method.
		/// </summary>
		public void Dispose() {
			System.GC.SuppressFinalize(this) ;
		}
	}
	/// <summary>Event class support for event clsNorthArrow_propertyValueChangedEventHandler</summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class __clsNorthArrow_EventProvider : __clsNorthArrow_Event, IDisposable
	{
		/// <summary>
		/// Forwards subscriptions to the explicit add and remove methods that follow.
		/// </summary>
		event __clsNorthArrow_propertyValueChangedEventHandler __clsNorthArrow_Event.propertyValueChanged { add { add_propertyValueChanged(value); } remove { remove_propertyValueChanged(value); } }

		// parent object contains function to obtain connection point container
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;
		// constructor, called by parent object for each event ( there will be one for each event interface )
		public __clsNorthArrow_EventProvider( object ParentObj ) {
			// The cast requires a parent that implements the connection point container interface.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer) ParentObj ;
		}
		private void Init() {
			UCOMIConnectionPoint    tmp_ConnectionPoint = null ;
			Guid tmp_EventGuid = new Guid( new byte[] {
				0x7A, 0xBE, 0x83, 0x7E, 0x3E, 0x60, 0x52, 0x45,
				0xB0, 0x02, 0x7D, 0xAC, 0x42, 0xF3, 0xA8, 0x46 } );
			// The connection point is looked up lazily, under the caller's lock.
			m_ConnectionPointContainer.FindConnectionPoint( ref tmp_EventGuid , out tmp_ConnectionPoint ) ;
			m_ConnectionPoint = tmp_ConnectionPoint ;
			m_aEventSinkHelpers = new ArrayList();
		}
		public void add_propertyValueChanged (__clsNorthArrow_propertyValueChangedEventHandler theHandler) {
			lock (this) {
				if ( null == m_ConnectionPoint) Init() ;
				__clsNorthArrow_SinkHelper tmp_EventSinkHelper = new __clsNorthArrow_SinkHelper();
				int intCookie = 0;
				// Each subscription gets its own sink and cookie, rather than sharing one sink
				// among several delegates.
				m_ConnectionPoint.Advise(tmp_EventSinkHelper , out intCookie );
				tmp_EventSinkHelper.m_dwCookie = intCookie ;
				tmp_EventSinkHelper.m_propertyValueChangedDelegate = theHandler ;
				m_aEventSinkHelpers.Add( tmp_EventSinkHelper) ;
			}
		}
		public void remove_propertyValueChanged (__clsNorthArrow_propertyValueChangedEventHandler theHandler) {
			lock (this) {
				int intIndex, nCount ;
				// The count is taken once, before the loop, and the loop only reads the list until
				// a match is found.
				nCount = ( null == m_aEventSinkHelpers ) ? 0 : m_aEventSinkHelpers.Count ;
				for( intIndex = 0 ; intIndex < nCount ; intIndex++ ) {
					__clsNorthArrow_SinkHelper tmp_EventSinkHelper = (__clsNorthArrow_SinkHelper) m_aEventSinkHelpers[intIndex];
					if ( tmp_EventSinkHelper.m_propertyValueChangedDelegate != null && tmp_EventSinkHelper.m_propertyValueChangedDelegate.Equals( theHandler ) ) {
						m_aEventSinkHelpers.RemoveAt(intIndex) ;
						m_ConnectionPoint.Unadvise( tmp_EventSinkHelper.m_dwCookie );
						// Releases the COM connection point when the last helper is removed, and
						// nulls both fields so the next add re-runs Init.
						if ( 1 >= nCount ) {
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null ;
							m_aEventSinkHelpers = null ;
						}
						break ;    // remove only one.
					}
				}
			}
		}
		/// <summary>
		/// Only suppresses finalization.
		/// </summary>
		public void Dispose() {
			System.GC.SuppressFinalize(this) ;
		}
	}
	/// <summary>Event class support for event CPerspective_ValuesChangedEventHandler</summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class __CPerspective_EventProvider : __CPerspective_Event, IDisposable
	{
		/// <summary>
		/// Forwards the ValuesChanged subscription to add_ValuesChanged and remove_ValuesChanged.
		/// </summary>
		event __CPerspective_ValuesChangedEventHandler __CPerspective_Event.ValuesChanged { add { add_ValuesChanged(value); } remove { remove_ValuesChanged(value); } }

		// parent object contains function to obtain connection point container
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;
		// constructor, called by parent object for each event ( there will be one for each event interface )
		public __CPerspective_EventProvider( object ParentObj ) {
			// Keeps the parent as the connection point container for later lookups.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer) ParentObj ;
		}
		private void Init() {
			UCOMIConnectionPoint    tmp_ConnectionPoint = null ;
			Guid tmp_EventGuid = new Guid( new byte[] {
				0xF7, 0x14, 0x10, 0xA4, 0x12, 0xAB, 0xE6, 0x49,
				0x8A, 0x55, 0xD3, 0x50, 0x0C, 0x46, 0xD7, 0x03 } );
			// Finds the connection point for this provider's event interface.
			m_ConnectionPointContainer.FindConnectionPoint( ref tmp_EventGuid , out tmp_ConnectionPoint ) ;
			m_ConnectionPoint = tmp_ConnectionPoint ;
			m_aEventSinkHelpers = new ArrayList();
		}
		public void add_ValuesChanged (__CPerspective_ValuesChangedEventHandler theHandler) {
			lock (this) {
				// Init runs only while no connection point is held, so repeated adds reuse the
				// same connection point.
				if ( null == m_ConnectionPoint) Init() ;
				__CPerspective_SinkHelper tmp_EventSinkHelper = new __CPerspective_SinkHelper();
				int intCookie = 0;
				// The returned cookie identifies this sink for its later Unadvise.
				m_ConnectionPoint.Advise(tmp_EventSinkHelper , out intCookie );
				tmp_EventSinkHelper.m_dwCookie = intCookie ;
				tmp_EventSinkHelper.m_ValuesChangedDelegate = theHandler ;
				m_aEventSinkHelpers.Add( tmp_EventSinkHelper) ;
			}
		}
		public void remove_ValuesChanged (__CPerspective_ValuesChangedEventHandler theHandler) {
			lock (this) {
				int intIndex, nCount ;
				// A remove before any add sees a null list and does nothing.
				nCount = ( null == m_aEventSinkHelpers ) ? 0 : m_aEventSinkHelpers.Count ;
				for( intIndex = 0 ; intIndex < nCount ; intIndex++ ) {
					__CPerspective_SinkHelper tmp_EventSinkHelper = (__CPerspective_SinkHelper) m_aEventSinkHelpers[intIndex];
					if ( tmp_EventSinkHelper.m_ValuesChangedDelegate != null && tmp_EventSinkHelper.m_ValuesChangedDelegate.Equals( theHandler ) ) {
						m_aEventSinkHelpers.RemoveAt(intIndex) ;
						m_ConnectionPoint.Unadvise( tmp_EventSinkHelper.m_dwCookie );
						// With three handlers added, removals see counts of 3, 2 and 1. Only the
						// third releases the connection point.
						if ( 1 >= nCount ) {
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null ;
							m_aEventSinkHelpers = null ;
						}
						break ;    // remove only one.
					}
				}
			}
		}
		/// <summary>
		/// Sinks are not unadvised here.
		/// </summary>
		public void Dispose() {
			System.GC.SuppressFinalize(this) ;
		}
	}
	/// <summary>Event class support for event PointGroup_pointRenderingEventHandler</summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class __PointGroup_EventProvider : __PointGroup_Event, IDisposable
	{
		/// <summary>
		/// Forwards the pointRendering subscription to the explicit methods.
		/// </summary>
		event __PointGroup_pointRenderingEventHandler __PointGroup_Event.pointRendering { add { add_pointRendering(value); } remove { remove_pointRendering(value); } }

		// parent object contains function to obtain connection point container
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;
		// constructor, called by parent object for each event ( there will be one for each event interface )
		public __PointGroup_EventProvider( object ParentObj ) {
			// Stores the parent as the container to be queried when the first handler is added.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer) ParentObj ;
		}
		private void Init() {
			UCOMIConnectionPoint    tmp_ConnectionPoint = null ;
			Guid tmp_EventGuid = new Guid( new byte[] {
				0x7C, 0xAD, 0x20, 0x0D, 0xF0, 0x0C, 0xB7, 0x40,
				0x82, 0x34, 0x44, 0xEF, 0x2F, 0x82, 0xB4, 0x7C } );
			// The lookup is done only when the first handler is added.
			m_ConnectionPointContainer.FindConnectionPoint( ref tmp_EventGuid , out tmp_ConnectionPoint ) ;
			m_ConnectionPoint = tmp_ConnectionPoint ;
			m_aEventSinkHelpers = new ArrayList();
		}
		public void add_pointRendering (__PointGroup_pointRenderingEventHandler theHandler) {
			lock (this) {
				// A null connection point triggers Init, which also creates a fresh helper list.
				if ( null == m_ConnectionPoint) Init() ;
				__PointGroup_SinkHelper tmp_EventSinkHelper = new __PointGroup_SinkHelper();
				int intCookie = 0;
				m_ConnectionPoint.Advise(tmp_EventSinkHelper , out intCookie );
				tmp_EventSinkHelper.m_dwCookie = intCookie ;
				tmp_EventSinkHelper.m_pointRenderingDelegate = theHandler ;
				// The list order matches the order of adds, so removal finds the earliest matching
				// handler first.
				m_aEventSinkHelpers.Add( tmp_EventSinkHelper) ;
			}
		}
		public void remove_pointRendering (__PointGroup_pointRenderingEventHandler theHandler) {
			lock (this) {
				int intIndex, nCount ;
				nCount = ( null == m_aEventSinkHelpers ) ? 0 : m_aEventSinkHelpers.Count ;
				for( intIndex = 0 ; intIndex < nCount ; intIndex++ ) {
					__PointGroup_SinkHelper tmp_EventSinkHelper = (__PointGroup_SinkHelper) m_aEventSinkHelpers[intIndex];
					// Only the first helper whose delegate equals the given handler is removed.
					if ( tmp_EventSinkHelper.m_pointRenderingDelegate != null && tmp_EventSinkHelper.m_pointRenderingDelegate.Equals( theHandler ) ) {
						m_aEventSinkHelpers.RemoveAt(intIndex) ;
						m_ConnectionPoint.Unadvise( tmp_EventSinkHelper.m_dwCookie );
						if ( 1 >= nCount ) {
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null ;
							// The next add_pointRendering call starts again with a fresh lookup.
							m_aEventSinkHelpers = null ;
						}
						break ;    // remove only one.
					}
				}
			}
		}
		/// <summary>
		/// Only suppresses finalization.
		/// </summary>
		public void Dispose() {
			System.GC.SuppressFinalize(this) ;
		}
	}
	/// <summary>Event class support for event clsGISStructurePrints_NewDXFFileEventHandler</summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class __clsGISStructurePrints_EventProvider : __clsGISStructurePrints_Event, IDisposable
	{
		/// <summary>
		/// Both events of this interface forward to their own add and remove methods, but all four
		/// methods share one helper list and one connection point.
		/// </summary>
		event __clsGISStructurePrints_NewDXFFileEventHandler __clsGISStructurePrints_Event.NewDXFFile { add { add_NewDXFFile(value); } remove { remove_NewDXFFile(value); } }
		/// <summary>
		/// AboutToRemoveClsGIS subscriptions go through the same list and connection point as
		/// NewDXFFile.
		/// </summary>
		event __clsGISStructurePrints_AboutToRemoveClsGISEventHandler __clsGISStructurePrints_Event.AboutToRemoveClsGIS { add { add_AboutToRemoveClsGIS(value); } remove { remove_AboutToRemoveClsGIS(value); } }

		// parent object contains function to obtain connection point container
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Holds helpers for both events together. Each helper has only one of its two delegate
		/// fields set.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;
		// constructor, called by parent object for each event ( there will be one for each event interface )
		public __clsGISStructurePrints_EventProvider( object ParentObj ) {
			// One container serves both events, because they belong to the same event interface.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer) ParentObj ;
		}
		private void Init() {
			UCOMIConnectionPoint    tmp_ConnectionPoint = null ;
			Guid tmp_EventGuid = new Guid( new byte[] {
				0x7D, 0xFA, 0x74, 0x45, 0x14, 0x58, 0xF6, 0x44,
				0xA0, 0x0E, 0x3A, 0xCB, 0xD7, 0x64, 0x58, 0x08 } );
			// A single connection point is found for the interface that carries both events.
			m_ConnectionPointContainer.FindConnectionPoint( ref tmp_EventGuid , out tmp_ConnectionPoint ) ;
			m_ConnectionPoint = tmp_ConnectionPoint ;
			m_aEventSinkHelpers = new ArrayList();
		}
		public void add_NewDXFFile (__clsGISStructurePrints_NewDXFFileEventHandler theHandler) {
			lock (this) {
				// Whichever event is subscribed first triggers Init, and the other event then
				// reuses the same connection point.
				if ( null == m_ConnectionPoint) Init() ;
				__clsGISStructurePrints_SinkHelper tmp_EventSinkHelper = new __clsGISStructurePrints_SinkHelper();
				int intCookie = 0;
				m_ConnectionPoint.Advise(tmp_EventSinkHelper , out intCookie );
				tmp_EventSinkHelper.m_dwCookie = intCookie ;
				// Only the NewDXFFile delegate is set on this helper. Its AboutToRemoveClsGIS
				// field stays null, so the other remove method skips it.
				tmp_EventSinkHelper.m_NewDXFFileDelegate = theHandler ;
				m_aEventSinkHelpers.Add( tmp_EventSinkHelper) ;
			}
		}
		public void remove_NewDXFFile (__clsGISStructurePrints_NewDXFFileEventHandler theHandler) {
			lock (this) {
				int intIndex, nCount ;
				nCount = ( null == m_aEventSinkHelpers ) ? 0 : m_aEventSinkHelpers.Count ;
				for( intIndex = 0 ; intIndex < nCount ; intIndex++ ) {
					__clsGISStructurePrints_SinkHelper tmp_EventSinkHelper = (__clsGISStructurePrints_SinkHelper) m_aEventSinkHelpers[intIndex];
					// The null check skips helpers that were registered for AboutToRemoveClsGIS.
					if ( tmp_EventSinkHelper.m_NewDXFFileDelegate != null && tmp_EventSinkHelper.m_NewDXFFileDelegate.Equals( theHandler ) ) {
						m_aEventSinkHelpers.RemoveAt(intIndex) ;
						m_ConnectionPoint.Unadvise( tmp_EventSinkHelper.m_dwCookie );
						// nCount counts helpers of both events. The connection point is released
						// only when the removed helper was the last of either kind.
						if ( 1 >= nCount ) {
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null ;
							m_aEventSinkHelpers = null ;
						}
						break ;    // remove only one.
					}
				}
			}
		}
		/// <summary>
		/// Registers a separate sink with its own cookie, even when a NewDXFFile handler is already
		/// advised.
		/// </summary>
		public void add_AboutToRemoveClsGIS 				(__clsGISStructurePrints_AboutToRemoveClsGISEventHandler theHandler) {
			lock (this) {
				if ( null == m_ConnectionPoint) Init() ;
				__clsGISStructurePrints_SinkHelper tmp_EventSinkHelper = new __clsGISStructurePrints_SinkHelper();
				int intCookie = 0;
				m_ConnectionPoint.Advise(tmp_EventSinkHelper , out intCookie );
				tmp_EventSinkHelper.m_dwCookie = intCookie ;
				// Only the AboutToRemoveClsGIS delegate is set, leaving the NewDXFFile field null
				// on this helper.
				tmp_EventSinkHelper.m_AboutToRemoveClsGISDelegate = theHandler ;
				m_aEventSinkHelpers.Add( tmp_EventSinkHelper) ;
			}
		}
		public void remove_AboutToRemoveClsGIS 				(__clsGISStructurePrints_AboutToRemoveClsGISEventHandler theHandler) {
			lock (this) {
				int intIndex, nCount ;
				nCount = ( null == m_aEventSinkHelpers ) ? 0 : m_aEventSinkHelpers.Count ;
				for( intIndex = 0 ; intIndex < nCount ; intIndex++ ) {
					__clsGISStructurePrints_SinkHelper tmp_EventSinkHelper = (__clsGISStructurePrints_SinkHelper) m_aEventSinkHelpers[intIndex];
					// Helpers added for NewDXFFile have a null delegate here and are passed over.
					if ( tmp_EventSinkHelper.m_AboutToRemoveClsGISDelegate != null && tmp_EventSinkHelper.m_AboutToRemoveClsGISDelegate.Equals( theHandler ) ) {
						m_aEventSinkHelpers.RemoveAt(intIndex) ;
						m_ConnectionPoint.Unadvise( tmp_EventSinkHelper.m_dwCookie );
						// If one NewDXFFile helper and one AboutToRemoveClsGIS helper exist,
						// removing either one sees a count of 2 and keeps the connection open.
						if ( 1 >= nCount ) {
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null ;
							m_aEventSinkHelpers = null ;
						}
						break ;    // remove only one.
					}
				}
			}
		}
		/// <summary>
		/// Only suppresses finalization and leaves any advised sinks in place.
		/// </summary>
		public void Dispose() {
			System.GC.SuppressFinalize(this) ;
		}
	}
	/// <summary>Event class support for event clsImageTextureSee3D_ImageTextureChangedEventHandler</summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class __clsImageTextureSee3D_EventProvider : __clsImageTextureSee3D_Event, IDisposable
	{
		/// <summary>
		/// Forwards the ImageTextureChanged subscription to the explicit methods below.
		/// </summary>
		event __clsImageTextureSee3D_ImageTextureChangedEventHandler __clsImageTextureSee3D_Event.ImageTextureChanged { add { add_ImageTextureChanged(value); } remove { remove_ImageTextureChanged(value); } }

		// parent object contains function to obtain connection point container
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;
		// constructor, called by parent object for each event ( there will be one for each event interface )
		public __clsImageTextureSee3D_EventProvider( object ParentObj ) {
			// Stores the parent as the connection point container.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer) ParentObj ;
		}
		private void Init() {
			UCOMIConnectionPoint    tmp_ConnectionPoint = null ;
			Guid tmp_EventGuid = new Guid( new byte[] {
				0x77, 0x53, 0x21, 0x2E, 0xF8, 0xBC, 0x73, 0x48,
				0xA1, 0xD1, 0x32, 0x99, 0xFB, 0x6C, 0x2F, 0xEB } );
			// Finds the connection point for the image texture event interface.
			m_ConnectionPointContainer.FindConnectionPoint( ref tmp_EventGuid , out tmp_ConnectionPoint ) ;
			m_ConnectionPoint = tmp_ConnectionPoint ;
			m_aEventSinkHelpers = new ArrayList();
		}
		public void add_ImageTextureChanged (__clsImageTextureSee3D_ImageTextureChangedEventHandler theHandler) {
			lock (this) {
				// The lookup is repeated only after a full release.
				if ( null == m_ConnectionPoint) Init() ;
				__clsImageTextureSee3D_SinkHelper tmp_EventSinkHelper = new __clsImageTextureSee3D_SinkHelper();
				int intCookie = 0;
				// Advise is called under the provider's lock, which orders it against any
				// concurrent removal.
				m_ConnectionPoint.Advise(tmp_EventSinkHelper , out intCookie );
				tmp_EventSinkHelper.m_dwCookie = intCookie ;
				tmp_EventSinkHelper.m_ImageTextureChangedDelegate = theHandler ;
				m_aEventSinkHelpers.Add( tmp_EventSinkHelper) ;
			}
		}
		public void remove_ImageTextureChanged (__clsImageTextureSee3D_ImageTextureChangedEventHandler theHandler) {
			lock (this) {
				int intIndex, nCount ;
				// A null list yields zero iterations.
				nCount = ( null == m_aEventSinkHelpers ) ? 0 : m_aEventSinkHelpers.Count ;
				for( intIndex = 0 ; intIndex < nCount ; intIndex++ ) {
					__clsImageTextureSee3D_SinkHelper tmp_EventSinkHelper = (__clsImageTextureSee3D_SinkHelper) m_aEventSinkHelpers[intIndex];
					if ( tmp_EventSinkHelper.m_ImageTextureChangedDelegate != null && tmp_EventSinkHelper.m_ImageTextureChangedDelegate.Equals( theHandler ) ) {
						m_aEventSinkHelpers.RemoveAt(intIndex) ;
						m_ConnectionPoint.Unadvise( tmp_EventSinkHelper.m_dwCookie );
						// Releases the connection point only when the last helper has been
						// removed.
						if ( 1 >= nCount ) {
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null ;
							m_aEventSinkHelpers = null ;
						}
						break ;    // remove only one.
					}
				}
			}
		}
		/// <summary>
		/// Only suppresses finalization.
		/// </summary>
		public void Dispose() {
			System.GC.SuppressFinalize(this) ;
		}
	}
}
