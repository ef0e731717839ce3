/*
 * Receives the 24 events of the _DWebClientEvents interface and hands each one to a delegate field
 * of the same name, passing the arguments through unchanged. Each interface method reads only its
 * own field and calls it only when the field is set, so an event with no delegate is dropped
 * without error. The delegate fields and the m_dwCookie integer are public and start empty or
 * zero. Because the constructor is internal, only code in this assembly creates the helper; that
 * code also assigns the delegates and owns the cookie.
 */
namespace WebClientCtrl
{

    /// <summary>
    /// ClassInterfaceType.None stops COM from generating a class interface, so COM callers reach
    /// this object only through _DWebClientEvents.
    /// </summary>
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _DWebClientEvents_SinkHelper : global::WebClientCtrl._DWebClientEvents
    {
        /// <summary>
        /// Set to 0 on construction and never read by any method here; code that holds the helper
        /// owns its value.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// One delegate per event. A multicast delegate assigned here makes the matching method
        /// call every combined handler in order.
        /// </summary>
        public global::WebClientCtrl._DWebClientEvents_MouseUpEventHandler m_MouseUpDelegate;
        public global::WebClientCtrl._DWebClientEvents_MouseMoveEventHandler m_MouseMoveDelegate;
        public global::WebClientCtrl._DWebClientEvents_MouseDownEventHandler m_MouseDownDelegate;
        public global::WebClientCtrl._DWebClientEvents_KeyUpEventHandler m_KeyUpDelegate;
        public global::WebClientCtrl._DWebClientEvents_KeyPressEventHandler m_KeyPressDelegate;
        public global::WebClientCtrl._DWebClientEvents_KeyDownEventHandler m_KeyDownDelegate;
        public global::WebClientCtrl._DWebClientEvents_DblClickEventHandler m_DblClickDelegate;
        public global::WebClientCtrl._DWebClientEvents_ClickEventHandler m_ClickDelegate;
        public global::WebClientCtrl._DWebClientEvents_FormChangeEventHandler m_FormChangeDelegate;
        public global::WebClientCtrl._DWebClientEvents_ChangeEventHandler m_ChangeDelegate;
        public global::WebClientCtrl._DWebClientEvents_ResizeEventHandler m_ResizeDelegate;
        public global::WebClientCtrl._DWebClientEvents_RedirectEventHandler m_RedirectDelegate;
        public global::WebClientCtrl._DWebClientEvents_QueryLoadEventHandler m_QueryLoadDelegate;
        public global::WebClientCtrl._DWebClientEvents_ProgressEventHandler m_ProgressDelegate;
        public global::WebClientCtrl._DWebClientEvents_PreviewEventHandler m_PreviewDelegate;
        public global::WebClientCtrl._DWebClientEvents_PaintEventHandler m_PaintDelegate;
        public global::WebClientCtrl._DWebClientEvents_LoadEventHandler m_LoadDelegate;
        public global::WebClientCtrl._DWebClientEvents_LastErrorEventHandler m_LastErrorDelegate;
        public global::WebClientCtrl._DWebClientEvents_FormSubmitEventHandler m_FormSubmitDelegate;
        public global::WebClientCtrl._DWebClientEvents_FormResetEventHandler m_FormResetDelegate;
        public global::WebClientCtrl._DWebClientEvents_ExecuteEventHandler m_ExecuteDelegate;
        public global::WebClientCtrl._DWebClientEvents_DisconnectEventHandler m_DisconnectDelegate;
        public global::WebClientCtrl._DWebClientEvents_ConnectEventHandler m_ConnectDelegate;
        public global::WebClientCtrl._DWebClientEvents_CancelEventHandler m_CancelDelegate;

        /// <summary>
        /// Sets the cookie to 0 and every delegate to null, so every event method does nothing
        /// until a field is assigned.
        /// </summary>
        internal _DWebClientEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_MouseUpDelegate = null;
            m_MouseMoveDelegate = null;
            m_MouseDownDelegate = null;
            m_KeyUpDelegate = null;
            m_KeyPressDelegate = null;
            m_KeyDownDelegate = null;
            m_DblClickDelegate = null;
            m_ClickDelegate = null;
            m_FormChangeDelegate = null;
            m_ChangeDelegate = null;
            m_ResizeDelegate = null;
            m_RedirectDelegate = null;
            m_QueryLoadDelegate = null;
            m_ProgressDelegate = null;
            m_PreviewDelegate = null;
            m_PaintDelegate = null;
            m_LoadDelegate = null;
            m_LastErrorDelegate = null;
            m_FormSubmitDelegate = null;
            m_FormResetDelegate = null;
            m_ExecuteDelegate = null;
            m_DisconnectDelegate = null;
            m_ConnectDelegate = null;
            m_CancelDelegate = null;
        }

