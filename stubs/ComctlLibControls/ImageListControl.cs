// Stands in for the ImageList control of the common controls library, the ocx behind
// AxComctlLib.AxImageList. The forms only place it; nothing reads it, and it has no visible part.
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ActiveXStandIn;
using ComctlLib;

namespace ComctlLibControls
{
    [Guid("58DA8D8F-9D6A-101B-AFC0-4210102A8DA7")]
    public class ImageListControl : StandInControl, IImageList10
    {
        public override Control View => null;

        short IImageList10.ImageHeight { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        short IImageList10.ImageWidth { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        uint IImageList10.MaskColor { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        ListImages IImageList10.ListImages { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        int IImageList10.hImageList { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        uint IImageList10.BackColor { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        stdole.IPictureDisp IImageList10.Overlay(ref object Key1, ref object Key2) => throw new NotSupportedException();
        void IImageList10.AboutBox() => throw new NotSupportedException();
    }
}
