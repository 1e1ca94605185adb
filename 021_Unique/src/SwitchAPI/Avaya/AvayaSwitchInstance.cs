using CyveVik;
using CyveVik.Avaya;
using System;
using Unique.DTO.Table.SwitchConnection;
using Unique.SwitchAPI.Foundation.Switch;
using Unique.Utilities;
using Unique.Utilities.Progress;

namespace Unique.SwitchAPI.Avaya
{
    /// <summary>
    /// Switch Instance for Avaya.  This shows how to store connection information for multiple connections to the same switch.
    /// The below code shows how to store SSH, CM, AES, login, cut-through, Avaya SMGR, and passthrough connections on the switch instance
    /// </summary>
    public class AvayaSwitchInstance : SwitchInstanceBase
    {

        #region Switch Connection keys set flags

        private bool _SwitchConnectionsLoaded = false;

        public AvayaSwitchInstance() { }

        #endregion

        /// <summary>
        /// The switch type
        /// </summary>
        public override DTO.Table.Switch.SwitchType SwitchType { get { return DTO.Table.Switch.SwitchType.Avaya; } }

        /// <summary>
        /// Set to true if passthrough login is to be used for making standard passthrough commands (CoreLogin User Name, Access Code, IP)
        /// </summary>
        public bool HasLegacyPassthroughConnection { get; set; }

        /// <summary>
        /// Set to true if CM passthrough logon should be used (UserName, Password, IP).   We can deprecate CoreLogin when this is tested for production
        /// </summary>
        public bool HasLegacyCmConnection { get; set; }

        /// <summary>
        /// Set to true if CM should be used (UserName, Password, IP).   We can deprecate CoreLogin when this is tested for production
        /// </summary>
        public bool HasCmConnection { get; set; }

        /// <summary>
        /// For Session Manager API calls (i.e. device registration)
        /// </summary>
        public bool HasAvayaSmgrConnection { get; set; }

        /// <summary>
        /// For Communication Manager API calls
        /// </summary>
        public bool HasAvayaAesConnection { get; set; }

        /// <summary>
        /// Loads the switch connection keys for Avaya Switch
        /// </summary>
        public void LoadSwitchConnections()
        {
            // Each flag only reflects whether its key exists. Whether the connection's fields are
            // filled in is checked later, when it is set as the main connection.
            HasLegacyPassthroughConnection = AllConnectionInfoDtos.ContainsKey("Standard");
            HasLegacyCmConnection = AllConnectionInfoDtos.ContainsKey("CoreLogin");
            HasCmConnection = AllConnectionInfoDtos.ContainsKey("AvayaCM");
            HasAvayaAesConnection = AllConnectionInfoDtos.ContainsKey("AvayaAES");
            HasAvayaSmgrConnection = AllConnectionInfoDtos.ContainsKey("AvayaSMGR");
            _SwitchConnectionsLoaded = true;
        }

        /// <summary>
        /// Connects to the switch
        /// </summary>
        /// <param name="isForSync">inicates if connecting for sync</param>
        public override void Connect(bool isForSync)
        {
            // Connection flags are loaded lazily, once per instance, before any of them is read.
            if (!_SwitchConnectionsLoaded) { LoadSwitchConnections(); }
            //Load IP/port used by CYVEVIK
            if (ClientIPorHostName == null) { ClientIPorHostName = IPAddress; }

            //If the legacy passthrough connection is set
            if (HasLegacyPassthroughConnection)
            {
                // This makes Standard the main connection, so the port validated below is the
                // Standard connection's port.
                if (!SetMainConnectionForAvaya(AllConnectionInfoDtos["Standard"], "Standard")) { throw new Exception("A passthrough switch connection, " + "Standard" + " is created but not all fields are populated.  Please see Service Manager for more details."); }
                if (string.IsNullOrEmpty(ClientIPorHostName)) { ClientIPorHostName = IPAddress; }
                int port;
                // The port must be present and parse as an int. For example, "abc" or a null port
                // stops the connect with an exception.
                if (IPPort == null || !int.TryParse(IPPort, out port))
                {
                    throw new Exception("Port defined in switch connection is missing or in the incorrect format.");
                }
            }
        }

