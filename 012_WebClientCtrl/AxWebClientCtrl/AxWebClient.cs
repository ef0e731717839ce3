namespace AxWebClientCtrl {
    using System;
    using System.Runtime.InteropServices;
    using System.ComponentModel;
    using System.Windows.Forms;


    // The ActiveX wrapper of the web client control (WebClientClass), with the members the
    // program calls. Refresh is the host's own Control.Refresh, which repaints the control.
    [
        ClsidAttribute("{767df3a3-7801-11cf-a8a0-444553540000}"),
        DesignTimeVisible(true)
    ]
    public class AxWebClient : AxHost {
        private WebClientCtrl._DWebClient ocx;

    	public AxWebClient() : base("767df3a3-7801-11cf-a8a0-444553540000") {
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
    	}

        // Shows the given resource (a file path); the control returns 0 when it loaded it.
        public virtual short Load(string resource) {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Load", ActiveXInvokeKind.MethodInvoke);
            return ocx.Load(resource);
        }

        public virtual void AboutBox() {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
            ocx.AboutBox();
        }

        protected override void AttachInterfaces() {
            try {
            ocx = (WebClientCtrl._DWebClient)GetOcx();
            }
            catch(Exception) {
            }
        }
    }
}
