// The event-argument classes of the DAnimationEvents_* delegates in AxUpDown.cs, in the form of
// the DUpDownEvents_* ones there.
namespace AxComCtl2 {

    /// <summary>
    /// Each class below is a plain holder with public, writable fields and a constructor that
    /// copies its arguments into them in order, with no checks.
    /// </summary>
    public class DAnimationEvents_MouseDownEvent {
        public short button;
        public short shift;
        public int x;
        public int y;

        /// <summary>
        /// Arguments are stored unchanged: button and shift keep the short values given and x and y
        /// the int values, with no scaling or range check.
        /// </summary>
        public DAnimationEvents_MouseDownEvent (short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// Field layout and constructor match the mouse-down class exactly; only the type name differs.
    /// </summary>
    public class DAnimationEvents_MouseMoveEvent {
        public short button;
        public short shift;
        public int x;
        public int y;

        public DAnimationEvents_MouseMoveEvent (short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class DAnimationEvents_MouseUpEvent {
        public short button;
        public short shift;
        public int x;
        public int y;

        public DAnimationEvents_MouseUpEvent (short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// Carries only the effect value given to the constructor.
    /// </summary>
    public class DAnimationEvents_OLECompleteDragEvent {
        public int effect;

        public DAnimationEvents_OLECompleteDragEvent (int effect) {
            this.effect = effect;
        }
    }

    /// <summary>
    /// Unlike the mouse classes, x and y here are float, and data is kept as the reference passed
    /// in, which may be null because nothing tests it.
    /// </summary>
    public class DAnimationEvents_OLEDragDropEvent {
        public ComCtl2.DataObject data;
        public int effect;
        public short button;
        public short shift;
        public float x;
        public float y;

        public DAnimationEvents_OLEDragDropEvent (ComCtl2.DataObject data, int effect, short button, short shift, float x, float y) {
            this.data = data;
            this.effect = effect;
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// Has the same fields as the drag-drop class plus state, which the constructor sets last.
    /// </summary>
    public class DAnimationEvents_OLEDragOverEvent {
        public ComCtl2.DataObject data;
        public int effect;
        public short button;
        public short shift;
        public float x;
        public float y;
        public short state;

        public DAnimationEvents_OLEDragOverEvent (ComCtl2.DataObject data, int effect, short button, short shift, float x, float y, short state) {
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
    /// defaultCursors is stored as given; the class makes no decision about cursors itself.
    /// </summary>
    public class DAnimationEvents_OLEGiveFeedbackEvent {
        public int effect;
        public bool defaultCursors;

        public DAnimationEvents_OLEGiveFeedbackEvent (int effect, bool defaultCursors) {
            this.effect = effect;
            this.defaultCursors = defaultCursors;
        }
    }

    /// <summary>
    /// Pairs the data object with a short format value; neither is validated.
    /// </summary>
    public class DAnimationEvents_OLESetDataEvent {
        public ComCtl2.DataObject data;
        public short dataFormat;

        public DAnimationEvents_OLESetDataEvent (ComCtl2.DataObject data, short dataFormat) {
            this.data = data;
            this.dataFormat = dataFormat;
        }
    }

    /// <summary>
    /// allowedEffects is an int kept as passed, with no masking of its bits.
    /// </summary>
    public class DAnimationEvents_OLEStartDragEvent {
        public ComCtl2.DataObject data;
        public int allowedEffects;

        public DAnimationEvents_OLEStartDragEvent (ComCtl2.DataObject data, int allowedEffects) {
            this.data = data;
            this.allowedEffects = allowedEffects;
        }
    }
}
