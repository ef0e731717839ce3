// Part of the stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.dll):
// upgraded VB6 dialogs end a modal ShowDialog with Me.Hide(). Mono's ShowDialog disables the other
// open forms and enables them again only in OnFormClosed, which a hidden dialog with no
// DialogResult never reaches, so they stayed disabled. When a modal form is hidden, the forms its
// ShowDialog disabled are enabled again, as .NET does when the modal loop ends.
using System;
using System.Collections;
using System.Reflection;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    internal static class ModalHide
    {
        // Mono's list of the forms a ShowDialog disabled; null elsewhere (nothing to do there).
        private static readonly FieldInfo disabledByShowDialog = typeof(Form).GetField("disabled_by_showdialog", BindingFlags.Instance | BindingFlags.NonPublic);
        private static bool registered;

        /// <summary>Once: every form Mono adds to the open forms gets the VisibleChanged handler.</summary>
        internal static void Register()
        {
            EventInfo formAdded = typeof(Application).GetEvent("FormAdded", BindingFlags.Static | BindingFlags.NonPublic);
            if (registered || formAdded == null || disabledByShowDialog == null)
                return;
            registered = true;
            formAdded.GetAddMethod(true).Invoke(null, new object[] { new EventHandler(FormAdded) });
        }

        private static void FormAdded(object sender, EventArgs e)
        {
            Form form = (Form)sender;
            form.VisibleChanged -= VisibleChanged;
            form.VisibleChanged += VisibleChanged;
        }

        private static void VisibleChanged(object sender, EventArgs e)
        {
            Form form = (Form)sender;
            if (form.Visible || !form.Modal)
                return;
            ArrayList disabled = (ArrayList)disabledByShowDialog.GetValue(form);
            foreach (Form other in disabled)
                other.Enabled = true;
            disabled.Clear();
        }
    }
}