        /// <summary>
        /// A Flag to make all API calls through this switch to go through communication manager instead of AES
        /// </summary>
        public override bool ConnectWithPassthrough => HasLegacyCmConnection;

        /// <summary>
        /// Event to be triggered on progress update.  any code which is given the instance of the avaya switch instance
        /// can register to this event in order to update the client on progress made in the backend during a long running
        /// task
        /// </summary>
        public event ProgressUpdate OnProgressUpdate;

        /// <summary>
        /// An event to notify any code which is giving an instance of the Avaya Switch that that task has been completed
        /// </summary>
        public event ProgressComplete OnProgressComplete;

        internal void LoadSwitchConnectionsForCyveVikRequest(RequestBase req, RequestBase.CommOutput commLogHandler, RequestBase.EventOutput eventLogHandler)
        {
            // Uses AvayaCM when that key exists, otherwise the base switch login.
            var switchConnection = GetSwitchLogin();
            req.SwitchIp = switchConnection.IPAddress;
            req.SwitchPort = switchConnection.IPPort;
            req.SwitchUser = switchConnection.UserName;
            // The stored access code is decrypted only when the request is built.
            req.SwitchPassword = Scrambler.DecryptPassword(switchConnection.AccessCode);
            req.SwitchConnectionIsWebRequest = switchConnection.ConnectionType == (int)ConnectionType.WebService;
            SetSshAuthentication(switchConnection, req);
            var passthroughConnection = GetPassthroughLogin();
            // The passthrough fields are copied only when a passthrough login exists and has an IP
            // address. A null login is handled by the null-conditional.
            bool hasPassthrough = !string.IsNullOrEmpty(passthroughConnection?.IPAddress);
            if (hasPassthrough)
            {
                req.PassthroughIp = passthroughConnection.IPAddress;
                req.PassthroughPort = passthroughConnection.IPPort;
                req.PassthroughUser = passthroughConnection.UserName;
                req.PassthroughPassword = Scrambler.DecryptPassword(passthroughConnection.AccessCode);
                SetSshAuthentication(passthroughConnection, req, true);
            }
            // Handlers are added with +=, so preparing the same request twice attaches each
            // handler twice.
            req.CommLogOutput += commLogHandler;
            req.EventLogOutput += eventLogHandler;
        }

