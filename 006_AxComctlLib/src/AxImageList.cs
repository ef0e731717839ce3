/*
 * Hosts the ActiveX control with the CLSID below in a Windows Forms AxHost and exposes no members
 * of its own. When AxHost attaches, the control object is cast to ComctlLib.IImageList10 and kept
 * in ocx.
 */
namespace AxComctlLib
{
    using System;
    using System.Windows.Forms;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [AxHost.ClsidAttribute("{58da8d8f-9d6a-101b-afc0-4210102a8da7}")]
    [DesignTimeVisible(true)]
    public class AxImageList : AxHost
    {
        
        private ComctlLib.IImageList10 ocx;
        
        public AxImageList() : 
                base("58da8d8f-9d6a-101b-afc0-4210102a8da7")
        {
        }
        
        protected override void AttachInterfaces()
        {
            try
            {
                // A failed cast is swallowed, which leaves ocx null.
                this.ocx = ((ComctlLib.IImageList10)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
    }
}
