/*
 * Common base for a switch request. Callers set direct and optional passthrough credentials,
 * subscribe both log events, and then call DoRequest. DoRequest starts a new Response and fills
 * ConnectionDictionary under the CONNECTION1 and CONNECTION2 keys. It then runs the subclass's
 * DoSwitchRequest and records either success or the caught exception on the Response. Subclasses
 * name the switch type and action for the log header and can stop comm output from reaching
 * CommLogOutput.
 */
using System;
using System.Collections.Generic;

namespace CyveVik
{
    public abstract class RequestBase
    {
        public string SwitchName { get; set; }
        /// <summary>
        /// Keyed by SshConnection.CONN_ENUM_STRING_1 and _2. LoadSwitchConnections overwrites these
        /// keys but never removes one, so a CONNECTION2 entry from an earlier passthrough call
        /// stays in place.
        /// </summary>
        public Dictionary<string, (string ip, string port, string user, string password, SshConnection.SshAuthenticationMethod? authMethod)> ConnectionDictionary { get; set; }

        public string Parameters { get; set; }

        public string PassthroughIp { get; set; }
        public string PassthroughPort { get; set; }
        public string PassthroughUser { get; set; }
        public string PassthroughPassword { get; set; }
        public string PassthroughSuccessfulLoginText { get { return ">"; } }
        public SshConnection.SshAuthenticationMethod? PassthroughSshAuthenticationMethod { get; set; }

        public string SwitchIp { get; set; }
        public string SwitchPort { get; set; }
        public string SwitchUser { get; set; }
        public string SwitchPassword { get; set; }
        public SshConnection.SshAuthenticationMethod? SwitchSshAuthenticationMethod { get; set; }

        public bool SwitchConnectionIsWebRequest { get; set; }

        /// <summary>
        /// Wait times are in milliseconds; the constructor arguments overwrite these initialisers
        /// with values that default to the same numbers.
        /// </summary>
        public int WaitTimeShort = 200;
        public int WaitTimeRegular = 2000;
        public int WaitTimeLong = 30000;

        public Response Response { get; set; }

        protected abstract string SwitchType { get; }
        protected abstract string SwitchAction { get; }

        public RequestBase(int waitTimeShort = 200, int waitTimeRegular = 2000, int waitTimeLong = 30000)
        {
            this.ConnectionDictionary = new Dictionary<string, (string ip, string port, string user, string password, SshConnection.SshAuthenticationMethod? authMethod)>();
            this.WaitTimeShort = waitTimeShort;
            this.WaitTimeRegular = waitTimeRegular;
            this.WaitTimeLong = waitTimeLong;
        }

        public delegate void EventOutput(string msg);
        public event EventOutput EventLogOutput;

        /// <summary>
        /// EventLogOutput is invoked without a null check, so a handler must be subscribed before
        /// anything logs. includeTime adds a 24-hour prefix, giving for example "14:05:09: text".
        /// </summary>
        public void LogEvent(string message, bool includeTime = true)
        {
            var str = includeTime ? DateTime.Now.ToString("HH:mm:ss") + ": " + message : message;
            EventLogOutput(str);
        }

        private bool _CommLogSave { get; set; }

        protected bool CommLogSave
        {
            get => _CommLogSave;
            // The setter logs an on/off marker through LogComm only when the value changes;
            // assigning the current value does nothing.
            set
            {
                if (value != _CommLogSave)
                {
                    if (value == false)
                        LogComm("<***Turning off Comm Activity***>");
                    else
                        LogComm("<***Turning on Comm Activity***>");

                    _CommLogSave = value;
                }
            }
        }

        /// <summary>
        /// A subclass overrides this to return false and keep comm traffic out of CommLogOutput.
        /// </summary>
        protected virtual bool ShouldSaveToExternalOutputLog => true;

        public delegate void CommOutput(string msg);
        public event CommOutput CommLogOutput;
        /// <summary>
        /// Like LogEvent, this needs a CommLogOutput subscriber whenever
        /// ShouldSaveToExternalOutputLog is true.
        /// </summary>
        public void LogComm(string message)
        {
            if (this.ShouldSaveToExternalOutputLog)
            {
                this.CommLogOutput(message);
            }
        }

        protected bool UsePassthrough
        {
            get
            {
                // Passthrough is used only when all four passthrough fields are non-empty; a
                // single blank field means a direct connection.
                return !string.IsNullOrEmpty(this.PassthroughIp) && !string.IsNullOrEmpty(this.PassthroughPort) &&
                       !string.IsNullOrEmpty(this.PassthroughUser) && !string.IsNullOrEmpty(this.PassthroughPassword);
            }
        }

        public Response DoRequest(bool printCommLog)
        {
            LogEvent($"################################################  New {this.SwitchType} Request @ {DateTime.Now.ToString("HH:mm:ss")}  ################################################", true);
            LogEvent("***Action: " + this.SwitchAction, false);
            LogEvent($"***WaitTimes: Short-{this.WaitTimeShort}, Regular-{this.WaitTimeRegular}, Long-{this.WaitTimeLong}", false);

            this.Response = new Response();

            // This runs before the try block, so an exception here leaves DoRequest instead of
            // being stored on the Response.
            this.LoadSwitchConnections();

            try
            {
                DoSwitchRequest(printCommLog);
                // Success is set only if DoSwitchRequest returns normally; otherwise the exception
                // is logged with its full text and stored.
                this.Response.Success = true;
            }
            catch (Exception e)
            {
                LogEvent("Error during switch request: " + e.ToString(), true);

                this.Response.Success = false;
                this.Response.Exception = e;
            }
            finally
            {
            }
            return this.Response;
        }

        protected abstract void DoSwitchRequest(bool printCommLog);

        /// <summary>
        /// Direct mode puts the switch in CONNECTION1. Passthrough puts the jump host in
        /// CONNECTION1 and the switch in CONNECTION2; SshConnection then sshes onward if
        /// CONNECTION2 has a non-empty password.
        /// </summary>
        public virtual void LoadSwitchConnections()
        {
            if (UsePassthrough == false)
            {
                this.ConnectionDictionary[SshConnection.CONN_ENUM_STRING_1] = (this.SwitchIp, this.SwitchPort, this.SwitchUser, this.SwitchPassword, this.SwitchSshAuthenticationMethod);

                LogEvent("***Using Direct Switch Connection", false);
                LogEvent($"***Connection1: {this.SwitchIp} : {this.SwitchPort} ({this.SwitchUser})", false);
            }
            else
            {
                this.ConnectionDictionary[SshConnection.CONN_ENUM_STRING_1] = (this.PassthroughIp, this.PassthroughPort, this.PassthroughUser, this.PassthroughPassword, this.PassthroughSshAuthenticationMethod);
                this.ConnectionDictionary[SshConnection.CONN_ENUM_STRING_2] = (this.SwitchIp, this.SwitchPort, this.SwitchUser, this.SwitchPassword, this.SwitchSshAuthenticationMethod);

                LogEvent("***Using Passthrough", false);
                LogEvent($@"***Connection1: {this.PassthroughIp} : {this.PassthroughPort} ({this.PassthroughUser})", false);
                LogEvent($@"***Connection2: {this.SwitchIp} : {this.SwitchPort} ({this.SwitchUser})", false);
            }
        }
    }
}
