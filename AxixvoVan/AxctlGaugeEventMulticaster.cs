/*
 * Implements the control's event interface for one AxctlGauge parent, which it stores but declares
 * no event members for.
 */
namespace AxixvoVan
{
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxctlGaugeEventMulticaster : ixvoVan.__ctlGauge
    {
        private AxctlGauge parent;

        public AxctlGaugeEventMulticaster(AxctlGauge parent)
        {
            this.parent = parent;
        }
    }
}
