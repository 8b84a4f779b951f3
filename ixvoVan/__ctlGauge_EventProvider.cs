namespace ixvoVan
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.InteropServices.ComTypes;

    internal sealed partial class __ctlGauge_EventProvider : __ctlGauge_Event, IDisposable
    {
        /// <summary>
        /// Set by the constructor; Init reads it, so construction must come before Init.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;

        private ArrayList m_aEventSinkHelpers;

        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            Guid riid = typeof(__ctlGauge).GUID;
            // Finds the connection point for the GUID of __ctlGauge and stores it in the field.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out this.m_ConnectionPoint);
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public __ctlGauge_EventProvider(object RCWObject)
        {
            // Throws InvalidCastException unless the object implements IConnectionPointContainer.
            this.m_ConnectionPointContainer = (IConnectionPointContainer) RCWObject;
        }

        public void Dispose()
        {
            // Runs Finalize cleanup now via reflection, then suppresses finalization so it does
            // not run twice.
            this.GetType().GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
}
