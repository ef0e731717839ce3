/*
 * Subscribes and unsubscribes .NET delegates to COM connection-point events for three COM sources,
 * with one provider class per source and all three following the same pattern. Adding a handler
 * finds the source's connection point through the container given to the constructor, but only
 * when none is held yet. It then wraps the delegate in a sink helper, advises the connection point
 * with it, and keeps the helper with its cookie in a list. Removing a handler searches that list
 * for an equal delegate and unadvises it by its cookie. When the last helper goes, it releases the
 * connection point and clears the list, so the next add starts over. Both operations lock the
 * provider instance, which guards the list and connection point they share.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Security;
using System.Threading;

namespace FSERAv5
{
		[ComVisible(false), ClassInterface(ClassInterfaceType.None)]
		internal sealed class __HumanHealthTable_EventProvider : __HumanHealthTable_Event, IDisposable
		{
			// Fields
			private UCOMIConnectionPointContainer m_ConnectionPointContainer;
			/// <summary>
			/// Sink helpers currently advised, in subscription order; null until the first add and
			/// again after the last handler is removed.
			/// </summary>
			private ArrayList m_aEventSinkHelpers;
			/// <summary>
			/// Null means the connection point was not yet found or was released, which makes the
			/// next add call Init.
			/// </summary>
			private UCOMIConnectionPoint m_ConnectionPoint;

			// Methods
			public __HumanHealthTable_EventProvider ( object container )
			{
				// The cast throws InvalidCastException if the object does not implement the
				// connection-point container interface; no connection point is looked up until a
				// handler is added.
				this.m_ConnectionPointContainer = (UCOMIConnectionPointContainer) container;
			}

			private void Init ( )
			{
				UCOMIConnectionPoint point;
				// Identifies the outgoing event interface whose connection point is requested from
				// the container.
				Guid guid = new Guid(new byte[] { 0x94, 0x11, 0xd9, 0x5c, 0xf6, 0xd5, 0xf7, 0x42, 0xa1, 0x22, 0xd9, 130, 0x2d, 0x7d, 0x26, 9 });
				this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out point);
				this.m_ConnectionPoint = point;
				// A fresh list on each Init, since remove discards the old one when it releases
				// the connection point.
				this.m_aEventSinkHelpers = new ArrayList();
			}

			public void add_SADAHTMLReportWasUpdated ( __HumanHealthTable_SADAHTMLReportWasUpdatedEventHandler value )
			{
				// Add and remove both lock this instance, so they never interleave on the shared
				// list and connection point.
				Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					__HumanHealthTable_SinkHelper sinkHelper = new __HumanHealthTable_SinkHelper();
					int cookie;
					// Advise hands the sink to the COM source and returns the cookie that Unadvise
					// needs later; if Advise throws, the helper is never listed and finally still
					// releases the lock.
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_SADAHTMLReportWasUpdatedDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}

			public void remove_SADAHTMLReportWasUpdated ( __HumanHealthTable_SADAHTMLReportWasUpdatedEventHandler value )
			{
				Monitor.Enter(this);
				try
				{
					// A null list means no subscription exists, so num is 0 and nothing happens;
					// num is the count before removal and tells below whether the removed helper
					// was the last one.
					int num = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < num)
					{
						do
						{
							__HumanHealthTable_SinkHelper sinkHelper = (__HumanHealthTable_SinkHelper) this.m_aEventSinkHelpers[index];
							// Delegate equality matches the same method and target, so only the
							// first equal handler is removed even if the same one was added twice.
							if (sinkHelper.m_SADAHTMLReportWasUpdatedDelegate != null && ((System.Delegate) sinkHelper.m_SADAHTMLReportWasUpdatedDelegate).Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(index);
								// The cookie stored at add time tells the COM source which sink to
								// stop calling.
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								// Example: with two handlers num is 2, so the connection point
								// stays open for the other; with one, num is 1 and the code goes
								// on to release it.
								if (num > 1)
									break;
								Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								// Clearing both fields lets a later add run Init again and obtain
								// a new connection point.
								this.m_aEventSinkHelpers = null;
								break;
							}
							// Reached only for non-matching helpers; if none matches, the loop
							// ends and nothing changes.
							index = index + 1;
						} while (index < num);
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}

			// Implemented Interfaces
			public void Dispose ( )
			{
				// Only suppresses finalization; sinks still advised stay advised until each
				// handler is removed.
				GC.SuppressFinalize(this);
			}
		}
		/// <summary>
		/// Same pattern as the provider above, for the event interface identified in its own Init.
		/// </summary>
		[ClassInterface(ClassInterfaceType.None), ComVisible(false)]
		internal sealed class __MARSSIMScreen_EventProvider : __MARSSIMScreen_Event, IDisposable
		{
			// Fields
			private UCOMIConnectionPointContainer m_ConnectionPointContainer;
			private ArrayList m_aEventSinkHelpers;
			private UCOMIConnectionPoint m_ConnectionPoint;

			// Methods
			public __MARSSIMScreen_EventProvider ( object container )
			{
				this.m_ConnectionPointContainer = (UCOMIConnectionPointContainer) container;
			}

			private void Init ( )
			{
				UCOMIConnectionPoint point;
				Guid guid = new Guid(new byte[] { 0x74, 0x44, 0x29, 0xed, 0xd3, 8, 0xec, 0x40, 0xae, 0x57, 0x62, 170, 0x7a, 0x81, 0x3a, 0x23 });
				this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out point);
				this.m_ConnectionPoint = point;
				this.m_aEventSinkHelpers = new ArrayList();
			}

			public void add_SADAHTMLReportWasUpdated ( __MARSSIMScreen_SADAHTMLReportWasUpdatedEventHandler value )
			{
				Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					__MARSSIMScreen_SinkHelper sinkHelper = new __MARSSIMScreen_SinkHelper();
					int cookie;
					// The cookie goes on the helper so remove can pass it to Unadvise.
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_SADAHTMLReportWasUpdatedDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}

			public void remove_SADAHTMLReportWasUpdated ( __MARSSIMScreen_SADAHTMLReportWasUpdatedEventHandler value )
			{
				Monitor.Enter(this);
				try
				{
					int num = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < num)
					{
						do
						{
							__MARSSIMScreen_SinkHelper sinkHelper = (__MARSSIMScreen_SinkHelper) this.m_aEventSinkHelpers[index];
							if (sinkHelper.m_SADAHTMLReportWasUpdatedDelegate != null && ((System.Delegate) sinkHelper.m_SADAHTMLReportWasUpdatedDelegate).Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(index);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (num > 1)
									break;
								// Reached only when the removed helper was the sole subscriber.
								Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							index = index + 1;
						} while (index < num);
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}

			// Implemented Interfaces
			public void Dispose ( )
			{
				GC.SuppressFinalize(this);
			}
		}
		/// <summary>
		/// Same pattern again, for a third event source with its own interface identifier.
		/// </summary>
		[ClassInterface(ClassInterfaceType.None), ComVisible(false)]
		internal sealed class __MARSSIMViewValues_EventProvider : __MARSSIMViewValues_Event, IDisposable
		{
			// Fields
			private UCOMIConnectionPointContainer m_ConnectionPointContainer;
			private ArrayList m_aEventSinkHelpers;
			private UCOMIConnectionPoint m_ConnectionPoint;

			// Methods
			public __MARSSIMViewValues_EventProvider ( object container )
			{
				this.m_ConnectionPointContainer = (UCOMIConnectionPointContainer) container;
			}

			private void Init ( )
			{
				UCOMIConnectionPoint point;
				Guid guid = new Guid(new byte[] { 0x7b, 30, 0xd4, 0xb9, 0xed, 0x33, 0x72, 0x43, 0xa9, 0x2a, 0x7e, 0x2b, 0x6f, 242, 0x39, 6 });
				this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out point);
				this.m_ConnectionPoint = point;
				this.m_aEventSinkHelpers = new ArrayList();
			}

			public void add_SADAHTMLReportWasUpdated ( __MARSSIMViewValues_SADAHTMLReportWasUpdatedEventHandler value )
			{
				Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					__MARSSIMViewValues_SinkHelper sinkHelper = new __MARSSIMViewValues_SinkHelper();
					int cookie;
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_SADAHTMLReportWasUpdatedDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}

			public void remove_SADAHTMLReportWasUpdated ( __MARSSIMViewValues_SADAHTMLReportWasUpdatedEventHandler value )
			{
				Monitor.Enter(this);
				try
				{
					int num = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < num)
					{
						do
						{
							__MARSSIMViewValues_SinkHelper sinkHelper = (__MARSSIMViewValues_SinkHelper) this.m_aEventSinkHelpers[index];
							if (sinkHelper.m_SADAHTMLReportWasUpdatedDelegate != null && ((System.Delegate) sinkHelper.m_SADAHTMLReportWasUpdatedDelegate).Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(index);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (num > 1)
									break;
								Marshal.ReleaseComObject(this.m_ConnectionPoint);
								// Nulling the field is what signals the next add to call Init.
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							index = index + 1;
						} while (index < num);
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}

			// Implemented Interfaces
			public void Dispose ( )
			{
				GC.SuppressFinalize(this);
			}
		}
	}
