/*
 * Hosts the progress bar ActiveX control with the CLSID below and forwards Max, Min, Value,
 * ControlDefault and Enabled to it through the ComctlLib.IProgressBar10 interface kept in ocx.
 * AxHost calls AttachInterfaces once it has created the control, and that call fills ocx. Before
 * then, or if the cast failed, the four float properties throw InvalidActiveXStateException.
 * Enabled instead falls back to the base AxHost value, so it still works with no control attached.
 */
namespace AxComctlLib
{
    using System;
    using System.Windows.Forms;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// DefaultProperty names ControlDefault as the property a designer selects first.
    /// </summary>
    [DefaultProperty("ControlDefault")]
    [AxHost.ClsidAttribute("{0713e8d2-850a-101b-afc0-4210102a8da7}")]
    [DesignTimeVisible(true)]
    public class AxProgressBar : AxHost
    {
        
        /// <summary>
        /// Stays null until AttachInterfaces succeeds; every null check below tests this field.
        /// </summary>
        private ComctlLib.IProgressBar10 ocx;
        
        public AxProgressBar() : 
                base("0713e8d2-850a-101b-afc0-4210102a8da7")
        {
        }
        
        /// <summary>
        /// Hidden keeps the designer from writing this value into generated code, so it lives only
        /// in the running control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(0)]
        public virtual float ControlDefault
        {
            get
            {
                // Throwing here, rather than returning a default, tells the caller whether the get
                // or the set was tried on an unattached control.
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ControlDefault", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ControlDefault;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ControlDefault", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ControlDefault = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        public virtual float Max
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Max", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Max;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Max", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Max = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(2)]
        public virtual float Min
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Min", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Min;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Min", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Min = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(5)]
        public virtual float Value
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Value", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Value;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Value", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Value = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        [Browsable(true)]
        public override bool Enabled
        {
            get
            {
                // Reads from the control only when ocx exists and PropsValid reports true;
                // otherwise it returns the base value, so this getter does not throw
                // InvalidActiveXStateException.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set
            {
                // The base value is set first and unconditionally, so the Windows Forms state
                // changes even with no control attached; the control itself is updated only when
                // ocx exists.
                base.Enabled = value;
                if ((this.ocx != null))
                {
                    this.ocx.Enabled = value;
                }
            }
        }
        
        protected override void AttachInterfaces()
        {
            try
            {
                // Any exception from the cast is swallowed, so ocx stays null and the properties
                // above treat the control as unattached.
                this.ocx = ((ComctlLib.IProgressBar10)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
    }
}
