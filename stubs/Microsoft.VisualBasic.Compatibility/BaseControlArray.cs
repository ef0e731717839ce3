// Stands in for Microsoft.VisualBasic.Compatibility.VB6.BaseControlArray and BaseOcxArray of the
// VB6 compatibility library (Microsoft.VisualBasic.Compatibility.dll), which Mono lacks.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>
    /// A VB6 control array: members registered by index (SetIndex in the designer code, Load at run
    /// time), whose events the derived array joins to its own events with the member as sender.
    /// </summary>
    public abstract class BaseControlArray : Component, ISupportInitialize
    {
        private readonly SortedDictionary<short, object> controls = new SortedDictionary<short, object>();
        private readonly Dictionary<object, short> indices = new Dictionary<object, short>();
        private readonly HashSet<object> hooked = new HashSet<object>();
        private readonly HashSet<object> addedAtDesignTime = new HashSet<object>();
        private bool initializing;

        // The program's first form holds a control array, so this runs once before any dialog.
        static BaseControlArray()
        {
            ModalHide.Register();
        }

        protected BaseControlArray()
        {
        }

        protected BaseControlArray(IContainer Container)
        {
            Container.Add(this);
        }

        protected abstract Type GetControlInstanceType();

        protected abstract void HookUpControlEvents(object o);

        protected object BaseGetItem(short Index)
        {
            object o;
            controls.TryGetValue(Index, out o);
            return o;
        }

        protected short BaseGetIndex(object o)
        {
            short i;
            return indices.TryGetValue(o, out i) ? i : (short)-1;
        }

        protected void BaseSetIndex(object o, short Index, bool fIsLoading)
        {
            short old;
            if (indices.TryGetValue(o, out old))
                controls.Remove(old);
            controls[Index] = o;
            indices[o] = Index;
            if (!fIsLoading)
                addedAtDesignTime.Add(o);
            if (!initializing)
                Hook(o);
        }

        protected bool BaseCanExtend(object o)
        {
            return GetControlInstanceType().IsInstanceOfType(o);
        }

        protected bool BaseShouldSerializeIndex(object o)
        {
            return indices.ContainsKey(o);
        }

        protected void BaseResetIndex(object o)
        {
            short i;
            if (indices.TryGetValue(o, out i))
            {
                indices.Remove(o);
                controls.Remove(i);
                addedAtDesignTime.Remove(o);
            }
        }

        public short Count()
        {
            return (short)controls.Count;
        }

        /// <summary>
        /// Creates element Index as a copy of the lowest element (its settings except Visible,
        /// TabIndex and Name), hidden, beside it in the same parent, with its events joined.
        /// </summary>
        public void Load(short Index)
        {
            if (controls.ContainsKey(Index))
                throw new ArgumentException("Control array element " + Index + " already exists.");
            if (controls.Count == 0)
                throw new InvalidOperationException("A control array needs an element to copy.");
            object template = null;
            foreach (var kv in controls)
            {
                template = kv.Value;
                break;
            }

            object o = Activator.CreateInstance(GetControlInstanceType());
            foreach (PropertyDescriptor p in TypeDescriptor.GetProperties(template))
            {
                if (p.IsReadOnly || !p.IsBrowsable || p.DesignTimeOnly || !p.ShouldSerializeValue(template))
                    continue;
                if (p.Name == "Visible" || p.Name == "TabIndex" || p.Name == "Name" || p.Name == "Index" || p.Name == "Parent")
                    continue;
                try
                {
                    p.SetValue(o, p.GetValue(template));
                }
                catch (Exception)
                {
                    // A setting the new element refuses keeps its default.
                }
            }

            var mi = o as MenuItem;
            var c = o as Control;
            if (mi != null)
            {
                mi.Visible = false;
                // A loaded menu item goes right after the element with the nearest lower index.
                MenuItem prev = null;
                foreach (var kv in controls)
                {
                    if (kv.Key < Index)
                        prev = (MenuItem)kv.Value;
                }
                prev = prev ?? (MenuItem)template;
                Menu parentMenu = prev.Parent;
                if (parentMenu != null)
                    parentMenu.MenuItems.Add(prev.Index + 1, mi);
            }
            else if (c != null)
            {
                var t = (Control)template;
                c.Visible = false;
                if (t.Parent != null)
                {
                    t.Parent.Controls.Add(c);
                    c.BringToFront();
                }
            }

            BaseSetIndex(o, Index, true);
            Hook(o);
        }

        /// <summary>Removes and disposes an element created by Load.</summary>
        public void Unload(short Index)
        {
            object o;
            if (!controls.TryGetValue(Index, out o))
                throw new ArgumentException("Control array element " + Index + " doesn't exist.");
            if (addedAtDesignTime.Contains(o))
                throw new InvalidOperationException("Can't unload control array element " + Index + " created at design time.");
            BaseResetIndex(o);
            hooked.Remove(o);
            var c = o as Control;
            if (c != null && c.Parent != null)
                c.Parent.Controls.Remove(c);
            var mi = o as MenuItem;
            if (mi != null && mi.Parent != null)
                mi.Parent.MenuItems.Remove(mi);
            ((IDisposable)o).Dispose();
        }

        void ISupportInitialize.BeginInit()
        {
            initializing = true;
        }

        void ISupportInitialize.EndInit()
        {
            initializing = false;
            foreach (var o in new List<object>(controls.Values))
                Hook(o);
        }

        private void Hook(object o)
        {
            if (hooked.Add(o))
                HookUpControlEvents(o);
        }
    }

    /// <summary>A control array of ActiveX controls; the derived array joins the controls' events.</summary>
    public abstract class BaseOcxArray : BaseControlArray
    {
        protected BaseOcxArray()
        {
        }

        protected BaseOcxArray(IContainer Container) : base(Container)
        {
        }

        protected override void HookUpControlEvents(object o)
        {
        }
    }
}
