// Stands in for AxRichTextLib.AxRichTextBox, the ActiveX wrapper of the rich text box control, and
// its ocx (a WinForms RichTextBox). The program names the type only as a parameter type and calls
// none of its members.
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ActiveXStandIn;

namespace AxRichTextLib
{
    [AxHost.ClsidAttribute("{3b7c8860-d78f-101b-b9b5-04021c009402}")]
    public class AxRichTextBox : AxHost
    {
        public AxRichTextBox() : base("3b7c8860-d78f-101b-b9b5-04021c009402")
        {
        }
    }

    [Guid("3b7c8860-d78f-101b-b9b5-04021c009402")]
    public class RichTextBoxStandIn : StandInControl
    {
        public RichTextBoxStandIn()
        {
            Controls.Add(new RichTextBox { Dock = DockStyle.Fill });
        }
    }
}
