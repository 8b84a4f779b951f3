/*
 * Hosts a COM ActiveX control, selected by the class ID, inside Windows Forms. AxHost calls
 * AttachInterfaces to store the control's interface in ocx. CreateSink connects an event sink, and
 * DetachSink disconnects it. The two public methods pass their ref arguments through to ocx.
 */
namespace AxixvoVan
{
    [System.Windows.Forms.AxHost.ClsidAttribute("{05e618f2-d8ae-4da2-b1dc-b4ffcffa183b}")]
    [System.ComponentModel.DesignTimeVisible(true)]
    public class AxctlGauge : System.Windows.Forms.AxHost
    {
        private ixvoVan._ctlGauge ocx;
        private AxctlGaugeEventMulticaster eventMulticaster;
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

        public AxctlGauge() : 
                base("05e618f2-d8ae-4da2-b1dc-b4ffcffa183b")
        {
        }
        
        /// <summary>
        /// Throws InvalidActiveXStateException while ocx is null, that is before AttachInterfaces
        /// has stored an interface; setVar checks the same way.
        /// </summary>
        public virtual void setLanguage(ref string language)
        {
            if (this.ocx == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("setLanguage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setLanguage(ref language);
        }
        
        public virtual void setVar(ref string variable, ref string value, ref short side)
        {
            if (this.ocx == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("setVar", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setVar(ref variable, ref value, ref side);
        }
        
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxctlGaugeEventMulticaster(this);
                // The cookie is kept so DetachSink can disconnect this connection; any exception
                // here is swallowed and the sink stays unconnected.
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ixvoVan.__ctlGauge));
            }
            catch (System.Exception)
            {
            }
        }
        
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }
        
        protected override void AttachInterfaces()
        {
            try
            {
                // If GetOcx or the cast fails, the exception is swallowed, ocx stays null and both
                // public methods then throw.
                this.ocx = (ixvoVan._ctlGauge)this.GetOcx();
            }
            catch (System.Exception)
            {
            }
        }
    }
}
