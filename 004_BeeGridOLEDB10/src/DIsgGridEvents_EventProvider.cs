/*
 * Bridges the grid's COM connection-point events to .NET delegates. Each add_ method wraps one
 * handler in a new sink helper, advises that helper on a single connection point and records it in
 * a shared list. Each remove_ method finds the first recorded helper holding an equal handler,
 * unadvises it by its cookie and drops it from the list. Init looks up the connection point lazily
 * on the first add, and it is released when the last helper of any event is removed; the next add
 * then looks it up again. All add and remove methods lock on the provider instance and share that
 * one list, so helpers for different events count together toward the release.
 */
namespace BeeGrid10
{
	internal sealed partial class DIsgGridEvents_EventProvider : DIsgGridEvents_Event, System.IDisposable
	{
		/// <summary>
		/// Container the provider was built with; it is kept for the provider's whole life so Init
		/// can look the connection point up again after a full release.
		/// </summary>
		private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Every advised helper, for all events together, in the order they were added; null until
		/// the first add and again after the last remove, which the remove methods treat as zero
		/// entries.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Connection point for the grid event interface; null means it has not been looked up yet
		/// or was released, and every add checks it to decide whether Init must run first.
		/// </summary>
		private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Looks up the connection point and starts a fresh, empty helper list; callers run it
		/// inside their lock and only while m_ConnectionPoint is null, so a list that still holds
		/// advised helpers is never replaced.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.UCOMIConnectionPoint pCP = null;
			// Interface identifier of the outgoing event interface, built from its 16 bytes; it
			// must match the interface the grid exposes or no connection point is found.
			System.Guid IID_DIsgGridEvents = new System.Guid(new byte[] { 0x15, 0x7a, 0xbd, 0x97, 0xe0, 0x77, 0xd2, 0x11, 0x8e, 0xae, 0x00, 0x80, 0x48, 0xe2, 0x7a, 0x77});

