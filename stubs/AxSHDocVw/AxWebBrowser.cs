// Stands in for AxSHDocVw.AxWebBrowser, the ActiveX wrapper of the web browser control: the
// members the program uses, forwarded to the stand-in ocx (WebBrowserStandIn).
using System;

namespace AxSHDocVw
{
    [AxHost.ClsidAttribute("{8856f961-340a-11d0-a96b-00c04fd705a2}")]
    public class AxWebBrowser : AxHost
    {
        private WebBrowserStandIn ocx;

        public AxWebBrowser() : base("8856f961-340a-11d0-a96b-00c04fd705a2")
        {
        }

        public virtual void Navigate(string URL)
        {
            if (ocx == null) throw new InvalidActiveXStateException("Navigate", ActiveXInvokeKind.MethodInvoke);
            ocx.Navigate(URL);
        }

        public virtual void ExecWB(SHDocVw.OLECMDID cmdID, SHDocVw.OLECMDEXECOPT cmdexecopt)
        {
            if (ocx == null) throw new InvalidActiveXStateException("ExecWB", ActiveXInvokeKind.MethodInvoke);
            ocx.ExecWB(cmdID, cmdexecopt);
        }

        protected override void AttachInterfaces()
        {
            try
            {
                ocx = (WebBrowserStandIn)GetOcx();
            }
            catch (Exception)
            {
            }
        }
    }
}
