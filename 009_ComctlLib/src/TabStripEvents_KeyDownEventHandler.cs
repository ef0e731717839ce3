namespace ComctlLib {
    using System;
    using System.Runtime.InteropServices;
    
    
    // Delegates for the ITabStrip events.
    [ComVisible(false)]
    public delegate void ITabStripEvents_KeyDownEventHandler(ref short KeyCode, short Shift);
}
