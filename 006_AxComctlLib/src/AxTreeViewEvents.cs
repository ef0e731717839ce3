// The rest of the AxTreeView wrapper in AxInterop.ComctlLib.cs: its event multicaster, the
// event-argument classes and the delegates of its events.
namespace AxComctlLib
{
    
    /// <summary>
    /// Each handler type below is invoked through the multicaster, which passes the AxTreeView
    /// wrapper itself as sender and a new argument object built for that single control callback.
    /// </summary>
    public delegate void ITreeViewEvents_OLEDragDropEventHandler(object sender, ITreeViewEvents_OLEDragDropEvent e);
    
    public delegate void ITreeViewEvents_OLEDragOverEventHandler(object sender, ITreeViewEvents_OLEDragOverEvent e);
    
    public delegate void ITreeViewEvents_OLECompleteDragEventHandler(object sender, ITreeViewEvents_OLECompleteDragEvent e);
    
    public delegate void ITreeViewEvents_OLESetDataEventHandler(object sender, ITreeViewEvents_OLESetDataEvent e);
    
    public delegate void ITreeViewEvents_OLEGiveFeedbackEventHandler(object sender, ITreeViewEvents_OLEGiveFeedbackEvent e);
    
    public delegate void ITreeViewEvents_OLEStartDragEventHandler(object sender, ITreeViewEvents_OLEStartDragEvent e);
    
    public delegate void ITreeViewEvents_MouseUpEventHandler(object sender, ITreeViewEvents_MouseUpEvent e);
    
    public delegate void ITreeViewEvents_MouseMoveEventHandler(object sender, ITreeViewEvents_MouseMoveEvent e);
    
    public delegate void ITreeViewEvents_MouseDownEventHandler(object sender, ITreeViewEvents_MouseDownEvent e);
    
    public delegate void ITreeViewEvents_KeyPressEventHandler(object sender, ITreeViewEvents_KeyPressEvent e);
    
    public delegate void ITreeViewEvents_KeyUpEventHandler(object sender, ITreeViewEvents_KeyUpEvent e);
    
    public delegate void ITreeViewEvents_KeyDownEventHandler(object sender, ITreeViewEvents_KeyDownEvent e);
    
    public delegate void ITreeViewEvents_NodeClickEventHandler(object sender, ITreeViewEvents_NodeClickEvent e);
    
    public delegate void ITreeViewEvents_ExpandEventHandler(object sender, ITreeViewEvents_ExpandEvent e);
    
    public delegate void ITreeViewEvents_CollapseEventHandler(object sender, ITreeViewEvents_CollapseEvent e);
    
    public delegate void ITreeViewEvents_AfterLabelEditEventHandler(object sender, ITreeViewEvents_AfterLabelEditEvent e);
    
    public delegate void ITreeViewEvents_BeforeLabelEditEventHandler(object sender, ITreeViewEvents_BeforeLabelEditEvent e);
    
    /// <summary>
    /// The fields are public and writable because the multicaster copies every one of them back
    /// into the control's ref arguments after raising the event. A handler that changes effect, or
    /// any other field here, changes what the control receives when the callback returns. Unlike
    /// the mouse events, x and y are floats.
    /// </summary>
    public class ITreeViewEvents_OLEDragOverEvent
    {
        
        public ComctlLib.DataObject data;
        
        public int effect;
        
        public short button;
        
        public short shift;
        
        public float x;
        
        public float y;
        
        public short state;
        
        public ITreeViewEvents_OLEDragOverEvent(ComctlLib.DataObject data, int effect, short button, short shift, float x, float y, short state)
        {
            this.data = data;
            this.effect = effect;
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
            this.state = state;
        }
    }
    
    /// <summary>
    /// The multicaster writes effect back to the control after the event is raised, so a handler's
    /// change to it is returned to the caller.
    /// </summary>
    public class ITreeViewEvents_OLECompleteDragEvent
    {
        
        public int effect;
        
        public ITreeViewEvents_OLECompleteDragEvent(int effect)
        {
            this.effect = effect;
        }
    }
    
    /// <summary>
    /// Both data and dataFormat are copied back after raising, so a handler may replace either one.
    /// </summary>
    public class ITreeViewEvents_OLESetDataEvent
    {
        
        public ComctlLib.DataObject data;
        
        public short dataFormat;
        
        public ITreeViewEvents_OLESetDataEvent(ComctlLib.DataObject data, short dataFormat)
        {
            this.data = data;
            this.dataFormat = dataFormat;
        }
    }
    
    /// <summary>
    /// Both fields are written back to the control. A handler can change defaultCursors as well as
    /// effect, and the control sees the new values.
    /// </summary>
    public class ITreeViewEvents_OLEGiveFeedbackEvent
    {
        
