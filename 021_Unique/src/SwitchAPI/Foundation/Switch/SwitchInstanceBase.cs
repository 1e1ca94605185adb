namespace Unique.SwitchAPI.Foundation.Switch
{
    /// <summary>
    /// The switch that a sync, a query or an analysis works on. Each kind of switch derives from it
    /// and names its type.
    /// </summary>
    public abstract class SwitchInstanceBase
    {
        public abstract Unique.DTO.Table.Switch.SwitchType SwitchType { get; }

        /// <summary>
        /// The login the switch's services are called with (the AS5300 proxies send it as HTTP basic
        /// authentication).
        /// </summary>
        public string UserName { get; set; }

        /// <summary>
        /// The plain password of that login.
        /// </summary>
        public string Password { get; set; }

        /// <summary>
        /// The switch record's GUID.
        /// </summary>
        public System.Guid Guid { get; set; }

        /// <summary>
        /// The switch record's name, as messages name the switch.
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// The status log of the service the switch is synced under; null outside a service.
        /// </summary>
        public Unique.Framework.CESService.ServiceLogHelper ServiceLogHelper { get; set; }

        /// <summary>
        /// Writes a progress message to the service's status log, when the service logs at that
        /// level; outside a service the message goes to the trace output.
        /// </summary>
        public void LogCESMessage(string message, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel level)
        {
            if (ServiceLogHelper != null)
                ServiceLogHelper.UpdateMessage(message, level);
            else
                System.Diagnostics.Trace.WriteLine(message);
        }
    }
}