        #region _DWebClientEvents Members
        /// <summary>
        /// Arguments are passed by value here, so a handler's changes to a, b, c or d do not reach
        /// the caller of MouseUp.
        /// </summary>
        public void MouseUp(short a, short b, int c, int d)
        {
            if (m_MouseUpDelegate != null)
                m_MouseUpDelegate(a, b, c, d);
        }
        public void MouseMove(short a, short b, int c, int d)
        {
            if (m_MouseMoveDelegate != null)
                m_MouseMoveDelegate(a, b, c, d);
        }
        public void MouseDown(short a, short b, int c, int d)
        {
            if (m_MouseDownDelegate != null)
                m_MouseDownDelegate(a, b, c, d);
        }
        /// <summary>
        /// The key values pass by ref straight into the handler, so a value the handler writes
        /// reaches the caller. For example, if the handler sets a to 0, the caller reads 0 once
        /// KeyUp returns. With no handler, a comes back unchanged.
        /// </summary>
        public void KeyUp(ref short a, short b)
        {
            if (m_KeyUpDelegate != null)
                m_KeyUpDelegate(ref a, b);
        }
        /// <summary>
        /// The single ref short lets the handler replace the value before the caller sees it again.
        /// </summary>
        public void KeyPress(ref short a)
        {
            if (m_KeyPressDelegate != null)
                m_KeyPressDelegate(ref a);
        }
        public void KeyDown(ref short a, short b)
        {
            if (m_KeyDownDelegate != null)
                m_KeyDownDelegate(ref a, b);
        }
        /// <summary>
        /// Parameterless events carry no data either way and only signal that the event happened.
        /// </summary>
        public void DblClick()
        {
            if (m_DblClickDelegate != null)
                m_DblClickDelegate();
        }
        public void Click()
        {
            if (m_ClickDelegate != null)
                m_ClickDelegate();
        }
        public void FormChange(ref short a)
        {
            if (m_FormChangeDelegate != null)
                m_FormChangeDelegate(ref a);
        }
        public void Change()
        {
            if (m_ChangeDelegate != null)
                m_ChangeDelegate();
        }
        public void Resize()
        {
            if (m_ResizeDelegate != null)
                m_ResizeDelegate();
        }
        /// <summary>
        /// Both the string and the short are ref, so a handler can replace either, and the caller
        /// reads the new values after the call.
        /// </summary>
        public void Redirect(ref string a, ref short b)
        {
            if (m_RedirectDelegate != null)
                m_RedirectDelegate(ref a, ref b);
        }
        public void QueryLoad(ref string a, ref short b)
        {
            if (m_QueryLoadDelegate != null)
                m_QueryLoadDelegate(ref a, ref b);
        }
        /// <summary>
        /// All three values are ref, so a handler may rewrite any of them before the caller
        /// continues.
        /// </summary>
        public void Progress(ref int a, ref int b, ref short c)
        {
            if (m_ProgressDelegate != null)
                m_ProgressDelegate(ref a, ref b, ref c);
        }
        /// <summary>
        /// The string and both shorts flow back to the caller if the handler changes them.
        /// </summary>
        public void Preview(ref string a, ref short b, ref short c)
        {
            if (m_PreviewDelegate != null)
                m_PreviewDelegate(ref a, ref b, ref c);
        }
        public void Paint()
        {
            if (m_PaintDelegate != null)
                m_PaintDelegate();
        }
        public void Load(ref string a, ref short b)
        {
            if (m_LoadDelegate != null)
                m_LoadDelegate(ref a, ref b);
        }
        /// <summary>
        /// When no handler is set, all three ref arguments return exactly as they came in.
        /// </summary>
        public void LastError(ref short a, ref string b, ref short c)
        {
            if (m_LastErrorDelegate != null)
                m_LastErrorDelegate(ref a, ref b, ref c);
        }
        /// <summary>
        /// Four ref arguments, two strings and two shorts; each one the handler writes is visible
        /// to the caller afterwards.
        /// </summary>
        public void FormSubmit(ref string a, ref string b, ref short c, ref short d)
        {
            if (m_FormSubmitDelegate != null)
                m_FormSubmitDelegate(ref a, ref b, ref c, ref d);
        }
        public void FormReset(ref string a, ref short b)
        {
            if (m_FormResetDelegate != null)
                m_FormResetDelegate(ref a, ref b);
        }
        /// <summary>
        /// Both strings are ref and can be replaced by the handler.
        /// </summary>
        public void Execute(ref string a, ref string b)
        {
            if (m_ExecuteDelegate != null)
                m_ExecuteDelegate(ref a, ref b);
        }
        public void Disconnect()
        {
            if (m_DisconnectDelegate != null)
                m_DisconnectDelegate();
        }
        public void Connect()
        {
            if (m_ConnectDelegate != null)
                m_ConnectDelegate();
        }
        /// <summary>
        /// Like the other parameterless events, Cancel only notifies, and it is dropped when
        /// m_CancelDelegate is null.
        /// </summary>
        public void Cancel()
        {
            if (m_CancelDelegate != null)
                m_CancelDelegate();
        }
        #endregion
    }

}
