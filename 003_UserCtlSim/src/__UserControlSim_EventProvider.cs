/*
 * Keeps a COM connection point container received as an object, and Init uses it to find one
 * connection point by interface GUID and to start an empty list of sink helpers.
 */
namespace UserCtlSim
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices.ComTypes;

    internal sealed class __UserControlSim_EventProvider : __UserControlSim_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;

        private ArrayList m_aEventSinkHelpers;

        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            Guid guid = new Guid(new byte[] { 0x90, 120, 0x2d, 0xb7, 200, 0x3b, 0xa5, 0x48, 0xb7, 0, 15, 0x49, 3, 0x55, 0x42, 0x6e });
            // The connection point found is written straight into the field.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out this.m_ConnectionPoint);
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public __UserControlSim_EventProvider(object RHS)
        {
            // The cast throws InvalidCastException when RHS doesn't implement the interface.
            this.m_ConnectionPointContainer = (IConnectionPointContainer) RHS;
        }

        public void Dispose()
        {
            // Dispose only suppresses finalization.
            GC.SuppressFinalize(this);
        }
    }
}
