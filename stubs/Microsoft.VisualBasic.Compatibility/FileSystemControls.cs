// Stands in for DriveListBox, DirListBox and FileListBox of the VB6 compatibility library
// (Microsoft.VisualBasic.Compatibility.dll), which Mono lacks. They list the real file system;
// where the file system has no drive letters (Linux), its one drive is "/".
using System;
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>A drop-down list of the drives; Drive is the selected one.</summary>
    public class DriveListBox : ComboBox
    {
        public DriveListBox()
        {
            DropDownStyle = ComboBoxStyle.DropDownList;
            if (System.IO.Path.DirectorySeparatorChar == '/')
                Items.Add("/");
            else
                foreach (string d in Environment.GetLogicalDrives())
                    Items.Add(d.TrimEnd('\\').ToLowerInvariant());
            string current = DriveOf(Directory.GetCurrentDirectory());
            SelectedIndex = Math.Max(0, Items.IndexOf(current));
        }

        private static string DriveOf(string path)
        {
            return System.IO.Path.GetPathRoot(path).TrimEnd('\\').ToLowerInvariant();
        }

        /// <summary>The selected drive; setting it selects the drive the text names (its root).</summary>
        public string Drive
        {
            get { return (string)SelectedItem; }
            set
            {
                int i = Items.IndexOf(DriveOf(value.Length == 1 ? value + ":" : value));
                if (i < 0)
                    throw new IOException("Device unavailable: " + value);
                SelectedIndex = i;
            }
        }
    }

    /// <summary>
    /// The folders of Path: its ancestors from the root down to Path itself, then its subfolders.
    /// Double-clicking a folder makes it the Path; Change tells of every new Path.
    /// </summary>
    public class DirListBox : ListBox
    {
        private string path;
        private readonly List<string> fullPaths = new List<string>();

        public event EventHandler Change;

        public DirListBox()
        {
            IntegralHeight = false;
            path = Directory.GetCurrentDirectory();
            Fill();
        }

        public string Path
        {
            get { return path; }
            set
            {
                string full = System.IO.Path.GetFullPath(value.EndsWith(":") ? value + "\\" : value);
                if (!Directory.Exists(full))
                    throw new DirectoryNotFoundException("Path not found: " + value);
                if (full.Length > System.IO.Path.GetPathRoot(full).Length)
                    full = full.TrimEnd(System.IO.Path.DirectorySeparatorChar);
                if (full == path)
                    return;
                path = full;
                Fill();
                OnChange(EventArgs.Empty);
            }
        }

        public override void Refresh()
        {
            Fill();
            base.Refresh();
        }

        protected virtual void OnChange(EventArgs e)
        {
            Change?.Invoke(this, e);
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            if (SelectedIndex >= 0)
                Path = fullPaths[SelectedIndex];
        }

        private void Fill()
        {
            var chain = new List<string>();
            for (var d = new DirectoryInfo(path); d != null; d = d.Parent)
                chain.Insert(0, d.FullName);
            var subs = new List<string>();
            try
            {
                foreach (var d in new DirectoryInfo(path).GetDirectories())
                    if ((d.Attributes & FileAttributes.Hidden) == 0)
                        subs.Add(d.FullName);
            }
            catch (UnauthorizedAccessException)
            {
                // An unreadable folder shows no subfolders.
            }
            subs.Sort(StringComparer.OrdinalIgnoreCase);

            BeginUpdate();
            Items.Clear();
            fullPaths.Clear();
            for (int i = 0; i < chain.Count; i++)
            {
                fullPaths.Add(chain[i]);
                Items.Add(new string(' ', 2 * i) + (i == 0 ? chain[i] : System.IO.Path.GetFileName(chain[i])));
            }
            foreach (string s in subs)
            {
                fullPaths.Add(s);
                Items.Add(new string(' ', 2 * chain.Count) + System.IO.Path.GetFileName(s));
            }
            EndUpdate();
        }
    }

    /// <summary>The names of the files in Path that match Pattern ("*.sda"; several joined by ';').</summary>
    public class FileListBox : ListBox
    {
        private string path;
        private string pattern = "*.*";

        public FileListBox()
        {
            path = Directory.GetCurrentDirectory();
            Fill();
        }

        public string Path
        {
            get { return path; }
            set
            {
                string full = System.IO.Path.GetFullPath(value);
                if (!Directory.Exists(full))
                    throw new DirectoryNotFoundException("Path not found: " + value);
                path = full;
                Fill();
            }
        }

        public string Pattern
        {
            get { return pattern; }
            set
            {
                pattern = value;
                Fill();
            }
        }

        private void Fill()
        {
            // Names match as on Windows: without regard to case, and "*.*" takes every name.
            var alternatives = new List<string>();
            foreach (string p in pattern.Split(';'))
            {
                string q = p.Trim() == "*.*" ? "*" : p.Trim();
                alternatives.Add(Regex.Escape(q).Replace(@"\*", ".*").Replace(@"\?", "."));
            }
            var match = new Regex("^(" + string.Join("|", alternatives) + ")$", RegexOptions.IgnoreCase);
            var names = new List<string>();
            foreach (var f in new DirectoryInfo(path).GetFiles())
                if ((f.Attributes & FileAttributes.Hidden) == 0 && match.IsMatch(f.Name))
                    names.Add(f.Name);
            names.Sort(StringComparer.OrdinalIgnoreCase);

            BeginUpdate();
            Items.Clear();
            foreach (string n in names)
                Items.Add(n);
            EndUpdate();
        }
    }
}
