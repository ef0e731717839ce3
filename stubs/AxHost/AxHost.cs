// Stands in for System.Windows.Forms.AxHost, the host of an ActiveX control. Mono's AxHost cannot
// host a control, so the wrappers derive from this one: the "ocx" is a managed stand-in object
// whose [Guid] is the wrapper's CLSID (see Factory), its events reach the wrapper's multicaster
// through IStandIn.Advise, and its visible part (IStandIn.View) is docked inside the host.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace ActiveXStandIn
{
    /// <summary>An ActiveX control stand-in: the ocx object behind a wrapper.</summary>
    public interface IStandIn
    {
        /// <summary>The visible part the host docks; null for an invisible control.</summary>
        Control View { get; }
        void Advise(object sink);
        void Unadvise(object sink);
    }

    public class AxHost : Control, ISupportInitialize
    {
        private readonly string clsid;
        private object ocx;
        private bool initializing;
        private AboutBoxDelegate aboutBoxDelegate;

        // The program's first form holds an ActiveX control, so its [ComImport] classes are routed to
        // their stand-ins before the program creates any of them.
        static AxHost()
        {
            ComRemoting.Register();
        }

        public AxHost(string clsid)
        {
            this.clsid = clsid;
        }

        protected delegate void AboutBoxDelegate();

        protected void SetAboutBoxDelegate(AboutBoxDelegate d)
        {
            aboutBoxDelegate = d;
        }

        /// <summary>The control's persisted state from the form's resources; kept as given.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        /// <summary>The form that holds the control; the designer code sets it.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ContainerControl ContainingControl { get; set; }

        public object GetOcx()
        {
            return ocx;
        }

        protected bool PropsValid()
        {
            return ocx != null && !initializing;
        }

        protected virtual void AttachInterfaces() { }

        protected virtual void CreateSink() { }

        protected virtual void DetachSink() { }

        protected virtual void OnInPlaceActive() { }

        public new virtual bool Enabled
        {
            get { return base.Enabled; }
            set { base.Enabled = value; }
        }

        public void BeginInit()
        {
            initializing = true;
        }

        public void EndInit()
        {
            initializing = false;
            CreateOcx();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (!initializing) CreateOcx();
        }

        /// <summary>Creates the stand-in ocx once, attaches the wrapper to it and docks its view.</summary>
        private void CreateOcx()
        {
            if (ocx != null) return;
            ocx = Factory.Create(clsid);
            AttachInterfaces();
            CreateSink();
            Control view = ocx is IStandIn standIn ? standIn.View : ocx as Control;
            if (view != null)
            {
                view.Dock = DockStyle.Fill;
                Controls.Add(view);
            }
            else
            {
                Visible = false; // invisible at run time, like the common dialog
            }
            OnInPlaceActive();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && ocx != null)
            {
                DetachSink();
                (ocx as IDisposable)?.Dispose();
                ocx = null;
            }
            base.Dispose(disposing);
        }

        /// <summary>Joins the wrapper's event multicaster (sink) to the stand-in (source).</summary>
        public class ConnectionPointCookie
        {
            private IStandIn source;
            private readonly object sink;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                this.source = (IStandIn)source;
                this.sink = sink;
                this.source.Advise(sink);
            }

            public void Disconnect()
            {
                if (source == null) return;
                source.Unadvise(sink);
                source = null;
            }
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        public class InvalidActiveXStateException : Exception
        {
            private readonly string name;
            private readonly ActiveXInvokeKind kind;

            public InvalidActiveXStateException() { }

            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
            {
                this.name = name;
                this.kind = kind;
            }

            public override string Message
            {
                get
                {
                    switch (kind)
                    {
                        case ActiveXInvokeKind.MethodInvoke: return "Unable to invoke method '" + name + "' because the ActiveX control is not created.";
                        case ActiveXInvokeKind.PropertyGet: return "Unable to get the value of property '" + name + "' because the ActiveX control is not created.";
                        default: return "Unable to set the value of property '" + name + "' because the ActiveX control is not created.";
                    }
                }
            }
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid)
            {
                Value = clsid;
            }

            public string Value { get; }
        }

        // Conversions between .NET and OLE colours, fonts and pictures.

        public static uint GetOleColorFromColor(Color color)
        {
            return (uint)ColorTranslator.ToOle(color);
        }

        public static Color GetColorFromOleColor(uint color)
        {
            return ColorTranslator.FromOle((int)color);
        }

        public static object GetIFontFromFont(Font font)
        {
            if (font == null) return null;
            return new FontDisp
            {
                Name = font.Name,
                Size = (decimal)font.SizeInPoints,
                Bold = font.Bold,
                Italic = font.Italic,
                Underline = font.Underline,
                Strikethrough = font.Strikeout,
                Weight = (short)(font.Bold ? 700 : 400),
                Charset = font.GdiCharSet
            };
        }

        public static Font GetFontFromIFont(object font)
        {
            if (font == null) return null;
            var f = (stdole.IFontDisp)font;
            FontStyle style = (f.Bold ? FontStyle.Bold : 0) | (f.Italic ? FontStyle.Italic : 0)
                | (f.Underline ? FontStyle.Underline : 0) | (f.Strikethrough ? FontStyle.Strikeout : 0);
            return new Font(f.Name, (float)f.Size, style, GraphicsUnit.Point, (byte)f.Charset);
        }

        public static object GetIPictureFromPicture(Image image)
        {
            return image == null ? null : new PictureDisp(image);
        }

        public static Image GetPictureFromIPicture(object picture)
        {
            if (picture == null) return null;
            return ((PictureDisp)picture).Image;
        }
    }

    /// <summary>An OLE font (stdole.IFontDisp) holding its values.</summary>
    public class FontDisp : stdole.IFontDisp
    {
        public string Name { get; set; }
        public decimal Size { get; set; }
        public bool Bold { get; set; }
        public bool Italic { get; set; }
        public bool Underline { get; set; }
        public bool Strikethrough { get; set; }
        public short Weight { get; set; }
        public short Charset { get; set; }
    }

    /// <summary>An OLE picture (stdole.IPictureDisp) holding a .NET image.</summary>
    public class PictureDisp : stdole.IPictureDisp
    {
        public PictureDisp(Image image)
        {
            Image = image;
        }

        public Image Image { get; }

        public int Handle => throw new NotSupportedException();
        public int hPal { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public short Type => 1;
        public int Width => (int)(Image.Width * 2540L / 96);
        public int Height => (int)(Image.Height * 2540L / 96);

        public void Render(int hdc, int x, int y, int cx, int cy, int xSrc, int ySrc, int cxSrc, int cySrc, IntPtr prcWBounds)
        {
            throw new NotSupportedException();
        }
    }
}
