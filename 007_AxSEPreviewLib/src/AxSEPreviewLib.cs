/*
 * Wraps one ActiveX preview control so a Windows Forms host can use it as an ordinary control.
 * Every property and method forwards to the COM object held in ocx, and throws
 * InvalidActiveXStateException while that object is absent. AxHost drives the lifetime:
 * AttachInterfaces fills ocx, CreateSink then hooks up an event sink, and DetachSink later
 * disconnects it. Colors are converted between System.Drawing.Color and the unsigned OLE color
 * values the control expects.
 */
namespace AxSEPreviewLib
{
    /// <summary>
    /// DesignTimeVisible lets the designer show the control. The Clsid attribute and the
    /// constructor argument must name the same class ID, since AxHost creates the COM object from
    /// it.
    /// </summary>
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [System.Windows.Forms.AxHost.ClsidAttribute("{7f0aa8a5-3928-4b4b-ae60-4e3c1e331103}")]
    public class AxSEPreview : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// Typed view of the underlying COM object. It stays null until AttachInterfaces succeeds,
        /// and every wrapper member checks it first.
        /// </summary>
        private SEPreviewLib._DSEPreview ocx;
        
        /// <summary>
        /// Sink object that receives the control's events through the connection point. It is
        /// created in CreateSink.
        /// </summary>
        private AxSEPreviewEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Ties the sink to the control's event connection point. DetachSink uses it to undo the
        /// link.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Only hands the class ID to AxHost. The COM object is created later, so ocx is still null
        /// here.
        /// </summary>
        public AxSEPreview() : 
                base("7f0aa8a5-3928-4b4b-ae60-4e3c1e331103")
        {
        }

        /// <summary>
        /// Hidden serialization keeps the designer from writing this value into generated setup
        /// code, so it has to be set at run time after the control exists. The same holds for each
        /// property marked this way.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string Filename
        {
            get
            {
                // Before AttachInterfaces has run, or if its cast failed, reading or writing is
                // refused with an exception that names the property and whether it was a get or a
                // set.
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Filename", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Filename;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Filename", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Filename = value;
            }
        }
        
        /// <summary>
        /// Exposed as a Color, but stored by the control as an unsigned OLE color. Each accessor
        /// converts in its own direction.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        public virtual System.Drawing.Color BackgroundColor
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BackgroundColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // An OLE color packs red in the low byte, then green, then blue. For example,
                // 0x000000FF comes back as pure red.
                return System.Windows.Forms.AxHost.GetColorFromOleColor(this.ocx.BackgroundColor);
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BackgroundColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Color.Red becomes 0x000000FF before it is passed to the control.
                this.ocx.BackgroundColor = ((uint)(System.Windows.Forms.AxHost.GetOleColorFromColor(value)));
            }
        }
        
        /// <summary>
        /// DISPID -501 is the standard ambient back-color dispatch ID. Unlike the other properties,
        /// this one overrides the Control property, so it must not throw when the COM object is
        /// missing.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-501)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Browsable(true)]
        public override System.Drawing.Color BackColor
        {
            get
            {
                // Reads from the COM object only once it exists and AxHost reports its properties
                // valid. Otherwise the locally stored base value is returned.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    return System.Windows.Forms.AxHost.GetColorFromOleColor(this.ocx.BackColor);
                }
                return base.BackColor;
            }
            set
            {
                // The base value is stored first, so a color set before the COM object exists is
                // kept, and the getter can still return it.
                base.BackColor = value;
                if ((this.ocx != null))
                {
                    this.ocx.BackColor = ((uint)(System.Windows.Forms.AxHost.GetOleColorFromColor(value)));
                }
            }
        }
        
        /// <summary>
        /// Forwarded unchanged. The string is neither checked nor altered before it reaches the
        /// control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string PartFile
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PartFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PartFile;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PartFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PartFile = value;
            }
        }
        
        /// <summary>
        /// Same pass-through pattern as PartFile, including the null guard and hidden
        /// serialization.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string DraftFile
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DraftFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DraftFile;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DraftFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DraftFile = value;
            }
        }
        
        /// <summary>
        /// Any text value is passed straight through. This wrapper defines no set of allowed
        /// values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string DisplayMode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisplayMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DisplayMode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisplayMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DisplayMode = value;
            }
        }
        
        /// <summary>
        /// Forwarded as given. The wrapper does not validate the view name.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string ViewType
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ViewType", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ViewType;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ViewType", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ViewType = value;
            }
        }
        
        /// <summary>
        /// The integer is forwarded with no range check, so any limits are enforced only by the
        /// control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ViewPerspective
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ViewPerspective", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ViewPerspective;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ViewPerspective", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ViewPerspective = value;
            }
        }
        
        /// <summary>
        /// Works only after the COM object is attached. Calling it earlier throws with the
        /// MethodInvoke kind.
        /// </summary>
        public virtual void Fit()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Fit", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Fit();
        }
        
        /// <summary>
        /// Unlike BackgroundColor, this method takes raw OLE color values. Callers must pack each
        /// color themselves; for example, 0x00FF0000 is blue.
        /// </summary>
        public virtual void SetGradientBackground(uint colorOne, uint colorTwo)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetGradientBackground", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetGradientBackground(colorOne, colorTwo);
        }
        
        /// <summary>
        /// AxHost calls this to connect events once the COM object exists.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // The sink is built before the cookie because the cookie needs it as the object
                // that receives events.
                this.eventMulticaster = new AxSEPreviewEventMulticaster(this);
                // Registers the sink on the control's connection point for the events interface.
                // If this throws, the exception is discarded and no events arrive.
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(SEPreviewLib._DSEPreviewEvents));
            }
            catch (System.Exception e)
            {
            }
        }
        
        /// <summary>
        /// Ends the event link made in CreateSink. If no cookie was ever created, the resulting
        /// exception is caught here as well.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception e)
            {
            }
        }
        
        /// <summary>
        /// Runs when AxHost has created the underlying control. This method gives ocx its value.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // If the object does not support the expected interface, the cast throws, the
                // exception is caught, and ocx stays null. Every guarded member then throws
                // InvalidActiveXStateException.
                this.ocx = ((SEPreviewLib._DSEPreview)(this.GetOcx()));
            }
            catch (System.Exception e)
            {
            }
        }
    }
    
    /// <summary>
    /// ClassInterfaceType.None makes COM see only the implemented event interface, which is what
    /// the connection point expects.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxSEPreviewEventMulticaster : SEPreviewLib._DSEPreviewEvents
    {
        /// <summary>
        /// The host control this sink belongs to. It is supplied once at construction.
        /// </summary>
        private AxSEPreview parent;

        public AxSEPreviewEventMulticaster(AxSEPreview parent)
        {
            this.parent = parent;
        }
    }
}
