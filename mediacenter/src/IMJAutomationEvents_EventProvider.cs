namespace mediacenter
{
    using System;
    using System.Runtime.InteropServices;
    using System.Threading;

    internal sealed partial class IMJAutomationEvents_EventProvider
    {
        event IMJAutomationEvents_FireMJEventEventHandler IMJAutomationEvents_Event.FireMJEvent
        {
            add { this.add_FireMJEvent(value); }
            remove { this.remove_FireMJEvent(value); }
        }

        /// <summary>
        /// Called by Dispose: under the same lock as add and remove, every sink is unadvised and the
        /// connection point released. Errors from the player are swallowed, so this never throws.
        /// </summary>
        private void Finalize()
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint != null)
                {
                    foreach (IMJAutomationEvents_SinkHelper sink in this.m_aEventSinkHelpers)
                    {
                        try
                        {
                            this.m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                        }
                        catch (Exception)
                        {
                        }
                    }
                    try
                    {
                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    }
                    catch (Exception)
                    {
                    }
                    this.m_ConnectionPoint = null;
                    this.m_aEventSinkHelpers = null;
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
}
