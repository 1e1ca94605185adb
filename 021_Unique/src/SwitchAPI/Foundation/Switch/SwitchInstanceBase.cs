using SwitchConnectionDTO = Unique.DTO.Table.SwitchConnection.DTOBasic;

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

        /// <summary>
        /// Writes a detail message to the service's status log (shown when the service logs in detail).
        /// </summary>
        public void LogDetailCES(string message)
        {
            LogCESMessage(message, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed);
        }

        /// <summary>
        /// The switch's connections (SwitchConnection rows) by their connection key (e.g. "Standard", "AvayaSMGR").
        /// </summary>
        public System.Collections.Generic.Dictionary<string, SwitchConnectionDTO> AllConnectionInfoDtos { get; set; } =
            new System.Collections.Generic.Dictionary<string, SwitchConnectionDTO>(System.StringComparer.OrdinalIgnoreCase);

        /// <summary>The main connection's address, port, client address and security protocol.</summary>
        public string IPAddress { get; set; }
        public string IPPort { get; set; }
        public string ClientIPorHostName { get; set; }
        public byte? SecurityProtocolType { get; set; }

        /// <summary>The main connection's address to connect to: its client address, else its IP address.</summary>
        public string ResolveIPorHostName
        {
            get { return string.IsNullOrEmpty(ClientIPorHostName) ? IPAddress : ClientIPorHostName; }
        }

        /// <summary>True once a main connection has been set from a complete connection record.</summary>
        public bool ConnectionInfoExists { get; set; }

        /// <summary>Sets the plain password from a connection's stored access code.</summary>
        public void SetPassword(byte[] accessCode)
        {
            Password = accessCode == null || accessCode.Length == 0 ? null : Unique.Utilities.Scrambler.DecryptPassword(accessCode);
        }

        /// <summary>
        /// The login of the switch itself: its connection of the lowest priority number that is not
        /// the passthrough login.
        /// </summary>
        public virtual SwitchConnectionDTO GetSwitchLogin()
        {
            SwitchConnectionDTO passthrough = GetPassthroughLogin();
            return System.Linq.Enumerable.FirstOrDefault(System.Linq.Enumerable.OrderBy(
                System.Linq.Enumerable.Where(AllConnectionInfoDtos.Values, c => c != passthrough), c => c.ConnectionPriority ?? int.MaxValue));
        }

        /// <summary>The passthrough login: the "Standard" connection, used for standard passthrough commands.</summary>
        public virtual SwitchConnectionDTO GetPassthroughLogin()
        {
            SwitchConnectionDTO standard;
            return AllConnectionInfoDtos.TryGetValue("Standard", out standard) && AllConnectionInfoDtos.Count > 1 ? standard : null;
        }

        /// <summary>True when the switch is reached through its passthrough login.</summary>
        public virtual bool ConnectWithPassthrough
        {
            get { return GetPassthroughLogin() != null; }
        }

        /// <summary>Makes the switch login the main connection.</summary>
        public virtual void Connect(bool isForSync)
        {
            SwitchConnectionDTO login = GetSwitchLogin();
            if (!ModelHelper.AreConnectionFieldsFilledOut(login))
                throw new Unique.Utilities.UniqueException("The switch " + Name + " has no complete switch connection.");
            IPAddress = login.IPAddress;
            IPPort = login.IPPort;
            ClientIPorHostName = login.ClientIPorHostName ?? login.IPAddress;
            UserName = login.UserName;
            SetPassword(login.AccessCode);
            SecurityProtocolType = login.SecurityProtocolType;
            ConnectionInfoExists = true;
        }

        /// <summary>Details of the switch for log messages.</summary>
        public virtual string GetDetails()
        {
            return Name;
        }

        /// <summary>Hands a connection's SSH authentication method to a request of the SSH library.</summary>
        protected void SetSshAuthentication(SwitchConnectionDTO connection, CyveVik.RequestBase req, bool isPassthrough = false)
        {
            if (connection == null || !connection.SSHAuthenticationMethod.HasValue) return;
            var method = (CyveVik.SshConnection.SshAuthenticationMethod)connection.SSHAuthenticationMethod.Value;
            if (isPassthrough) req.PassthroughSshAuthenticationMethod = method;
            else req.SwitchSshAuthenticationMethod = method;
        }
    }
}