        internal void Log(int value = 1, string description = "", int maxValue = 0)
        {
            // Progress goes to subscribers when there are any. Otherwise only the description is
            // logged, and value and maxValue are dropped.
            if (OnProgressUpdate != null)
            {
                OnProgressUpdate(value, description, maxValue, null);
            }
            else
            {
                LogCESMessage(description, DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
            }
        }

        #region Connection Getters
        /// <summary>
        /// Gets the Avaya CM Connection details from Switch Repo
        /// </summary>
        public override DTOBasic GetSwitchLogin()
        {
            // Prefers the AvayaCM connection once flags are loaded, so callers get CM over the
            // base login without checking keys themselves.
            if (!_SwitchConnectionsLoaded) { LoadSwitchConnections(); }
            if (HasCmConnection) return CmConnection;
            return base.GetSwitchLogin();
        }

        /// <summary>
        /// Generates a string of details about the switch to use in logging
        /// </summary>
        /// <returns></returns>
        public override string GetDetails()
        {
            return "";
        }


        /// <summary>
        /// Gets the Avaya connection details
        /// </summary>
        public DTOBasic CmConnection => AllConnectionInfoDtos["AvayaCM"];

        /// <summary>
        /// Gets the Avaya connection details
        /// </summary>
        public DTOBasic AesConnection => AllConnectionInfoDtos["AvayaAES"];

        #endregion

        #region Avaya specific methods

        /// <summary>
        /// If there is a valid SMGR switch login available and setting the Connected property to that value
        /// </summary>
        /// <returns>True if valid SMGR login found</returns>
        internal bool SetConnectionForSystemManagerApi()
        {
            // Besides checking, this replaces the instance's main connection fields with the SMGR
            // values.
            if (AllConnectionInfoDtos.ContainsKey("AvayaSMGR"))
            {
                return SetMainConnectionForAvaya(AllConnectionInfoDtos["AvayaSMGR"], "AvayaSMGR");
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// If there is a valid Communication Manager switch login available
        /// </summary>
        /// <returns>True if valid Communication Manager login found</returns>
        internal bool SetOrCheckConnectionForCommunicationManagerApi(bool setAsMainConnx = false)
        {
            if (AllConnectionInfoDtos.ContainsKey("AvayaCM"))
            {
                // With the default false, only the fields are checked and the current main
                // connection is left untouched.
                if (setAsMainConnx)
                {
                    return SetMainConnectionForAvaya(AllConnectionInfoDtos["AvayaCM"], "AvayaCM");
                }
                else
                {
                    return ModelHelper.AreConnectionFieldsFilledOut(AllConnectionInfoDtos["AvayaCM"]);
                }
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// If there is a valid AES switch login available
        /// </summary>
        /// <returns>True if valid AES login found</returns>
        internal bool SetConnectionForAesApi()
        {
            if (AllConnectionInfoDtos.ContainsKey("AvayaAES"))
            {
                // Like the SMGR variant, a true result means the main connection now points at
                // AES.
                return SetMainConnectionForAvaya(AllConnectionInfoDtos["AvayaAES"], "AvayaAES");
            }
            else
            {
                return false;
            }
        }

        #endregion

        #region Private Helper Methods

        /// <summary>
        /// Sets main conneciton info for main connection
        /// </summary>
        /// <param name="cnxDTO">Avaya switch connection</param>
        /// <returns>true when avaya cnx set</returns>
        private bool SetMainConnectionForAvaya(DTOBasic cnxDTO, string connectionName)
        {
            // All-or-nothing: with incomplete fields nothing on the instance changes, a message is
            // logged and false is returned.
            if (ModelHelper.AreConnectionFieldsFilledOut(cnxDTO))
            {
                // ConnectionInfoExists is set only on success and never reset to false here.
                ConnectionInfoExists = true;
                IPAddress = cnxDTO.IPAddress;
                IPPort = cnxDTO.IPPort;
                ClientIPorHostName = cnxDTO.ClientIPorHostName;
                UserName = cnxDTO.UserName;
                SetPassword(cnxDTO.AccessCode);
                SecurityProtocolType = cnxDTO.SecurityProtocolType;
            }
            else
            {
                LogCESMessage(
                    "Connection " + connectionName + " is missing data, please check the connection and ensure an IP address, username and password are present.", DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                return false;
            }
            return true;
        }

        #endregion
        private class Commands
        {
            // List of commands
            // General
            public const string CommandPrompt = "Command:";
            public const string CommandComplete = "Command successfully completed";

            // Station management
            public const string ListRegisteredIPStations = "list registered-ip-stations"; // ASISIP
            public const string ListStations = "list station";
            public const string StationStatus = "status station "; // ASISSTU

            public const string StartOfPage = "[1;1H";
            public const string EndOfPage = "[2;45H";
            public const string PageSpacer = "[23;0H";

            public const string NextPage = "OV";
            public const string EndOfLine = "H\u001B[0m";
            public const string Cancel = "OP";

            public const char Esc = (char)27;
            // Establish session
            public const string Logoff = "logoff";
            public const string Continue = "continue";

            public const string SoftwareVersions = "list configuration software-versions";
        }

    }
}
