/*
 * Hosts the status bar ActiveX control with the CLSID below and exposes only its Panels
 * collection. The collection is read through the ComctlLib.IStatusBar10 interface that
 * AttachInterfaces stores in ocx, and a failed cast is swallowed.
 */
namespace AxComctlLib
{
    using System;
    using System.Windows.Forms;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [AxHost.ClsidAttribute("{6b7e638f-850a-101b-afc0-4210102a8da7}")]
    [DesignTimeVisible(true)]
    public class AxStatusBar : AxHost
    {
        
        private ComctlLib.IStatusBar10 ocx;
        
        public AxStatusBar() : 
                base("6b7e638f-850a-101b-afc0-4210102a8da7")
        {
        }
        
        /// <summary>
        /// Get-only and hidden from both the property grid and designer serialization; reading it
        /// before ocx is set throws InvalidActiveXStateException.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DispId(3)]
        public virtual ComctlLib.Panels Panels
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Panels", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Panels;
            }
        }
        
        protected override void AttachInterfaces()
        {
            try
            {
                // A failed cast leaves ocx null, so Panels then throws.
                this.ocx = ((ComctlLib.IStatusBar10)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
    }
}
