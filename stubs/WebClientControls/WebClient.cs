// Stands in for the web client ActiveX control (WebClientClass, CLSID 767DF3A3-...): no browser
// engine is rebuilt; the control shows the text of the HTML file it loads, with the page's line
// and cell breaks, in a read-only text box. Refresh is Control.Refresh (a repaint).
using System;
using System.IO;
using System.Net;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using ActiveXStandIn;

namespace WebClientControls
{
    [Guid("767DF3A3-7801-11CF-A8A0-444553540000")]
    public class WebClient : StandInControl, WebClientCtrl._DWebClient
    {
        private readonly TextBox text = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill };

        public WebClient()
        {
            Controls.Add(text);
        }

        /// <summary>Shows the file <paramref name="Resource"/>; 0 when it was read, 1 when it could not be.</summary>
        public short Load(string Resource)
        {
            string html;
            try { html = File.ReadAllText(Resource); }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException || e is NotSupportedException) { return 1; }
            text.Text = ToText(html);
            return 0;
        }

        /// <summary>The page's text: white space collapsed as a browser does, a line break after
        /// each line-ending element, a tab after each table cell, entities decoded.</summary>
        public static string ToText(string html)
        {
            string s = Regex.Replace(html, @"<(script|style|head)\b.*?</\1\s*>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"<!--.*?-->", "", RegexOptions.Singleline);
            s = Regex.Replace(s, @"\s+", " ");
            s = Regex.Replace(s, @"<br\s*/?>|</(p|div|tr|h[1-6]|li|table|caption|title)\s*>|<(p|hr|table)\b[^>]*>", "\r\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"</t[dh]\s*>", "\t", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"<[^>]*>", "");
            s = WebUtility.HtmlDecode(s);
            s = Regex.Replace(s, @"[ \u00a0]*\r\n[ \u00a0]*", "\r\n");
            s = Regex.Replace(s, @"(\r\n){3,}", "\r\n\r\n");
            return s.Trim();
        }

        public string get_Link(short nIndex) { throw new NotSupportedException(); }
        public void DoClick() { throw new NotSupportedException(); }
        public short Reload() { throw new NotSupportedException(); }
        public short Unload() { throw new NotSupportedException(); }
        public void Cancel() { throw new NotSupportedException(); }
        public short Search(string Keyword) { throw new NotSupportedException(); }
        public short LoadNext() { throw new NotSupportedException(); }
        public short LoadPrevious() { throw new NotSupportedException(); }
        public void Reset() { throw new NotSupportedException(); }
        public void LineUp() { throw new NotSupportedException(); }
        public void LineDown() { throw new NotSupportedException(); }
        public void PageUp() { throw new NotSupportedException(); }
        public void PageDown() { throw new NotSupportedException(); }
        public string get_Image(short Index) { throw new NotSupportedException(); }
        public string get_ImageFile(short Index) { throw new NotSupportedException(); }
        public string get_ImageTitle(short Index) { throw new NotSupportedException(); }
        public short get_FontScale(short FontSize) { throw new NotSupportedException(); }
        public void set_FontScale(short FontSize, short p1) { throw new NotSupportedException(); }
        public bool get_InputChecked(short Index) { throw new NotSupportedException(); }
        public void set_InputChecked(short Index, bool p1) { throw new NotSupportedException(); }
        public int get_InputHwnd(short Index) { throw new NotSupportedException(); }
        public string get_InputName(short Index) { throw new NotSupportedException(); }
        public short get_InputType(short Index) { throw new NotSupportedException(); }
        public string get_InputValue(short Index) { throw new NotSupportedException(); }
        public void set_InputValue(short Index, string p1) { throw new NotSupportedException(); }
        public short PrintPage() { throw new NotSupportedException(); }
        public short CopyText() { throw new NotSupportedException(); }
        public void AboutBox() { throw new NotSupportedException(); }
    }
}
