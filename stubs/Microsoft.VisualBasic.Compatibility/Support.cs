// Stands in for the Support module and its enumerations of the VB6 compatibility library
// (Microsoft.VisualBasic.Compatibility.dll), which Mono lacks. Only the functions the program calls.
using System;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public enum FormShowConstants
    {
        Modeless = 0,
        Modal = 1
    }

    public enum MouseButtonConstants
    {
        LeftButton = 1,
        RightButton = 2,
        MiddleButton = 4
    }

    /// <summary>A VB module: callers reach its members as VB6.PixelsToTwipsY and so on.</summary>
    [StandardModule]
    public sealed class Support
    {
        private static SizeF dpi;

        private Support()
        {
        }

        /// <summary>Screen resolution in dots per inch (a twip is 1/1440 inch).</summary>
        private static SizeF Dpi
        {
            get
            {
                if (dpi.IsEmpty)
                {
                    using (var g = Graphics.FromHwnd(IntPtr.Zero))
                        dpi = new SizeF(g.DpiX, g.DpiY);
                }
                return dpi;
            }
        }

        public static double TwipsToPixelsX(double X)
        {
            return X * Dpi.Width / 1440.0;
        }

        public static double TwipsToPixelsY(double Y)
        {
            return Y * Dpi.Height / 1440.0;
        }

        public static double PixelsToTwipsX(double X)
        {
            return X * 1440.0 / Dpi.Width;
        }

        public static double PixelsToTwipsY(double Y)
        {
            return Y * 1440.0 / Dpi.Height;
        }

        public static void ShowForm(Form Form, int Modal, Form OwnerForm)
        {
            if (Modal == (int)FormShowConstants.Modal)
                Form.ShowDialog(OwnerForm);
            else
                Form.Show(OwnerForm);
        }

        /// <summary>The program's file name without its extension (VB6 App.EXEName).</summary>
        public static string GetEXEName()
        {
            return System.IO.Path.GetFileNameWithoutExtension(Assembly.GetEntryAssembly().Location);
        }

        public static IntPtr GetHInstance()
        {
            return Marshal.GetHINSTANCE(Assembly.GetEntryAssembly().ManifestModule);
        }

        /// <summary>
        /// The text of list item Index of a ListBox or ComboBox (VB6 List(Index)); "" past the end.
        /// </summary>
        public static string GetItemString(Control ListBox, int Index)
        {
            var lb = ListBox as ListControl;
            var items = ListBox is ComboBox ? (System.Collections.IList)((ComboBox)ListBox).Items : ((System.Windows.Forms.ListBox)ListBox).Items;
            if (Index < 0 || Index >= items.Count)
                return "";
            return lb.GetItemText(items[Index]);
        }

        /// <summary>
        /// String resource ID of the calling program: the entry "str" + ID of its .resources files.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string LoadResString(int ID)
        {
            var asm = Assembly.GetCallingAssembly();
            foreach (string name in asm.GetManifestResourceNames())
            {
                if (!name.EndsWith(".resources", StringComparison.Ordinal))
                    continue;
                var rm = new ResourceManager(name.Substring(0, name.Length - ".resources".Length), asm);
                string s = rm.GetString("str" + ID.ToString(CultureInfo.InvariantCulture));
                if (s != null)
                    return s;
            }
            throw new ArgumentException("Resource with identifier '" + ID + "' not found.");
        }
    }
}
