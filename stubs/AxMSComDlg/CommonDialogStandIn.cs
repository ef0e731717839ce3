// Stands in for the common dialog ActiveX control (the ocx behind AxCommonDialog): an invisible
// control that shows the WinForms open, save, font and colour dialogs and keeps their results.
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ActiveXStandIn;

namespace AxMSComDlg
{
    [Guid("f9043c85-f6f2-101a-a3c9-08002b2f49fb")]
    public class CommonDialogStandIn : IStandIn
    {
        // Flags bits the dialogs read.
        private const int OverwritePrompt = 0x2, FileMustExist = 0x1000, FontEffects = 0x100;
        // The error the control raises on Cancel while CancelError is True (Err.Number 32755).
        private const int CancelErrorHResult = unchecked((int)0x800A7FF3);

        public Control View => null;
        public void Advise(object sink) { }
        public void Unadvise(object sink) { }

        public string FileName { get; set; } = "";
        public string Filter { get; set; } = "";
        public short FilterIndex { get; set; }
        public string DefaultExt { get; set; } = "";
        public string DialogTitle { get; set; } = "";
        public string InitDir { get; set; } = "";
        public int Flags { get; set; }
        public bool CancelError { get; set; }
        public string FontName { get; set; } = "";
        public bool FontBold { get; set; }
        public bool FontItalic { get; set; }
        public bool FontUnderLine { get; set; }
        public float FontSize { get; set; } = 8;
        public Color Color { get; set; } = Color.Black;

        public void ShowOpen()
        {
            ShowFile(new OpenFileDialog { CheckFileExists = (Flags & FileMustExist) != 0 });
        }

        public void ShowSave()
        {
            ShowFile(new SaveFileDialog { OverwritePrompt = (Flags & OverwritePrompt) != 0 });
        }

        private void ShowFile(FileDialog d)
        {
            using (d)
            {
                d.FileName = FileName;
                d.Filter = Filter;
                if (FilterIndex > 0) d.FilterIndex = FilterIndex;
                d.DefaultExt = DefaultExt.TrimStart('*', '.');
                d.Title = DialogTitle;
                d.InitialDirectory = InitDir;
                if (Show(d)) return;
                FileName = d.FileName;
                FilterIndex = (short)d.FilterIndex;
            }
        }

        public void ShowFont()
        {
            // The real control fails ShowFont unless Flags asks for screen or printer fonts. This
            // stub shows the dialog whatever Flags holds.
            using (var d = new FontDialog { ShowEffects = (Flags & FontEffects) != 0 })
            {
                FontStyle style = (FontBold ? FontStyle.Bold : 0) | (FontItalic ? FontStyle.Italic : 0) | (FontUnderLine ? FontStyle.Underline : 0);
                d.Font = new Font(FontName.Length > 0 ? FontName : Control.DefaultFont.Name, FontSize > 0 ? FontSize : 8, style);
                if (Show(d)) return;
                FontName = d.Font.Name;
                FontSize = d.Font.SizeInPoints;
                FontBold = d.Font.Bold;
                FontItalic = d.Font.Italic;
                FontUnderLine = d.Font.Underline;
            }
        }

        public void ShowColor()
        {
            using (var d = new ColorDialog { Color = Color })
            {
                if (Show(d)) return;
                Color = d.Color;
            }
        }

        /// <summary>Shows the dialog; true when it was cancelled (and CancelError is off).</summary>
        private bool Show(CommonDialog d)
        {
            if (d.ShowDialog() == DialogResult.OK) return false;
            if (CancelError) throw new COMException("Cancel was selected.", CancelErrorHResult);
            return true;
        }
    }
}
