// Stands in for AxMSComDlg.AxCommonDialog, the ActiveX wrapper of the common dialog control: the
// members the program uses, forwarded to the stand-in ocx (CommonDialogStandIn).
using System;
using System.ComponentModel;
using System.Drawing;

namespace AxMSComDlg
{
    [AxHost.ClsidAttribute("{f9043c85-f6f2-101a-a3c9-08002b2f49fb}")]
    public class AxCommonDialog : AxHost
    {
        private CommonDialogStandIn ocx;

        public AxCommonDialog() : base("f9043c85-f6f2-101a-a3c9-08002b2f49fb")
        {
        }

        private CommonDialogStandIn Ocx(string name, ActiveXInvokeKind kind)
        {
            if (ocx == null) throw new InvalidActiveXStateException(name, kind);
            return ocx;
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FileName { get => Ocx("FileName", ActiveXInvokeKind.PropertyGet).FileName; set => Ocx("FileName", ActiveXInvokeKind.PropertySet).FileName = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Filter { get => Ocx("Filter", ActiveXInvokeKind.PropertyGet).Filter; set => Ocx("Filter", ActiveXInvokeKind.PropertySet).Filter = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short FilterIndex { get => Ocx("FilterIndex", ActiveXInvokeKind.PropertyGet).FilterIndex; set => Ocx("FilterIndex", ActiveXInvokeKind.PropertySet).FilterIndex = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string DefaultExt { get => Ocx("DefaultExt", ActiveXInvokeKind.PropertyGet).DefaultExt; set => Ocx("DefaultExt", ActiveXInvokeKind.PropertySet).DefaultExt = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string DialogTitle { get => Ocx("DialogTitle", ActiveXInvokeKind.PropertyGet).DialogTitle; set => Ocx("DialogTitle", ActiveXInvokeKind.PropertySet).DialogTitle = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string InitDir { get => Ocx("InitDir", ActiveXInvokeKind.PropertyGet).InitDir; set => Ocx("InitDir", ActiveXInvokeKind.PropertySet).InitDir = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int Flags { get => Ocx("Flags", ActiveXInvokeKind.PropertyGet).Flags; set => Ocx("Flags", ActiveXInvokeKind.PropertySet).Flags = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CancelError { get => Ocx("CancelError", ActiveXInvokeKind.PropertyGet).CancelError; set => Ocx("CancelError", ActiveXInvokeKind.PropertySet).CancelError = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FontName { get => Ocx("FontName", ActiveXInvokeKind.PropertyGet).FontName; set => Ocx("FontName", ActiveXInvokeKind.PropertySet).FontName = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontBold { get => Ocx("FontBold", ActiveXInvokeKind.PropertyGet).FontBold; set => Ocx("FontBold", ActiveXInvokeKind.PropertySet).FontBold = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontItalic { get => Ocx("FontItalic", ActiveXInvokeKind.PropertyGet).FontItalic; set => Ocx("FontItalic", ActiveXInvokeKind.PropertySet).FontItalic = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontUnderLine { get => Ocx("FontUnderLine", ActiveXInvokeKind.PropertyGet).FontUnderLine; set => Ocx("FontUnderLine", ActiveXInvokeKind.PropertySet).FontUnderLine = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float FontSize { get => Ocx("FontSize", ActiveXInvokeKind.PropertyGet).FontSize; set => Ocx("FontSize", ActiveXInvokeKind.PropertySet).FontSize = value; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color Color { get => Ocx("Color", ActiveXInvokeKind.PropertyGet).Color; set => Ocx("Color", ActiveXInvokeKind.PropertySet).Color = value; }

        public virtual void ShowOpen() => Ocx("ShowOpen", ActiveXInvokeKind.MethodInvoke).ShowOpen();

        public virtual void ShowSave() => Ocx("ShowSave", ActiveXInvokeKind.MethodInvoke).ShowSave();

        public virtual void ShowFont() => Ocx("ShowFont", ActiveXInvokeKind.MethodInvoke).ShowFont();

        public virtual void ShowColor() => Ocx("ShowColor", ActiveXInvokeKind.MethodInvoke).ShowColor();

        protected override void AttachInterfaces()
        {
            try
            {
                // Casts the ocx to the managed CommonDialogStandIn, where the public wrapper casts
                // it to the control's COM interface. If the cast fails, the exception is swallowed
                // and ocx stays null, so each member then throws InvalidActiveXStateException
                // through Ocx, as it does before the ocx is created.
                ocx = (CommonDialogStandIn)GetOcx();
            }
            catch (Exception)
            {
            }
        }
    }
}
