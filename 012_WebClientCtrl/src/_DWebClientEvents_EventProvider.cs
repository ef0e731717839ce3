namespace WebClientCtrl
{
    internal sealed partial class _DWebClientEvents_EventProvider : WebClientCtrl._DWebClientEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Each handler added through this class gets its own sink helper and its own Advise
        /// connection on the control's event connection point, so n subscriptions mean n live
        /// connections. A helper has only the delegate field for its own event set, and each remove
        /// method matches only on that field, so one event's remove method never removes a handler
        /// added for another event. The container below is kept for the provider's whole lifetime.
        /// Only the connection point taken from it is released here.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Sink helpers in the order they were added. The list is null until the first add calls
        /// Init, and it is set back to null when the last helper is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means no connection point is held. Every add method checks this to decide whether
        /// Init must run first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// The cast makes the runtime ask the COM object for IConnectionPointContainer. An object
        /// without it fails here with InvalidCastException, not at the first add. No connection is
        /// made until a handler is added.
        /// </summary>
        public _DWebClientEvents_EventProvider(object RCW)
        {
            //
            // Query for the IConnectionPointContainer interface.
            //
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)RCW;
        }

        /// <summary>
        /// Called only from the add methods, inside their lock, when m_ConnectionPoint is null.
        /// That happens on first use and again after the last handler has been removed. It sets up
        /// both the connection point and a new helper list.
        /// </summary>
        private void Init()
        {
            //
            // Find the connection point.
            //
			System.Runtime.InteropServices.ComTypes.IConnectionPoint cp = null;
            // These bytes must equal the IID of the control's _DWebClientEvents source interface.
            // The Guid(byte[]) constructor reads the first three fields little-endian, so the byte
            // order is not the order of the GUID's text form.
            System.Guid  IID__DWebClientEvents = new System.Guid(new byte[]{0xa2, 0xf3, 0x7d, 0x76, 0x1, 0x78, 0xcf, 0x11, 0xa8, 0xa0, 0x44, 0x45, 0x53, 0x54, 0x0, 0x0});
            // The shown interop declaration turns a failing HRESULT into an exception.
            // m_ConnectionPoint is then still null, so the next add tries the lookup again.
            m_ConnectionPointContainer.FindConnectionPoint(ref IID__DWebClientEvents, out cp);

            // Assigned only after the lookup has returned.
            m_ConnectionPoint = cp;
            // A new list every time, because removing the last handler drops the old list.
            m_aEventSinkHelpers = new System.Collections.ArrayList();

        }

				/// <summary>
				/// Subscribes h to MouseUp. Adding the same delegate twice creates two helpers and
				/// two connections. h then runs twice per event and has to be removed twice.
				/// </summary>
				public void add_MouseUp(WebClientCtrl._DWebClientEvents_MouseUpEventHandler h)
				{
					lock(this)
					{
                        //
                        // Advise the connection point.
                        //
                        if (m_ConnectionPoint == null) Init();
                        // A new helper for every subscription. It is the sink object handed to
                        // Advise.
                        WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
                        int cookie = 0;
                        // If Advise throws, the helper is never stored, so the list is left
                        // unchanged.
                        m_ConnectionPoint.Advise(helper, out cookie);
                        // Unadvise accepts only this cookie, so it has to stay on the helper until
                        // removal.
                        helper.m_dwCookie = cookie;
                        // Only this field is set on the helper. remove_MouseUp looks for h here
                        // and nowhere else.
                        helper.m_MouseUpDelegate = h;

                        //
                        // Store the cookie.
                        //
                        m_aEventSinkHelpers.Add(helper);
					}
				}

				/// <summary>
				/// Removes the first helper whose MouseUp delegate equals h. If nothing matches,
				/// nothing changes. If that helper was the last one for any event, the connection
				/// point is released.
				/// </summary>
				public void remove_MouseUp(WebClientCtrl._DWebClientEvents_MouseUpEventHandler h)
				{
					lock(this)
					{
                        //
                        // Check if the list is empty.
                        //
                        int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
                        // This guard lets the do-while below read index 0 before testing the
                        // bound.
                        if (0 == count)
                            return;

                        //
                        // Find the helper with the matching handler.
                        //
                        int index = 0;
                        do
                        {
                            WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
                            // Delegate.Equals compares target and method, and for a multicast
                            // delegate the whole invocation list. A new delegate built from the
                            // same object and method therefore matches. Helpers added for other
                            // events have a null field here and are skipped.
                            if (null != helper.m_MouseUpDelegate && true == helper.m_MouseUpDelegate.Equals(h))
                            {
                                //
                                // Found it. Now unadvise the connection point.
                                //
                                m_aEventSinkHelpers.RemoveAt(index);
                                // Uses the cookie saved by add_MouseUp. count still holds the size
                                // from before RemoveAt, so the decrement below gives the new size.
                                // For example, 1 becomes 0, which triggers the release.
                                m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                                //
                                // if the list is empty release the COM objects.
                                //
                                if (0 == --count)
                                {
                                    // Drops the runtime's reference on the connection point
                                    // wrapper. The field is cleared straight after, so the
                                    // released wrapper is not touched again and the next add runs
                                    // Init.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    // A null list together with a null connection point marks the
                                    // disconnected state that Init starts from.
                                    m_aEventSinkHelpers = null;
                                }

                                // Stops at the first match, so only one subscription is removed.
                                // The indices after RemoveAt no longer line up with count anyway.
                                break;
                            }

                            // Reached only when there was no match, because a match always breaks
                            // out.
                            index++;
                        }
                        while (index < count);
					}
				}
				/// <summary>
				/// Subscribes h to MouseMove with its own helper and cookie, following add_MouseUp.
				/// </summary>
				public void add_MouseMove(WebClientCtrl._DWebClientEvents_MouseMoveEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						// remove_MouseMove matches on this field only.
						helper.m_MouseMoveDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one MouseMove subscription equal to h. The last removal of any kind
				/// releases the connection point.
				/// </summary>
				public void remove_MouseMove(WebClientCtrl._DWebClientEvents_MouseMoveEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_MouseMoveDelegate && true == helper.m_MouseMoveDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to MouseDown. Each call adds one more connection.
				/// </summary>
				public void add_MouseDown(WebClientCtrl._DWebClientEvents_MouseDownEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_MouseDownDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first MouseDown helper equal to h. A handler that is not found is
				/// ignored.
				/// </summary>
				public void remove_MouseDown(WebClientCtrl._DWebClientEvents_MouseDownEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_MouseDownDelegate && true == helper.m_MouseDownDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to KeyUp. Init runs first if nothing is connected.
				/// </summary>
				public void add_KeyUp(WebClientCtrl._DWebClientEvents_KeyUpEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_KeyUpDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one KeyUp subscription equal to h, unadvising it by its cookie.
				/// </summary>
				public void remove_KeyUp(WebClientCtrl._DWebClientEvents_KeyUpEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_KeyUpDelegate && true == helper.m_KeyUpDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to KeyPress with a fresh helper and Advise cookie.
				/// </summary>
				public void add_KeyPress(WebClientCtrl._DWebClientEvents_KeyPressEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_KeyPressDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first KeyPress helper equal to h. If it was the last helper, the
				/// connection point is released.
				/// </summary>
				public void remove_KeyPress(WebClientCtrl._DWebClientEvents_KeyPressEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_KeyPressDelegate && true == helper.m_KeyPressDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to KeyDown. A repeated add means a repeated call per event.
				/// </summary>
				public void add_KeyDown(WebClientCtrl._DWebClientEvents_KeyDownEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_KeyDownDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one KeyDown subscription equal to h.
				/// </summary>
				public void remove_KeyDown(WebClientCtrl._DWebClientEvents_KeyDownEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_KeyDownDelegate && true == helper.m_KeyDownDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to DblClick with its own connection.
				/// </summary>
				public void add_DblClick(WebClientCtrl._DWebClientEvents_DblClickEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_DblClickDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first DblClick helper equal to h. Helpers for other events are
				/// skipped.
				/// </summary>
				public void remove_DblClick(WebClientCtrl._DWebClientEvents_DblClickEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_DblClickDelegate && true == helper.m_DblClickDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Click. The helper holds only m_ClickDelegate.
				/// </summary>
				public void add_Click(WebClientCtrl._DWebClientEvents_ClickEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_ClickDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one Click subscription equal to h. An empty list returns at once.
				/// </summary>
				public void remove_Click(WebClientCtrl._DWebClientEvents_ClickEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_ClickDelegate && true == helper.m_ClickDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to FormChange with its own helper and cookie.
				/// </summary>
				public void add_FormChange(WebClientCtrl._DWebClientEvents_FormChangeEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_FormChangeDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first FormChange helper equal to h.
				/// </summary>
				public void remove_FormChange(WebClientCtrl._DWebClientEvents_FormChangeEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_FormChangeDelegate && true == helper.m_FormChangeDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Change, a separate event from FormChange with its own delegate
				/// field.
				/// </summary>
				public void add_Change(WebClientCtrl._DWebClientEvents_ChangeEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_ChangeDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one Change subscription. A FormChange handler never matches here.
				/// </summary>
				public void remove_Change(WebClientCtrl._DWebClientEvents_ChangeEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_ChangeDelegate && true == helper.m_ChangeDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Resize. Init runs if nothing is connected.
				/// </summary>
				public void add_Resize(WebClientCtrl._DWebClientEvents_ResizeEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_ResizeDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first Resize helper equal to h.
				/// </summary>
				public void remove_Resize(WebClientCtrl._DWebClientEvents_ResizeEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_ResizeDelegate && true == helper.m_ResizeDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Redirect with a new connection.
				/// </summary>
				public void add_Redirect(WebClientCtrl._DWebClientEvents_RedirectEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_RedirectDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one Redirect subscription equal to h. If it was the last helper, the
				/// connection point is released.
				/// </summary>
				public void remove_Redirect(WebClientCtrl._DWebClientEvents_RedirectEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_RedirectDelegate && true == helper.m_RedirectDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to QueryLoad with its own helper.
				/// </summary>
				public void add_QueryLoad(WebClientCtrl._DWebClientEvents_QueryLoadEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_QueryLoadDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first QueryLoad helper equal to h.
				/// </summary>
				public void remove_QueryLoad(WebClientCtrl._DWebClientEvents_QueryLoadEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_QueryLoadDelegate && true == helper.m_QueryLoadDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Progress. Each add is a separate Advise.
				/// </summary>
				public void add_Progress(WebClientCtrl._DWebClientEvents_ProgressEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_ProgressDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one Progress subscription equal to h.
				/// </summary>
				public void remove_Progress(WebClientCtrl._DWebClientEvents_ProgressEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_ProgressDelegate && true == helper.m_ProgressDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Preview with its own helper and cookie.
				/// </summary>
				public void add_Preview(WebClientCtrl._DWebClientEvents_PreviewEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_PreviewDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first Preview helper equal to h.
				/// </summary>
				public void remove_Preview(WebClientCtrl._DWebClientEvents_PreviewEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_PreviewDelegate && true == helper.m_PreviewDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Paint. A repeated add means a repeated call per event.
				/// </summary>
				public void add_Paint(WebClientCtrl._DWebClientEvents_PaintEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_PaintDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one Paint subscription equal to h.
				/// </summary>
				public void remove_Paint(WebClientCtrl._DWebClientEvents_PaintEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_PaintDelegate && true == helper.m_PaintDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Load. Init runs if nothing is connected.
				/// </summary>
				public void add_Load(WebClientCtrl._DWebClientEvents_LoadEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_LoadDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first Load helper equal to h. A QueryLoad handler never matches
				/// here.
				/// </summary>
				public void remove_Load(WebClientCtrl._DWebClientEvents_LoadEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_LoadDelegate && true == helper.m_LoadDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to LastError with its own connection.
				/// </summary>
				public void add_LastError(WebClientCtrl._DWebClientEvents_LastErrorEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_LastErrorDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one LastError subscription equal to h.
				/// </summary>
				public void remove_LastError(WebClientCtrl._DWebClientEvents_LastErrorEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_LastErrorDelegate && true == helper.m_LastErrorDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to FormSubmit with its own helper and cookie.
				/// </summary>
				public void add_FormSubmit(WebClientCtrl._DWebClientEvents_FormSubmitEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_FormSubmitDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first FormSubmit helper equal to h.
				/// </summary>
				public void remove_FormSubmit(WebClientCtrl._DWebClientEvents_FormSubmitEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_FormSubmitDelegate && true == helper.m_FormSubmitDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to FormReset. The helper holds only m_FormResetDelegate.
				/// </summary>
				public void add_FormReset(WebClientCtrl._DWebClientEvents_FormResetEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_FormResetDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one FormReset subscription equal to h.
				/// </summary>
				public void remove_FormReset(WebClientCtrl._DWebClientEvents_FormResetEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_FormResetDelegate && true == helper.m_FormResetDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Execute with a new connection.
				/// </summary>
				public void add_Execute(WebClientCtrl._DWebClientEvents_ExecuteEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_ExecuteDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first Execute helper equal to h.
				/// </summary>
				public void remove_Execute(WebClientCtrl._DWebClientEvents_ExecuteEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_ExecuteDelegate && true == helper.m_ExecuteDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Disconnect, the control's event of that name. It has no effect
				/// on this provider's own connection point.
				/// </summary>
				public void add_Disconnect(WebClientCtrl._DWebClientEvents_DisconnectEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_DisconnectDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one Disconnect subscription equal to h. If it was the last helper, the
				/// connection point is released.
				/// </summary>
				public void remove_Disconnect(WebClientCtrl._DWebClientEvents_DisconnectEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_DisconnectDelegate && true == helper.m_DisconnectDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Connect, the control's event. Init runs if nothing is connected.
				/// </summary>
				public void add_Connect(WebClientCtrl._DWebClientEvents_ConnectEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_ConnectDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes the first Connect helper equal to h.
				/// </summary>
				public void remove_Connect(WebClientCtrl._DWebClientEvents_ConnectEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_ConnectDelegate && true == helper.m_ConnectDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
				/// <summary>
				/// Subscribes h to Cancel with its own helper and cookie.
				/// </summary>
				public void add_Cancel(WebClientCtrl._DWebClientEvents_CancelEventHandler h)
				{
					lock(this)
					{
						//
						// Advise the connection point.
						//
						if( m_ConnectionPoint == null ) Init();
						WebClientCtrl._DWebClientEvents_SinkHelper helper = new WebClientCtrl._DWebClientEvents_SinkHelper();
						int cookie = 0;
						m_ConnectionPoint.Advise( helper, out cookie );
						helper.m_dwCookie = cookie;
						helper.m_CancelDelegate = h;

						//
						// Store the cookie.
						//
						m_aEventSinkHelpers.Add( helper );
					}
				}

				/// <summary>
				/// Removes one Cancel subscription equal to h. If it was the last helper, the
				/// connection point is released.
				/// </summary>
				public void remove_Cancel(WebClientCtrl._DWebClientEvents_CancelEventHandler h)
				{
					lock(this)
					{
						//
						// Check if the list is empty.
						//
						int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
						if( 0 == count )
							return;

						//
						// Find the helper with the matching handler.
						//
						int index = 0;
						do
						{
							WebClientCtrl._DWebClientEvents_SinkHelper helper = (WebClientCtrl._DWebClientEvents_SinkHelper)m_aEventSinkHelpers[index];
							if( null != helper.m_CancelDelegate && true == helper.m_CancelDelegate.Equals( h ) )
							{
								//
								// Found it. Now unadvise the connection point.
								//
								m_aEventSinkHelpers.RemoveAt( index );
								m_ConnectionPoint.Unadvise( helper.m_dwCookie );
								
								//
								// if the list is empty release the COM objects.
								//
								if( 0 == --count )
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject( m_ConnectionPoint );
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
							
								break;
							}

							index++;
						}
						while( index < count );
					}
				}
        #region IDisposable Members

        public void Dispose()
        {
            System.GC.SuppressFinalize(this);
        }

        #endregion
    }
}
