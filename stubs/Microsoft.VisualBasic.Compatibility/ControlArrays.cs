// Stands in for the control-array classes (LabelArray, TextBoxArray, ...) of the VB6
// compatibility library (Microsoft.VisualBasic.Compatibility.dll), which Mono lacks.
// Each array joins its members' events, the ones the program handles, to its own events with
// the member as sender, so GetIndex(sender) tells the members apart.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>
    /// Unlike the library's control arrays, which implement IExtenderProvider (CanExtend,
    /// ShouldSerializeIndex, ResetIndex) and relay every event of their control type, these stubs
    /// offer only GetIndex, SetIndex and the indexer, and relay only the events each declares;
    /// LabelArray, for one, relays Click alone.
    /// </summary>
    public class LabelArray : BaseControlArray
    {
        public event EventHandler Click;

        public LabelArray()
        {
        }

        public LabelArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(Label o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(Label o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public Label this[short Index]
        {
            get { return (Label)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(Label);
        }

        protected override void HookUpControlEvents(object o)
        {
            var c = (Label)o;
            c.Click += OnClick;
        }

        private void OnClick(object sender, EventArgs e)
        {
            Click?.Invoke(sender, e);
        }
    }

    public class ButtonArray : BaseControlArray
    {
        public event EventHandler Click;

        public ButtonArray()
        {
        }

        public ButtonArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(Button o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(Button o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public Button this[short Index]
        {
            get { return (Button)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(Button);
        }

        protected override void HookUpControlEvents(object o)
        {
            var c = (Button)o;
            c.Click += OnClick;
        }

        private void OnClick(object sender, EventArgs e)
        {
            Click?.Invoke(sender, e);
        }
    }

    public class TextBoxArray : BaseControlArray
    {
        public event EventHandler Enter;
        public event EventHandler Leave;
        public event KeyEventHandler KeyDown;
        public event KeyEventHandler KeyUp;

        public TextBoxArray()
        {
        }

        public TextBoxArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(TextBox o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(TextBox o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public TextBox this[short Index]
        {
            get { return (TextBox)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(TextBox);
        }

        protected override void HookUpControlEvents(object o)
        {
            var c = (TextBox)o;
            c.Enter += OnEnter;
            c.Leave += OnLeave;
            c.KeyDown += OnKeyDown;
            c.KeyUp += OnKeyUp;
        }

        private void OnEnter(object sender, EventArgs e)
        {
            Enter?.Invoke(sender, e);
        }

        private void OnLeave(object sender, EventArgs e)
        {
            Leave?.Invoke(sender, e);
        }

        private void OnKeyDown(object sender, KeyEventArgs e)
        {
            KeyDown?.Invoke(sender, e);
        }

        private void OnKeyUp(object sender, KeyEventArgs e)
        {
            KeyUp?.Invoke(sender, e);
        }
    }

    public class ComboBoxArray : BaseControlArray
    {
        public event EventHandler Enter;
        public event EventHandler SelectedIndexChanged;
        public event KeyEventHandler KeyDown;

        public ComboBoxArray()
        {
        }

        public ComboBoxArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(ComboBox o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(ComboBox o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public ComboBox this[short Index]
        {
            get { return (ComboBox)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(ComboBox);
        }

        protected override void HookUpControlEvents(object o)
        {
            var c = (ComboBox)o;
            c.Enter += OnEnter;
            c.SelectedIndexChanged += OnSelectedIndexChanged;
            c.KeyDown += OnKeyDown;
        }

        private void OnEnter(object sender, EventArgs e)
        {
            Enter?.Invoke(sender, e);
        }

        private void OnSelectedIndexChanged(object sender, EventArgs e)
        {
            SelectedIndexChanged?.Invoke(sender, e);
        }

        private void OnKeyDown(object sender, KeyEventArgs e)
        {
            KeyDown?.Invoke(sender, e);
        }
    }

    public class CheckBoxArray : BaseControlArray
    {
        public event EventHandler CheckStateChanged;

        public CheckBoxArray()
        {
        }

        public CheckBoxArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(CheckBox o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(CheckBox o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public CheckBox this[short Index]
        {
            get { return (CheckBox)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(CheckBox);
        }

        protected override void HookUpControlEvents(object o)
        {
            var c = (CheckBox)o;
            c.CheckStateChanged += OnCheckStateChanged;
        }

        private void OnCheckStateChanged(object sender, EventArgs e)
        {
            CheckStateChanged?.Invoke(sender, e);
        }
    }

    public class RadioButtonArray : BaseControlArray
    {
        public event EventHandler CheckedChanged;

        public RadioButtonArray()
        {
        }

        public RadioButtonArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(RadioButton o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(RadioButton o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public RadioButton this[short Index]
        {
            get { return (RadioButton)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(RadioButton);
        }

        protected override void HookUpControlEvents(object o)
        {
            var c = (RadioButton)o;
            c.CheckedChanged += OnCheckedChanged;
        }

        private void OnCheckedChanged(object sender, EventArgs e)
        {
            CheckedChanged?.Invoke(sender, e);
        }
    }

    public class PanelArray : BaseControlArray
    {
        public PanelArray()
        {
        }

        public PanelArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(Panel o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(Panel o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public Panel this[short Index]
        {
            get { return (Panel)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(Panel);
        }

        /// <summary>
        /// The library's PanelArray relays the Panel events to events of its own; this stub
        /// declares none and joins nothing, so no handler can be attached through the array.
        /// </summary>
        protected override void HookUpControlEvents(object o)
        {
        }
    }

    public class GroupBoxArray : BaseControlArray
    {
        public GroupBoxArray()
        {
        }

        public GroupBoxArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(GroupBox o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(GroupBox o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public GroupBox this[short Index]
        {
            get { return (GroupBox)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(GroupBox);
        }

        /// <summary>
        /// Like PanelArray, this stub joins no GroupBox events, whereas the library's GroupBoxArray
        /// relays them.
        /// </summary>
        protected override void HookUpControlEvents(object o)
        {
        }
    }

    public class ListBoxArray : BaseControlArray
    {
        public ListBoxArray()
        {
        }

        public ListBoxArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(ListBox o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(ListBox o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public ListBox this[short Index]
        {
            get { return (ListBox)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(ListBox);
        }

        /// <summary>
        /// This stub joins no ListBox events, whereas the library's ListBoxArray relays them.
        /// </summary>
        protected override void HookUpControlEvents(object o)
        {
        }
    }

    public class MenuItemArray : BaseControlArray
    {
        public event EventHandler Click;
        public event EventHandler Popup;

        public MenuItemArray()
        {
        }

        public MenuItemArray(IContainer Container) : base(Container)
        {
        }

        public short GetIndex(MenuItem o)
        {
            return BaseGetIndex(o);
        }

        public void SetIndex(MenuItem o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        public MenuItem this[short Index]
        {
            get { return (MenuItem)BaseGetItem(Index); }
        }

        protected override Type GetControlInstanceType()
        {
            return typeof(MenuItem);
        }

        protected override void HookUpControlEvents(object o)
        {
            var c = (MenuItem)o;
            c.Click += OnClick;
            c.Popup += OnPopup;
        }

        private void OnClick(object sender, EventArgs e)
        {
            Click?.Invoke(sender, e);
        }

        private void OnPopup(object sender, EventArgs e)
        {
            Popup?.Invoke(sender, e);
        }
    }
}