        public int effect;
        
        public bool defaultCursors;
        
        public ITreeViewEvents_OLEGiveFeedbackEvent(int effect, bool defaultCursors)
        {
            this.effect = effect;
            this.defaultCursors = defaultCursors;
        }
    }
    
    /// <summary>
    /// A handler may replace data or change allowedEffects. Both are copied into the control's ref
    /// arguments once the event returns.
    /// </summary>
    public class ITreeViewEvents_OLEStartDragEvent
    {
        
        public ComctlLib.DataObject data;
        
        public int allowedEffects;
        
        public ITreeViewEvents_OLEStartDragEvent(ComctlLib.DataObject data, int allowedEffects)
        {
            this.data = data;
            this.allowedEffects = allowedEffects;
        }
    }
    
    /// <summary>
    /// The multicaster passes the mouse arguments by value and reads nothing back. Assigning these
    /// fields in a handler has no effect outside the handler. The same holds for the MouseMove and
    /// MouseDown argument classes that follow.
    /// </summary>
    public class ITreeViewEvents_MouseUpEvent
    {
        
        public short button;
        
        public short shift;
        
        public int x;
        
        public int y;
        
        public ITreeViewEvents_MouseUpEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    public class ITreeViewEvents_MouseMoveEvent
    {
        
        public short button;
        
        public short shift;
        
        public int x;
        
        public int y;
        
        public ITreeViewEvents_MouseMoveEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    public class ITreeViewEvents_MouseDownEvent
    {
        
        public short button;
        
        public short shift;
        
        public int x;
        
        public int y;
        
        public ITreeViewEvents_MouseDownEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    /// <summary>
    /// keyAscii is the only field here, and it is written back through the control's ref argument,
    /// so a handler's new value replaces the one the control passed in.
    /// </summary>
    public class ITreeViewEvents_KeyPressEvent
    {
        
        public short keyAscii;
        
        public ITreeViewEvents_KeyPressEvent(short keyAscii)
        {
            this.keyAscii = keyAscii;
        }
    }
    
    /// <summary>
    /// Only keyCode is copied back to the control. The control passes shift by value, so a
    /// handler's change to shift is discarded. KeyDown below works the same way.
    /// </summary>
    public class ITreeViewEvents_KeyUpEvent
    {
        
        public short keyCode;
        
        public short shift;
        
        public ITreeViewEvents_KeyUpEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }
    
    public class ITreeViewEvents_KeyDownEvent
    {
        
        public short keyCode;
        
        public short shift;
        
        public ITreeViewEvents_KeyDownEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }
    
    /// <summary>
    /// The node arrives by value and nothing is read back, so reassigning the field does not reach
    /// the control. Expand and Collapse below follow the same rule.
    /// </summary>
    public class ITreeViewEvents_NodeClickEvent
    {
        
        public ComctlLib.Node node;
        
        public ITreeViewEvents_NodeClickEvent(ComctlLib.Node node)
        {
            this.node = node;
        }
    }
    
    public class ITreeViewEvents_ExpandEvent
    {
        
        public ComctlLib.Node node;
        
        public ITreeViewEvents_ExpandEvent(ComctlLib.Node node)
        {
            this.node = node;
        }
    }
    
    public class ITreeViewEvents_CollapseEvent
    {
        
        public ComctlLib.Node node;
        
        public ITreeViewEvents_CollapseEvent(ComctlLib.Node node)
        {
            this.node = node;
        }
    }
    
    /// <summary>
    /// Both cancel and newString are written back through the control's ref arguments, so a handler
    /// can set cancel or substitute the text.
    /// </summary>
    public class ITreeViewEvents_AfterLabelEditEvent
    {
        
        public short cancel;
        
        public string newString;
        
        public ITreeViewEvents_AfterLabelEditEvent(short cancel, string newString)
        {
            this.cancel = cancel;
            this.newString = newString;
        }
    }
    
    /// <summary>
    /// cancel is copied back after raising, which gives a handler its only way to pass a value to
    /// the control before label editing.
    /// </summary>
    public class ITreeViewEvents_BeforeLabelEditEvent
    {
        
        public short cancel;
        
        public ITreeViewEvents_BeforeLabelEditEvent(short cancel)
        {
            this.cancel = cancel;
        }
    }
    
    /// <summary>
    /// The sink that the control calls for each tree view event. Every method follows the same
    /// sequence: wrap the arguments in an event object, call the matching RaiseOn method on parent,
    /// then copy any ref arguments back out of the object. The copy must come after the raise,
    /// otherwise handler changes would never reach the control.
    /// </summary>
    public class AxTreeViewEventMulticaster : ComctlLib.ITreeViewEvents
    {
        
        /// <summary>
        /// The wrapper whose RaiseOn methods deliver each event. It is also passed as sender, so
        /// handlers see the AxTreeView and not this sink.
        /// </summary>
        private AxTreeView parent;
        
        public AxTreeViewEventMulticaster(AxTreeView parent)
        {
            this.parent = parent;
        }
        
        public virtual void OLEDragDrop(ref ComctlLib.DataObject data, ref int effect, ref short button, ref short shift, ref float x, ref float y)
        {
            // All six ref values are captured before raising, so handlers start from what the
            // control sent.
            ITreeViewEvents_OLEDragDropEvent oLEDragDropEvent = new ITreeViewEvents_OLEDragDropEvent(data, effect, button, shift, x, y);
            // The values written back are the ones in the object when RaiseOnOLEDragDrop returns.
            // For example, if effect comes in as 1 and a handler sets it to 0, the control's
            // effect is 0 when this method ends.
            this.parent.RaiseOnOLEDragDrop(this.parent, oLEDragDropEvent);
            data = oLEDragDropEvent.data;
            effect = oLEDragDropEvent.effect;
            button = oLEDragDropEvent.button;
            shift = oLEDragDropEvent.shift;
            x = oLEDragDropEvent.x;
            y = oLEDragDropEvent.y;
        }
        
        public virtual void OLEDragOver(ref ComctlLib.DataObject data, ref int effect, ref short button, ref short shift, ref float x, ref float y, ref short state)
        {
            // This matches OLEDragDrop but also carries state, which is copied back with the other
            // six values.
            ITreeViewEvents_OLEDragOverEvent oLEDragOverEvent = new ITreeViewEvents_OLEDragOverEvent(data, effect, button, shift, x, y, state);
            this.parent.RaiseOnOLEDragOver(this.parent, oLEDragOverEvent);
            data = oLEDragOverEvent.data;
            effect = oLEDragOverEvent.effect;
            button = oLEDragOverEvent.button;
            shift = oLEDragOverEvent.shift;
            x = oLEDragOverEvent.x;
            y = oLEDragOverEvent.y;
            state = oLEDragOverEvent.state;
        }
        
        public virtual void OLECompleteDrag(ref int effect)
        {
            // The only ref argument is effect, so it is the only value written back.
            ITreeViewEvents_OLECompleteDragEvent oLECompleteDragEvent = new ITreeViewEvents_OLECompleteDragEvent(effect);
            this.parent.RaiseOnOLECompleteDrag(this.parent, oLECompleteDragEvent);
            effect = oLECompleteDragEvent.effect;
        }
        
        public virtual void OLESetData(ref ComctlLib.DataObject data, ref short dataFormat)
        {
            // After the event is raised, data and dataFormat are both restored from the object, so
            // replacements made by handlers are returned to the control.
            ITreeViewEvents_OLESetDataEvent oLESetDataEvent = new ITreeViewEvents_OLESetDataEvent(data, dataFormat);
            this.parent.RaiseOnOLESetData(this.parent, oLESetDataEvent);
            data = oLESetDataEvent.data;
            dataFormat = oLESetDataEvent.dataFormat;
        }
        
        public virtual void OLEGiveFeedback(ref int effect, ref bool defaultCursors)
        {
            // Both ref arguments go through the event object, which lets a handler change the
            // effect and the cursor choice together.
            ITreeViewEvents_OLEGiveFeedbackEvent oLEGiveFeedbackEvent = new ITreeViewEvents_OLEGiveFeedbackEvent(effect, defaultCursors);
            this.parent.RaiseOnOLEGiveFeedback(this.parent, oLEGiveFeedbackEvent);
            effect = oLEGiveFeedbackEvent.effect;
            defaultCursors = oLEGiveFeedbackEvent.defaultCursors;
        }
        
        public virtual void OLEStartDrag(ref ComctlLib.DataObject data, ref int allowedEffects)
        {
            // A handler can hand the control a different data object or a narrower allowedEffects.
            // Both are returned through the ref arguments.
            ITreeViewEvents_OLEStartDragEvent oLEStartDragEvent = new ITreeViewEvents_OLEStartDragEvent(data, allowedEffects);
            this.parent.RaiseOnOLEStartDrag(this.parent, oLEStartDragEvent);
            data = oLEStartDragEvent.data;
            allowedEffects = oLEStartDragEvent.allowedEffects;
        }
        
        public virtual void DblClick()
        {
            // The event carries no data, so an empty EventArgs is raised and nothing is written
            // back.
            System.EventArgs dblClickEvent = new System.EventArgs();
            this.parent.RaiseOnDblClick(this.parent, dblClickEvent);
        }
        
        public virtual void Click()
        {
            System.EventArgs clickEvent = new System.EventArgs();
            // The raise method here is RaiseOnClickEvent, not RaiseOnClick, so a rename must
            // follow it.
            this.parent.RaiseOnClickEvent(this.parent, clickEvent);
        }
        
        public virtual void MouseUp(short button, short shift, int x, int y)
        {
            // The control passes the mouse arguments by value, so this method writes nothing back.
            // MouseMove and MouseDown below do the same.
            ITreeViewEvents_MouseUpEvent mouseUpEvent = new ITreeViewEvents_MouseUpEvent(button, shift, x, y);
            this.parent.RaiseOnMouseUpEvent(this.parent, mouseUpEvent);
        }
        
        public virtual void MouseMove(short button, short shift, int x, int y)
        {
            ITreeViewEvents_MouseMoveEvent mouseMoveEvent = new ITreeViewEvents_MouseMoveEvent(button, shift, x, y);
            this.parent.RaiseOnMouseMoveEvent(this.parent, mouseMoveEvent);
        }
        
        public virtual void MouseDown(short button, short shift, int x, int y)
        {
            ITreeViewEvents_MouseDownEvent mouseDownEvent = new ITreeViewEvents_MouseDownEvent(button, shift, x, y);
            this.parent.RaiseOnMouseDownEvent(this.parent, mouseDownEvent);
        }
        
        public virtual void KeyPress(ref short keyAscii)
        {
            // If keyAscii comes in as 65 and a handler sets it to 0, the control gets 0 back
            // through the ref argument.
            ITreeViewEvents_KeyPressEvent keyPressEvent = new ITreeViewEvents_KeyPressEvent(keyAscii);
            this.parent.RaiseOnKeyPressEvent(this.parent, keyPressEvent);
            keyAscii = keyPressEvent.keyAscii;
        }
        
        public virtual void KeyUp(ref short keyCode, short shift)
        {
            // Only keyCode is a ref parameter and is copied back. shift goes into the event object
            // but is never read out.
            ITreeViewEvents_KeyUpEvent keyUpEvent = new ITreeViewEvents_KeyUpEvent(keyCode, shift);
            this.parent.RaiseOnKeyUpEvent(this.parent, keyUpEvent);
            keyCode = keyUpEvent.keyCode;
        }
        
        public virtual void KeyDown(ref short keyCode, short shift)
        {
            // This is the same as KeyUp. keyCode is returned and shift is dropped after raising.
            ITreeViewEvents_KeyDownEvent keyDownEvent = new ITreeViewEvents_KeyDownEvent(keyCode, shift);
            this.parent.RaiseOnKeyDownEvent(this.parent, keyDownEvent);
            keyCode = keyDownEvent.keyCode;
        }
        
        public virtual void NodeClick(ComctlLib.Node node)
        {
            // This is a notification only. The node is passed by value and nothing comes back, as
            // in Expand and Collapse.
            ITreeViewEvents_NodeClickEvent nodeClickEvent = new ITreeViewEvents_NodeClickEvent(node);
            this.parent.RaiseOnNodeClick(this.parent, nodeClickEvent);
        }
        
        public virtual void Expand(ComctlLib.Node node)
        {
            ITreeViewEvents_ExpandEvent expandEvent = new ITreeViewEvents_ExpandEvent(node);
            this.parent.RaiseOnExpand(this.parent, expandEvent);
        }
        
        public virtual void Collapse(ComctlLib.Node node)
        {
            ITreeViewEvents_CollapseEvent collapseEvent = new ITreeViewEvents_CollapseEvent(node);
            this.parent.RaiseOnCollapse(this.parent, collapseEvent);
        }
        
        public virtual void AfterLabelEdit(ref short cancel, ref string newString)
        {
            // Both the cancel flag and the edited text are read back after raising, so a handler
            // can reject the edit or change the text the control keeps.
            ITreeViewEvents_AfterLabelEditEvent afterLabelEditEvent = new ITreeViewEvents_AfterLabelEditEvent(cancel, newString);
            this.parent.RaiseOnAfterLabelEdit(this.parent, afterLabelEditEvent);
            cancel = afterLabelEditEvent.cancel;
            newString = afterLabelEditEvent.newString;
        }
        
        public virtual void BeforeLabelEdit(ref short cancel)
        {
            // Only the cancel flag is returned to the control after handlers run.
            ITreeViewEvents_BeforeLabelEditEvent beforeLabelEditEvent = new ITreeViewEvents_BeforeLabelEditEvent(cancel);
            this.parent.RaiseOnBeforeLabelEdit(this.parent, beforeLabelEditEvent);
            cancel = beforeLabelEditEvent.cancel;
        }
    }
}
