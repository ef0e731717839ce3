// Stand-in for the HTMLFunctions library (HTMLOutput), which can't be had here: it appends formatted
// lines of text to an HTML report file.
using System.IO;
using System.Text;

namespace HTMLFunctions
{
    public class HTMLOutput
    {
        /// <summary>Appends one line to the file, wrapped in the tags the flags ask for.</summary>
        public void AddLineOfText(ref string asFilename, ref string asLineOfText, ref int alSize, ref bool abBreak,
            ref bool abParagraph, ref bool abBold, ref bool abItalic)
        {
            var line = new StringBuilder();
            if (abBreak) line.Append("<br>");
            if (abParagraph) line.Append(" <p>");
            if (abBold) line.Append(" <b>");
            if (abItalic) line.Append(" <i>");
            if (alSize != 0) line.Append(" <font size = \"" + alSize + "\">");
            line.Append(" ").Append(asLineOfText);
            if (alSize != 0) line.Append(" </font>");
            if (abItalic) line.Append(" </i>");
            if (abBold) line.Append(" </b>");
            if (abParagraph) line.Append(" </p>");
            File.AppendAllText(asFilename, line + "\r\n");
        }
    }

    public class HTMLOutputClass : HTMLOutput { }
}