			// If this call throws, the assignments below never run, so m_ConnectionPoint stays
			// null and the next add tries Init again.
			m_ConnectionPointContainer.FindConnectionPoint(ref IID_DIsgGridEvents, out pCP);
			m_ConnectionPoint = pCP;
			// The list is created only after the connection point is stored, so both become
			// non-null together at the end of a successful Init.
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		/// <summary>
		/// Subscribes one PostMessageEvent handler: after making sure the connection point exists,
		/// it creates a dedicated helper, advises it, stores the returned cookie and the handler on
		/// it, and appends it to the shared list. Adding the same handler twice gives two helpers
		/// with two cookies, and each one needs its own remove.
		/// </summary>
		public void add_PostMessageEvent(DIsgGridEvents_PostMessageEventEventHandler h) 
		{
			// Locking on the instance serializes every add and remove, so Init, Advise and the
			// append happen as one step and a concurrent removal cannot release the connection
			// point in between.
			lock (this)
			{
				// True on the very first add and after the last helper was removed; in both cases
				// the list is null as well.
				if (null == m_ConnectionPoint)
					Init();
				
				// Each handler gets its own helper with only one delegate field set, so one Advise
				// call is made per subscription.
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				// If Advise throws, the helper is never recorded and no cookie exists for it,
				// while the connection point from Init stays held.
				m_ConnectionPoint.Advise(helper, out cookie);
				// The cookie is the only key Unadvise accepts later, so it must be stored on the
				// helper that is kept in the list.
				helper.m_dwCookie = cookie;
				helper.m_PostMessageEventDelegate = h;
				// Appended last, so the list holds only helpers whose Advise succeeded and whose
				// cookie and delegate are both set.
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one PostMessageEvent handler: it scans the shared list from the front, and
		/// the first helper whose PostMessageEvent delegate equals h is removed from the list and
		/// unadvised by its cookie. A handler that was never added, or a call after everything was
		/// released, finds nothing and returns without effect. Only one helper goes per call, even
		/// if h was added several times.
		/// </summary>
		public void remove_PostMessageEvent(DIsgGridEvents_PostMessageEventEventHandler h) 
		{
			lock (this)
			{
				// A null list, meaning nothing is advised, gives a count of zero so the loop body
				// never runs and no member is touched.
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					// Helpers made for other events leave this field null and are skipped;
					// delegate equality compares target and method, so a new delegate built from
					// the same method on the same object still matches.
					if (helper.m_PostMessageEventDelegate != null && helper.m_PostMessageEventDelegate.Equals(h))
					{
						// The helper leaves the list before Unadvise runs; if Unadvise throws, it
						// is already gone from the list while its cookie may still be advised.
						m_aEventSinkHelpers.RemoveAt(index);
						// Ends the subscription with the cookie returned by the matching add, so
						// the source stops calling this helper.
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						// count was read before RemoveAt, so 1 here means the list is now empty.
						// Example: helpers for Click and KeyDown give count 2 on the first remove,
						// which keeps the connection point; the next remove sees count 1 and
						// releases it.
						if (count <= 1)
						{
							// Drops the runtime's reference to the COM connection point; the field
							// is cleared right after, so no later call reaches the released object
							// through it.
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							// Clearing the list together with the connection point leaves both
							// null, the state in which the next add runs Init.
							m_aEventSinkHelpers = null;
						}
						// Stopping at the first match keeps the loop from indexing past the list,
						// whose length is now one less than count.
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes an AfterGroupChange handler by the same steps as PostMessageEvent: lazy Init,
		/// one new helper, Advise, then the cookie and m_AfterGroupChangeDelegate are stored before
		/// the helper is appended.
		/// </summary>
		public void add_AfterGroupChange(DIsgGridEvents_AfterGroupChangeEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterGroupChangeDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the first helper whose m_AfterGroupChangeDelegate equals h; helpers added for
		/// any other event have that field null and never match here.
		/// </summary>
		public void remove_AfterGroupChange(DIsgGridEvents_AfterGroupChangeEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterGroupChangeDelegate != null && helper.m_AfterGroupChangeDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						// Because the list is shared, this releases the connection point only when
						// the helper was the last one of any event, not merely the last
						// AfterGroupChange helper.
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers a BeforeGroupChange handler; the helper carries only this one delegate, so
		/// each event subscription costs its own Advise and its own cookie.
		/// </summary>
		public void add_BeforeGroupChange(DIsgGridEvents_BeforeGroupChangeEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeGroupChangeDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one BeforeGroupChange handler, matching the earliest-added equal delegate.
		/// Example: adding h twice and removing it once leaves one helper for h and its cookie
		/// still advised.
		/// </summary>
		public void remove_BeforeGroupChange(DIsgGridEvents_BeforeGroupChangeEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_BeforeGroupChangeDelegate != null && helper.m_BeforeGroupChangeDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a GroupByBoxHeaderClick handler. A null h is stored and advised like any
		/// other, and no remove can match it later, since removal skips helpers whose field is
		/// null.
		/// </summary>
		public void add_GroupByBoxHeaderClick(DIsgGridEvents_GroupByBoxHeaderClickEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_GroupByBoxHeaderClickDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one GroupByBoxHeaderClick subscription; the scan runs over helpers of all
		/// events, so its cost grows with the total number of subscriptions, not with this event's
		/// alone.
		/// </summary>
		public void remove_GroupByBoxHeaderClick(DIsgGridEvents_GroupByBoxHeaderClickEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_GroupByBoxHeaderClickDelegate != null && helper.m_GroupByBoxHeaderClickDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a FormatText handler; if this is the first subscription of any kind, Init runs
		/// first and creates the list this helper joins.
		/// </summary>
		public void add_FormatText(DIsgGridEvents_FormatTextEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FormatTextDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one FormatText handler; when the list is null the count is zero and nothing is
		/// touched, so calling this before any add has no effect.
		/// </summary>
		public void remove_FormatText(DIsgGridEvents_FormatTextEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FormatTextDelegate != null && helper.m_FormatTextDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a VirtualWriteData handler; the cookie stored on the helper is what the
		/// matching remove later passes to Unadvise.
		/// </summary>
		public void add_VirtualWriteData(DIsgGridEvents_VirtualWriteDataEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_VirtualWriteDataDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Finds the VirtualWriteData helper for h, takes it out of the list and unadvises it; the
		/// other helpers keep their cookies and their relative order.
		/// </summary>
		public void remove_VirtualWriteData(DIsgGridEvents_VirtualWriteDataEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_VirtualWriteDataDelegate != null && helper.m_VirtualWriteDataDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a VirtualReadData handler under the instance lock, so a concurrent remove
		/// cannot release the connection point between the null check and Advise.
		/// </summary>
		public void add_VirtualReadData(DIsgGridEvents_VirtualReadDataEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_VirtualReadDataDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the first VirtualReadData helper equal to h. Example: with three helpers of any
		/// events the count is 3, so the connection point stays and the list keeps two.
		/// </summary>
		public void remove_VirtualReadData(DIsgGridEvents_VirtualReadDataEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_VirtualReadDataDelegate != null && helper.m_VirtualReadDataDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a VirtualDeleteRow handler with its own helper and cookie; the list grows by one on
		/// success and is unchanged if Advise throws.
		/// </summary>
		public void add_VirtualDeleteRow(DIsgGridEvents_VirtualDeleteRowEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_VirtualDeleteRowDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes a VirtualDeleteRow handler; the search stops at the first equal delegate, so
		/// later duplicates of h stay advised until further calls remove them.
		/// </summary>
		public void remove_VirtualDeleteRow(DIsgGridEvents_VirtualDeleteRowEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_VirtualDeleteRowDelegate != null && helper.m_VirtualDeleteRowDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a VirtualAddRow handler; after a full release this call runs Init again,
		/// which asks the stored container for the connection point afresh.
		/// </summary>
		public void add_VirtualAddRow(DIsgGridEvents_VirtualAddRowEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_VirtualAddRowDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Drops one VirtualAddRow subscription; if it was the only helper of any event, the
		/// connection point is released and both fields are set to null.
		/// </summary>
		public void remove_VirtualAddRow(DIsgGridEvents_VirtualAddRowEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_VirtualAddRowDelegate != null && helper.m_VirtualAddRowDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a FetchCellStyle handler; the helper is appended only after its cookie and
		/// delegate are set, so no listed helper lacks either.
		/// </summary>
		public void add_FetchCellStyle(DIsgGridEvents_FetchCellStyleEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FetchCellStyleDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one FetchCellStyle handler by delegate equality, then unadvises it with the
		/// cookie saved when it was added.
		/// </summary>
		public void remove_FetchCellStyle(DIsgGridEvents_FetchCellStyleEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FetchCellStyleDelegate != null && helper.m_FetchCellStyleDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a DropDownOpen handler; each call makes one Advise, so subscribing n handlers
		/// yields n cookies on the same connection point.
		/// </summary>
		public void add_DropDownOpen(DIsgGridEvents_DropDownOpenEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_DropDownOpenDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes a DropDownOpen handler; a handler that was never added leaves the list, the
		/// connection point and every cookie as they were.
		/// </summary>
		public void remove_DropDownOpen(DIsgGridEvents_DropDownOpenEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_DropDownOpenDelegate != null && helper.m_DropDownOpenDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds an OLEDragDrop handler following the shared sequence of lazy Init, new helper,
		/// Advise, cookie, delegate and append.
		/// </summary>
		public void add_OLEDragDrop(DIsgGridEvents_OLEDragDropEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OLEDragDropDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the earliest-added OLEDragDrop helper equal to h, then releases the connection
		/// point if the list held only that helper before removal.
		/// </summary>
		public void remove_OLEDragDrop(DIsgGridEvents_OLEDragDropEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_OLEDragDropDelegate != null && helper.m_OLEDragDropDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes an OLEDragOver handler; the Init check and the Advise share one lock, so two
		/// threads adding at once cannot both run Init.
		/// </summary>
		public void add_OLEDragOver(DIsgGridEvents_OLEDragOverEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OLEDragOverDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one OLEDragOver handler; only the field m_OLEDragOverDelegate is compared,
		/// so a helper advised for a different event never matches even if it holds the same
		/// method.
		/// </summary>
		public void remove_OLEDragOver(DIsgGridEvents_OLEDragOverEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_OLEDragOverDelegate != null && helper.m_OLEDragOverDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds an OLECompleteDrag handler; the provider keeps a reference to the helper in its
		/// list for as long as the subscription lasts.
		/// </summary>
		public void add_OLECompleteDrag(DIsgGridEvents_OLECompleteDragEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OLECompleteDragDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one OLECompleteDrag subscription; the helper leaves the list first and is then
		/// unadvised by the cookie it carries.
		/// </summary>
		public void remove_OLECompleteDrag(DIsgGridEvents_OLECompleteDragEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_OLECompleteDragDelegate != null && helper.m_OLECompleteDragDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes an OLESetData handler through a new helper advised on the shared connection
		/// point; nothing is combined with helpers already in the list.
		/// </summary>
		public void add_OLESetData(DIsgGridEvents_OLESetDataEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OLESetDataDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes an OLESetData handler. Example: with one OLESetData helper and one Click helper,
		/// count is 2, so after this call the Click helper alone remains and the connection point
		/// stays.
		/// </summary>
		public void remove_OLESetData(DIsgGridEvents_OLESetDataEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_OLESetDataDelegate != null && helper.m_OLESetDataDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers an OLEGiveFeedback handler; m_ConnectionPoint is non-null after the Init
		/// check, so Advise always has a target unless Init threw.
		/// </summary>
		public void add_OLEGiveFeedback(DIsgGridEvents_OLEGiveFeedbackEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OLEGiveFeedbackDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one OLEGiveFeedback handler by the first equal delegate; a null list or no
		/// match leaves everything unchanged.
		/// </summary>
		public void remove_OLEGiveFeedback(DIsgGridEvents_OLEGiveFeedbackEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_OLEGiveFeedbackDelegate != null && helper.m_OLEGiveFeedbackDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes an OLEStartDrag handler with the same lazy Init, Advise and append sequence
		/// used by every add in this class.
		/// </summary>
		public void add_OLEStartDrag(DIsgGridEvents_OLEStartDragEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OLEStartDragDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one OLEStartDrag helper; because count is captured once, the break after the
		/// match is what keeps the loop inside the shortened list.
		/// </summary>
		public void remove_OLEStartDrag(DIsgGridEvents_OLEStartDragEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_OLEStartDragDelegate != null && helper.m_OLEStartDragDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a ValueItemError handler; its helper has only m_ValueItemErrorDelegate set, which
		/// is the field the matching remove compares.
		/// </summary>
		public void add_ValueItemError(DIsgGridEvents_ValueItemErrorEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ValueItemErrorDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one ValueItemError handler and, if it was the only remaining helper, releases
		/// the connection point and clears the list.
		/// </summary>
		public void remove_ValueItemError(DIsgGridEvents_ValueItemErrorEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ValueItemErrorDelegate != null && helper.m_ValueItemErrorDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a DataSourceChanged handler; each call appends one helper, so the list length
		/// equals the number of successful adds minus removes.
		/// </summary>
		public void add_DataSourceChanged(DIsgGridEvents_DataSourceChangedEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_DataSourceChangedDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one DataSourceChanged handler; the cookie passed to Unadvise is the one
		/// recorded on that same helper by the add.
		/// </summary>
		public void remove_DataSourceChanged(DIsgGridEvents_DataSourceChangedEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_DataSourceChangedDelegate != null && helper.m_DataSourceChangedDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds an AfterScroll handler; if the connection point was released by an earlier last
		/// removal, Init restores it before Advise.
		/// </summary>
		public void add_AfterScroll(DIsgGridEvents_AfterScrollEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterScrollDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one AfterScroll handler. Example: count 1 with a match empties the list, so the
		/// connection point is released and m_aEventSinkHelpers becomes null.
		/// </summary>
		public void remove_AfterScroll(DIsgGridEvents_AfterScrollEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterScrollDelegate != null && helper.m_AfterScrollDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a FetchColumnData handler with a fresh helper and cookie; earlier helpers for
		/// the same handler are left alone.
		/// </summary>
		public void add_FetchColumnData(DIsgGridEvents_FetchColumnDataEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FetchColumnDataDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one FetchColumnData subscription; matching uses delegate equality, not reference
		/// identity of the delegate object passed to the add.
		/// </summary>
		public void remove_FetchColumnData(DIsgGridEvents_FetchColumnDataEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FetchColumnDataDelegate != null && helper.m_FetchColumnDataDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers an AfterClickSort handler; the append to the shared list happens inside the
		/// lock, so concurrent adds never interleave their list writes.
		/// </summary>
		public void add_AfterClickSort(DIsgGridEvents_AfterClickSortEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterClickSortDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one AfterClickSort handler; helpers ahead of the match shift nothing, those
		/// after it move one index down.
		/// </summary>
		public void remove_AfterClickSort(DIsgGridEvents_AfterClickSortEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterClickSortDelegate != null && helper.m_AfterClickSortDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a BeforeClickSort handler by the shared add sequence; a failing Advise leaves no
		/// trace in the list.
		/// </summary>
		public void add_BeforeClickSort(DIsgGridEvents_BeforeClickSortEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeClickSortDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the first BeforeClickSort helper equal to h; other BeforeClickSort helpers for
		/// different handlers stay advised.
		/// </summary>
		public void remove_BeforeClickSort(DIsgGridEvents_BeforeClickSortEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_BeforeClickSortDelegate != null && helper.m_BeforeClickSortDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a CompareCells handler; the helper created here is the object advised as the
		/// sink, so its cookie is tied to it alone.
		/// </summary>
		public void add_CompareCells(DIsgGridEvents_CompareCellsEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_CompareCellsDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one CompareCells handler and unadvises its cookie; when it was the last helper
		/// of any kind, the connection point is released too.
		/// </summary>
		public void remove_CompareCells(DIsgGridEvents_CompareCellsEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_CompareCellsDelegate != null && helper.m_CompareCellsDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds an AfterGroupCollapse handler; the lazy Init means a provider whose adds are never
		/// called makes no connection-point lookup.
		/// </summary>
		public void add_AfterGroupCollapse(DIsgGridEvents_AfterGroupCollapseEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterGroupCollapseDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one AfterGroupCollapse handler; a second call with the same h removes the
		/// next equal helper, if any remains.
		/// </summary>
		public void remove_AfterGroupCollapse(DIsgGridEvents_AfterGroupCollapseEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterGroupCollapseDelegate != null && helper.m_AfterGroupCollapseDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes an AfterGroupExpand handler, advising a new helper and recording it in the
		/// shared list after its cookie and delegate are set.
		/// </summary>
		public void add_AfterGroupExpand(DIsgGridEvents_AfterGroupExpandEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterGroupExpandDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one AfterGroupExpand handler. Example: two AfterGroupExpand adds of h give count
		/// 2; the first remove keeps the connection point, the second sees count 1 and releases it.
		/// </summary>
		public void remove_AfterGroupExpand(DIsgGridEvents_AfterGroupExpandEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterGroupExpandDelegate != null && helper.m_AfterGroupExpandDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a FetchGroupFooterText handler; each subscription holds its own cookie, so removing
		/// one never affects the others' callbacks.
		/// </summary>
		public void add_FetchGroupFooterText(DIsgGridEvents_FetchGroupFooterTextEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FetchGroupFooterTextDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the earliest-added FetchGroupFooterText helper equal to h and unadvises it.
		/// </summary>
		public void remove_FetchGroupFooterText(DIsgGridEvents_FetchGroupFooterTextEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FetchGroupFooterTextDelegate != null && helper.m_FetchGroupFooterTextDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers a FetchGroupFooterStyle handler with the standard sequence; Init runs only
		/// when m_ConnectionPoint is null.
		/// </summary>
		public void add_FetchGroupFooterStyle(DIsgGridEvents_FetchGroupFooterStyleEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FetchGroupFooterStyleDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one FetchGroupFooterStyle handler; when nothing matches, the loop ends at
		/// count and no state changes.
		/// </summary>
		public void remove_FetchGroupFooterStyle(DIsgGridEvents_FetchGroupFooterStyleEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FetchGroupFooterStyleDelegate != null && helper.m_FetchGroupFooterStyleDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a FetchGroupHeaderData handler; the helper joins the end of the list, so
		/// earlier subscriptions are matched before it on removal.
		/// </summary>
		public void add_FetchGroupHeaderData(DIsgGridEvents_FetchGroupHeaderDataEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FetchGroupHeaderDataDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one FetchGroupHeaderData subscription; the list shrinks by exactly one on a
		/// match and not at all otherwise.
		/// </summary>
		public void remove_FetchGroupHeaderData(DIsgGridEvents_FetchGroupHeaderDataEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FetchGroupHeaderDataDelegate != null && helper.m_FetchGroupHeaderDataDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a FetchGroupHeaderStyle handler through a new advised helper; the provider never
		/// reuses a helper across subscriptions.
		/// </summary>
		public void add_FetchGroupHeaderStyle(DIsgGridEvents_FetchGroupHeaderStyleEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FetchGroupHeaderStyleDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one FetchGroupHeaderStyle handler, unadvising by cookie and releasing the
		/// connection point when the list held a single helper.
		/// </summary>
		public void remove_FetchGroupHeaderStyle(DIsgGridEvents_FetchGroupHeaderStyleEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FetchGroupHeaderStyleDelegate != null && helper.m_FetchGroupHeaderStyleDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a FetchCellTip handler; if Init threw, m_ConnectionPoint stays null and no
		/// helper is appended.
		/// </summary>
		public void add_FetchCellTip(DIsgGridEvents_FetchCellTipEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FetchCellTipDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one FetchCellTip handler; a null list after a full release makes this a
		/// no-op.
		/// </summary>
		public void remove_FetchCellTip(DIsgGridEvents_FetchCellTipEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FetchCellTipDelegate != null && helper.m_FetchCellTipDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a FetchScrollTip handler with its own helper, cookie and list entry.
		/// </summary>
		public void add_FetchScrollTip(DIsgGridEvents_FetchScrollTipEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_FetchScrollTipDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one FetchScrollTip handler. Example: list of four helpers with the match at
		/// index 2; it is removed, the helper at index 3 moves to 2, and the loop breaks.
		/// </summary>
		public void remove_FetchScrollTip(DIsgGridEvents_FetchScrollTipEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_FetchScrollTipDelegate != null && helper.m_FetchScrollTipDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers a SelChange handler; all adds share this provider's lock, so they cannot run
		/// at the same time as any remove.
		/// </summary>
		public void add_SelChange(DIsgGridEvents_SelChangeEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_SelChangeDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one SelChange handler by delegate equality and unadvises its cookie.
		/// </summary>
		public void remove_SelChange(DIsgGridEvents_SelChangeEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_SelChangeDelegate != null && helper.m_SelChangeDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a RowColChange handler, running Init first when no connection point is held.
		/// </summary>
		public void add_RowColChange(DIsgGridEvents_RowColChangeEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_RowColChangeDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one RowColChange helper; the release test uses the count taken before removal,
		/// so 1 means none are left.
		/// </summary>
		public void remove_RowColChange(DIsgGridEvents_RowColChangeEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_RowColChangeDelegate != null && helper.m_RowColChangeDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a BeforeRowColChange handler; the subscription lasts until a remove with an equal
		/// delegate unadvises its cookie.
		/// </summary>
		public void add_BeforeRowColChange(DIsgGridEvents_BeforeRowColChangeEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeRowColChangeDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one BeforeRowColChange handler; it is distinct from RowColChange because
		/// each compares its own helper field.
		/// </summary>
		public void remove_BeforeRowColChange(DIsgGridEvents_BeforeRowColChangeEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_BeforeRowColChangeDelegate != null && helper.m_BeforeRowColChangeDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a RowHide handler through a new helper that is advised and then stored with
		/// its cookie.
		/// </summary>
		public void add_RowHide(DIsgGridEvents_RowHideEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_RowHideDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one RowHide handler; if more helpers of any event remain, the connection point
		/// stays held for them.
		/// </summary>
		public void remove_RowHide(DIsgGridEvents_RowHideEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_RowHideDelegate != null && helper.m_RowHideDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a RowResize handler by the shared sequence; the cookie starts at 0 and is replaced
		/// by the value Advise returns.
		/// </summary>
		public void add_RowResize(DIsgGridEvents_RowResizeEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_RowResizeDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the first RowResize helper equal to h and unadvises it with its stored cookie.
		/// </summary>
		public void remove_RowResize(DIsgGridEvents_RowResizeEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_RowResizeDelegate != null && helper.m_RowResizeDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers a RowMove handler, creating the list through Init if this is the first
		/// subscription.
		/// </summary>
		public void add_RowMove(DIsgGridEvents_RowMoveEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_RowMoveDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one RowMove handler; duplicates of h need one call each.
		/// </summary>
		public void remove_RowMove(DIsgGridEvents_RowMoveEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_RowMoveDelegate != null && helper.m_RowMoveDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a ColHide handler with a dedicated helper advised on the shared connection
		/// point.
		/// </summary>
		public void add_ColHide(DIsgGridEvents_ColHideEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ColHideDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one ColHide handler; with count 1 the list empties and the connection point is
		/// released.
		/// </summary>
		public void remove_ColHide(DIsgGridEvents_ColHideEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ColHideDelegate != null && helper.m_ColHideDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a ColResize handler; the append happens only after Advise returns, keeping the list
		/// and the advised sinks in step.
		/// </summary>
		public void add_ColResize(DIsgGridEvents_ColResizeEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ColResizeDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one ColResize subscription and its cookie; nothing changes when h is not found.
		/// </summary>
		public void remove_ColResize(DIsgGridEvents_ColResizeEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ColResizeDelegate != null && helper.m_ColResizeDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a ColMove handler, appending its helper to the end of the shared list.
		/// </summary>
		public void add_ColMove(DIsgGridEvents_ColMoveEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ColMoveDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one ColMove handler, matching the first equal delegate in add order.
		/// </summary>
		public void remove_ColMove(DIsgGridEvents_ColMoveEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ColMoveDelegate != null && helper.m_ColMoveDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a ButtonClick handler with the standard lazy Init, Advise and append steps.
		/// </summary>
		public void add_ButtonClick(DIsgGridEvents_ButtonClickEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ButtonClickDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one ButtonClick helper and unadvises it; the connection point is released only
		/// when no helper of any event remains.
		/// </summary>
		public void remove_ButtonClick(DIsgGridEvents_ButtonClickEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ButtonClickDelegate != null && helper.m_ButtonClickDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers an AfterInsert handler; each registration is independent and gets its own
		/// cookie.
		/// </summary>
		public void add_AfterInsert(DIsgGridEvents_AfterInsertEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterInsertDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one AfterInsert handler; the match is by m_AfterInsertDelegate only.
		/// </summary>
		public void remove_AfterInsert(DIsgGridEvents_AfterInsertEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterInsertDelegate != null && helper.m_AfterInsertDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a BeforeInsert handler through a new helper stored after Advise succeeds.
		/// </summary>
		public void add_BeforeInsert(DIsgGridEvents_BeforeInsertEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeInsertDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one BeforeInsert handler. Example: count 5 with a match leaves four helpers and
		/// keeps the connection point.
		/// </summary>
		public void remove_BeforeInsert(DIsgGridEvents_BeforeInsertEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_BeforeInsertDelegate != null && helper.m_BeforeInsertDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds an AfterDelete handler; Init is skipped when a connection point is already held
		/// from earlier adds.
		/// </summary>
		public void add_AfterDelete(DIsgGridEvents_AfterDeleteEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterDeleteDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the earliest AfterDelete helper equal to h and unadvises its cookie.
		/// </summary>
		public void remove_AfterDelete(DIsgGridEvents_AfterDeleteEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterDeleteDelegate != null && helper.m_AfterDeleteDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a BeforeDelete handler with its own helper and cookie in the shared list.
		/// </summary>
		public void add_BeforeDelete(DIsgGridEvents_BeforeDeleteEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeDeleteDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one BeforeDelete handler; a null list yields count 0 and an immediate
		/// return.
		/// </summary>
		public void remove_BeforeDelete(DIsgGridEvents_BeforeDeleteEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_BeforeDeleteDelegate != null && helper.m_BeforeDeleteDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds an AfterUpdate handler by the shared sequence, inside the instance lock.
		/// </summary>
		public void add_AfterUpdate(DIsgGridEvents_AfterUpdateEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterUpdateDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one AfterUpdate subscription, releasing the connection point if it was the last
		/// helper.
		/// </summary>
		public void remove_AfterUpdate(DIsgGridEvents_AfterUpdateEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterUpdateDelegate != null && helper.m_AfterUpdateDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers a BeforeUpdate handler; the helper is appended after its cookie and delegate
		/// are in place.
		/// </summary>
		public void add_BeforeUpdate(DIsgGridEvents_BeforeUpdateEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeUpdateDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one BeforeUpdate handler by first equal delegate, then unadvises it.
		/// </summary>
		public void remove_BeforeUpdate(DIsgGridEvents_BeforeUpdateEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_BeforeUpdateDelegate != null && helper.m_BeforeUpdateDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes an Error handler; like every add here it advises a new helper rather than
		/// adding to an existing one.
		/// </summary>
		public void add_Error(DIsgGridEvents_ErrorEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ErrorDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one Error handler; helpers for other events are passed over because their
		/// m_ErrorDelegate is null.
		/// </summary>
		public void remove_Error(DIsgGridEvents_ErrorEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ErrorDelegate != null && helper.m_ErrorDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds an OnInit handler, running Init on the provider first if no connection point is
		/// held.
		/// </summary>
		public void add_OnInit(DIsgGridEvents_OnInitEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnInitDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one OnInit subscription; its cookie is unadvised after the helper leaves the
		/// list.
		/// </summary>
		public void remove_OnInit(DIsgGridEvents_OnInitEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_OnInitDelegate != null && helper.m_OnInitDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a RowHeadClick handler with a fresh helper, cookie and list entry.
		/// </summary>
		public void add_RowHeadClick(DIsgGridEvents_RowHeadClickEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_RowHeadClickDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one RowHeadClick handler; a handler never added leaves all state unchanged.
		/// </summary>
		public void remove_RowHeadClick(DIsgGridEvents_RowHeadClickEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_RowHeadClickDelegate != null && helper.m_RowHeadClickDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a ColHeadClick handler; the helper stays referenced by the list until its remove.
		/// </summary>
		public void add_ColHeadClick(DIsgGridEvents_ColHeadClickEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ColHeadClickDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one ColHeadClick handler; the count taken before removal decides whether the
		/// connection point is released.
		/// </summary>
		public void remove_ColHeadClick(DIsgGridEvents_ColHeadClickEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ColHeadClickDelegate != null && helper.m_ColHeadClickDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers a Change handler using the same lazy Init, Advise and append sequence.
		/// </summary>
		public void add_Change(DIsgGridEvents_ChangeEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ChangeDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one Change handler, matching the earliest equal delegate and unadvising it.
		/// </summary>
		public void remove_Change(DIsgGridEvents_ChangeEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ChangeDelegate != null && helper.m_ChangeDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a KeyUpEdit handler through its own advised helper.
		/// </summary>
		public void add_KeyUpEdit(DIsgGridEvents_KeyUpEditEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_KeyUpEditDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one KeyUpEdit helper; duplicates of h stay until further removes.
		/// </summary>
		public void remove_KeyUpEdit(DIsgGridEvents_KeyUpEditEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_KeyUpEditDelegate != null && helper.m_KeyUpEditDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a KeyPressEdit handler; a failed Advise leaves the list unchanged.
		/// </summary>
		public void add_KeyPressEdit(DIsgGridEvents_KeyPressEditEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_KeyPressEditDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one KeyPressEdit handler and releases the connection point if no helpers remain.
		/// </summary>
		public void remove_KeyPressEdit(DIsgGridEvents_KeyPressEditEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_KeyPressEditDelegate != null && helper.m_KeyPressEditDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a KeyDownEdit handler with a new helper and cookie.
		/// </summary>
		public void add_KeyDownEdit(DIsgGridEvents_KeyDownEditEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_KeyDownEditDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one KeyDownEdit handler by delegate equality.
		/// </summary>
		public void remove_KeyDownEdit(DIsgGridEvents_KeyDownEditEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_KeyDownEditDelegate != null && helper.m_KeyDownEditDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a ValidateEdit handler by the shared sequence, appending after Advise.
		/// </summary>
		public void add_ValidateEdit(DIsgGridEvents_ValidateEditEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ValidateEditDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one ValidateEdit helper and unadvises its cookie.
		/// </summary>
		public void remove_ValidateEdit(DIsgGridEvents_ValidateEditEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ValidateEditDelegate != null && helper.m_ValidateEditDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers an AfterEdit handler; Init runs only when no connection point is held.
		/// </summary>
		public void add_AfterEdit(DIsgGridEvents_AfterEditEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterEditDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one AfterEdit handler; the break after the match keeps the loop inside the
		/// shortened list.
		/// </summary>
		public void remove_AfterEdit(DIsgGridEvents_AfterEditEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_AfterEditDelegate != null && helper.m_AfterEditDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a BeforeEdit handler with its own helper, cookie and list entry.
		/// </summary>
		public void add_BeforeEdit(DIsgGridEvents_BeforeEditEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeEditDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one BeforeEdit subscription; nothing happens when the list is null.
		/// </summary>
		public void remove_BeforeEdit(DIsgGridEvents_BeforeEditEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_BeforeEditDelegate != null && helper.m_BeforeEditDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a MouseUp handler through a dedicated advised helper.
		/// </summary>
		public void add_MouseUp(DIsgGridEvents_MouseUpEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_MouseUpDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the first MouseUp helper equal to h and unadvises it.
		/// </summary>
		public void remove_MouseUp(DIsgGridEvents_MouseUpEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_MouseUpDelegate != null && helper.m_MouseUpDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a MouseMove handler; each subscription adds one Advise on the shared
		/// connection point.
		/// </summary>
		public void add_MouseMove(DIsgGridEvents_MouseMoveEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_MouseMoveDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one MouseMove handler. Example: count 2 with a match keeps the connection
		/// point for the one helper left.
		/// </summary>
		public void remove_MouseMove(DIsgGridEvents_MouseMoveEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_MouseMoveDelegate != null && helper.m_MouseMoveDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a MouseDown handler by the standard sequence under the lock.
		/// </summary>
		public void add_MouseDown(DIsgGridEvents_MouseDownEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_MouseDownDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one MouseDown helper; the connection point goes only with the last helper of any
		/// event.
		/// </summary>
		public void remove_MouseDown(DIsgGridEvents_MouseDownEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_MouseDownDelegate != null && helper.m_MouseDownDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Registers a KeyUp handler with a new helper advised on the connection point.
		/// </summary>
		public void add_KeyUp(DIsgGridEvents_KeyUpEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_KeyUpDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unregisters one KeyUp handler; KeyUpEdit helpers never match, as they use a different
		/// field.
		/// </summary>
		public void remove_KeyUp(DIsgGridEvents_KeyUpEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_KeyUpDelegate != null && helper.m_KeyUpDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a KeyPress handler, appending its helper after Advise returns a cookie.
		/// </summary>
		public void add_KeyPress(DIsgGridEvents_KeyPressEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_KeyPressDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one KeyPress handler and unadvises its cookie.
		/// </summary>
		public void remove_KeyPress(DIsgGridEvents_KeyPressEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_KeyPressDelegate != null && helper.m_KeyPressDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a KeyDown handler with its own helper and cookie.
		/// </summary>
		public void add_KeyDown(DIsgGridEvents_KeyDownEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_KeyDownDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one KeyDown handler, matching the earliest equal delegate.
		/// </summary>
		public void remove_KeyDown(DIsgGridEvents_KeyDownEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_KeyDownDelegate != null && helper.m_KeyDownDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Subscribes a DblClick handler through a new advised helper.
		/// </summary>
		public void add_DblClick(DIsgGridEvents_DblClickEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_DblClickDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one DblClick handler; a null list or no match changes nothing.
		/// </summary>
		public void remove_DblClick(DIsgGridEvents_DblClickEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_DblClickDelegate != null && helper.m_DblClickDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Adds a Click handler by the shared lazy Init, Advise and append sequence.
		/// </summary>
		public void add_Click(DIsgGridEvents_ClickEventHandler h) 
		{
			lock (this)
			{
				if (null == m_ConnectionPoint)
					Init();
				
				DIsgGridEvents_SinkHelper helper = new DIsgGridEvents_SinkHelper();

				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ClickDelegate = h;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one Click handler. Example: as the only helper, count is 1, so the connection
		/// point is released and the list set to null, and the next add of any event runs Init
		/// again.
		/// </summary>
		public void remove_Click(DIsgGridEvents_ClickEventHandler h) 
		{
			lock (this)
			{
				int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
				for (int index=0; index<count; index++)
				{
					DIsgGridEvents_SinkHelper helper = (DIsgGridEvents_SinkHelper) m_aEventSinkHelpers[index];
					if (helper.m_ClickDelegate != null && helper.m_ClickDelegate.Equals(h))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if (count <= 1)
						{
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Stores only the container; no connection-point lookup happens until the first add, and
		/// no helper list exists until then.
		/// </summary>
		public DIsgGridEvents_EventProvider(object container)
		{
			// The cast throws InvalidCastException when container does not support the
			// connection-point container interface, so a wrong argument fails here rather than at
			// the first add.
			this.m_ConnectionPointContainer = (System.Runtime.InteropServices.UCOMIConnectionPointContainer) container;
		}
		
		/// <summary>
		/// The class has no finalizer of its own, so there is no finalization work to do here.
		/// </summary>
		public void Dispose() 
		{
			// Advised helpers and the connection point are left as they are by this call; they are
			// unadvised and released only through the remove methods.
			System.GC.SuppressFinalize(this);
		}
	}
}
