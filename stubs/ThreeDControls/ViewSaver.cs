// Part of the stand-in for the 3D viewer library: CViewSaver (CLSID 057A0F02-...), a saved view.
// It holds named string values with a comment and the time of saving, as lines "name=value"
// (in a view file, or in the views table as one text joined by CR LF).
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using ThreeD;

namespace ThreeDControls
{
    /// <summary>
    /// Keeps the values in a dictionary. Saving writes one key=value line per entry, with
    /// backslash, CR, LF and '=' turned into backslash codes. Loading clears the dictionary,
    /// unescapes, and drops lines where '=' is missing or comes first. Stamp stores the comment and
    /// the current local time under reserved keys.
    /// </summary>
    [Guid("057A0F02-701E-4B81-906C-010B2D01CE35")]
    public class ViewSaverStandIn : CViewSaver
    {
        private const string CommentKey = "VIEW_COMMENT";
        private const string WhenSavedKey = "VIEW_WHEN_SAVED";
        private readonly Dictionary<string, string> values = new Dictionary<string, string>();

        public void saveStringValue(ref string strKey, ref string strValue)
        {
            values[strKey] = strValue ?? "";
        }

        public string getStringValue(ref string strKey, ref string strDefault)
        {
            string value;
            return values.TryGetValue(strKey, out value) ? value : strDefault;
        }

        public string getComment() => Get(CommentKey);

        public string whenSaved() => Get(WhenSavedKey);

        internal void Stamp(string comment)
        {
            values[CommentKey] = comment ?? "";
            values[WhenSavedKey] = DateTime.Now.ToString();
        }

        public void saveToFile(ref string strFilePath)
        {
            File.WriteAllText(strFilePath, saveToString());
        }

        public void loadFromFile(ref string strFilePath)
        {
            Array lines = File.ReadAllLines(strFilePath);
            loadFromStrings(ref lines);
        }

        public string saveToString()
        {
            var text = new StringBuilder();
            foreach (KeyValuePair<string, string> value in values)
            {
                if (text.Length > 0) text.Append("\r\n");
                text.Append(Escape(value.Key)).Append('=').Append(Escape(value.Value));
            }
            return text.ToString();
        }

        public void loadFromStrings(ref Array astrLines)
        {
            values.Clear();
            foreach (object line in astrLines)
            {
                string s = Convert.ToString(line);
                int eq = s.IndexOf('=');
                if (eq > 0) values[Unescape(s.Substring(0, eq))] = Unescape(s.Substring(eq + 1));
            }
        }

        private string Get(string key)
        {
            string value;
            return values.TryGetValue(key, out value) ? value : "";
        }

        private static string Escape(string s) => s.Replace("\\", "\\\\").Replace("\r", "\\r").Replace("\n", "\\n").Replace("=", "\\e");

        private static string Unescape(string s)
        {
            var text = new StringBuilder();
            for (int i = 0; i < s.Length; i++)
            {
                if (s[i] != '\\' || i + 1 == s.Length) { text.Append(s[i]); continue; }
                char c = s[++i];
                text.Append(c == 'r' ? '\r' : c == 'n' ? '\n' : c == 'e' ? '=' : c);
            }
            return text.ToString();
        }
    }
}
