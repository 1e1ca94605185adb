/*
 * Drives an interactive SSH terminal session to a phone switch, either directly or by first
 * logging into a passthrough host and running ssh from its prompt. Connect builds an SshClient.
 * The lazily created ShellStream carries every command out, and its DataReceived handler decodes
 * incoming bytes and appends them to the shared MessageBuffer. SendCommand clears that buffer
 * before each write, so the buffer holds only output that arrived after the latest command. Login
 * steps wait on prompt text with Expect before answering, and Disconnect logs off and releases the
 * stream and client.
 */
using System;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Serialization;
using Unique.DTO.Table;
using ServiceManagerLogging = Unique.DTO.Table.ServiceManagerLogging;
using Unique.NetworkTools.SSHConsole;
using Renci.SshNet;
using SwitchConnection = Unique.DTO.Table.SwitchConnection;
using Unique.SwitchAPI.Foundation.Switch;

namespace Unique.SwitchAPI.Avaya
{
    public class Connection
    {
        //Interactive client can't Write/Read unless their's shell stream. Client will create one when needed
        private SshClient _client = null;
        /// <summary>
        /// Selects the line ending that SendCommand appends; it is fixed at construction.
        /// </summary>
        private readonly EolOptions _eol;
        private readonly SwitchInstanceBase _switch;
        /// <summary>
        /// Upper bound for each Expect wait during login, 30 seconds; a login that waits through
        /// several prompts can spend several of these in a row.
        /// </summary>
        private TimeSpan DefaultExpectTimeout = new TimeSpan(0, 0, 30);

        private SwitchInstanceBase mySwitch{
                 get{
                     return _switch;
                 }
            }

        private ShellStream _shellStream;
        private readonly MessageBuffer _messageBuffer = new MessageBuffer();

        /// <summary>
        /// Created on first access from the current _client, so _client must already be connected;
        /// ReleaseClient nulls it so the next Connect gets a fresh stream tied to the new client.
        /// </summary>
        private ShellStream ShellStream
        {
            // create new shell stream. Add the data received event handler.
            get
            {
                if (_shellStream == null)
                {
                    // Arguments are the terminal name, 80 columns by 50 rows, 800 by 600 pixels,
                    // and a 1024-byte buffer.
                    _shellStream = _client.CreateShellStream("stun", 80, 50, 800, 600, 1024);
                    _shellStream.DataReceived += _shellStream_DataReceived;

                }
                return _shellStream;
            }
        }

        /// <summary>
        /// Runs for every chunk of output the stream receives, so the buffer fills asynchronously
        /// while commands are being written.
        /// </summary>
        private void _shellStream_DataReceived(object sender, Renci.SshNet.Common.ShellDataEventArgs e)
        {
            var result = FromBytes(e.Data);
            ConnectionMessageBuffer.AppendMessage(result);
      
            // write to console
            System.Console.WriteLine(result);
        }

        /// <summary>
        /// Decodes with the connection's encoding, which SetupConnectionInfo sets to ASCII, so
        /// bytes above 127 do not come through as their original characters.
        /// </summary>
        private string FromBytes(byte[] bytes)
        {
            var result = _client.ConnectionInfo.Encoding.GetString(bytes);
            return result;
        }

        /// <summary>
        /// Only stores settings; no network activity happens until Connect. Line endings default to
        /// a lone carriage return.
        /// </summary>
        public Connection(SwitchInstanceBase s,
                           EolOptions eolOption = EolOptions.Char13)
        {
            _switch = s;
            _eol = eolOption;
        }

        /// <summary>
        /// Set true only after ConnectViaSSH reaches the switch's Command: prompt; Disconnect uses
        /// it to decide whether to send logoff.
        /// </summary>
        private bool TelebossConnected { get; set; }

        public MessageBuffer ConnectionMessageBuffer 
        {
            get {
                return _messageBuffer;
            }
        }

        /// <summary>
        /// Sends logoff only for a session that completed the passthrough login, then closes the
        /// socket. ReleaseClient runs in every case, including when no client exists, so a second
        /// call finds nothing left to release.
        /// </summary>
        public void Disconnect()
        {
            if (_client != null)
            {
                if (_client.IsConnected)
                {
                    if (TelebossConnected)
                    {
                        SendCommand("logoff");
                        TelebossConnected = false;
                    }
                    _client.Disconnect();
                }
            }
            ReleaseClient();
        }

        /// <summary>
        /// Detaches the handler before disposing so the old stream appends nothing more to the
        /// buffer, then drops both references.
        /// </summary>
        private void ReleaseClient()
        {
            if (_shellStream != null)
            {
                _shellStream.DataReceived -= _shellStream_DataReceived;
                _shellStream.Dispose();
                _shellStream = null;
            }
            if (_client != null)
            {
                _client.Dispose();
                _client = null;
            }
        }

        /// <summary>
        /// In passthrough mode an open socket to the intermediate host is not enough; the switch
        /// login must also have finished.
        /// </summary>
        public bool Connected
        {
            get
            {
                if (NeedToConnectThroughTeleboss)
                {
                    return (TelebossConnected && _client != null && _client.IsConnected);
                }
                return _client != null && _client.IsConnected;
            }
        }

        /// <summary>
        /// Drops any previous client and stream first, then opens a new session. Always returns
        /// true; every failure reaches the caller as an exception instead.
        /// </summary>
        public bool Connect()
        {
            // Connect way through teleboss and send command to get into the switch with the SECUREDui
            ReleaseClient();
            if (NeedToConnectThroughTeleboss)
                ConnectThroughTeleboss();
            // Connect directly to the switch. Direct to switch using shell stream doesn't seem to need expect, just write commands
            else
                ConnectDirectToSwitch();
            return true;
        }
        

        private bool NeedToConnectThroughTeleboss => mySwitch.ConnectWithPassthrough;

        /// <summary>
        /// IPPort goes through Int32.Parse, so a non-numeric port throws FormatException before any
        /// connection attempt. The client is connected before ShellStream is touched because the
        /// stream is created from it.
        /// </summary>
        private void ConnectDirectToSwitch()
        {
            _client = new SshClient(SetupConnectionInfo(mySwitch.ResolveIPorHostName, Int32.Parse(mySwitch.IPPort), mySwitch.UserName,
                mySwitch.Password));
            _client.Connect();
            Console.WriteLine("attempting to connect to {0}", mySwitch.ResolveIPorHostName);
            // The result is not checked: vt220 is sent whether the prompt arrived or the 30-second
            // wait ran out.
            var output = ShellStream.Expect("Terminal Type", DefaultExpectTimeout);
            SendCommand("vt220");
        }

        /// <summary>
        /// Offers keyboard-interactive and password authentication together so the server can use
        /// either; both send the trimmed password. The encoding set here is what FromBytes later
        /// decodes with.
        /// </summary>
        private static ConnectionInfo SetupConnectionInfo(string host, int port, string username, string password)
        {
            //Sets up two different supported connection types for the ssh library. This is used for both Tlboss and direct to switch connnections
            var kbd = new KeyboardInteractiveAuthenticationMethod(username);
            var authMethod = new PasswordAuthenticationMethod(username, password.Trim());
            var ConnectionInfo = new ConnectionInfo(host, port, username, kbd, authMethod);
            ConnectionInfo.Encoding = Encoding.ASCII;
            //This event handler provides support for the Avaya switches
            kbd.AuthenticationPrompt += (o, ev) =>
            {
                foreach (var prompt in ev.Prompts)
                {
                    // Only a prompt equal to "Password: " (trailing space included, case ignored)
                    // gets an answer; any other prompt is left without a response.
                    if (prompt.Request.Equals("Password: ", StringComparison.InvariantCultureIgnoreCase))
                    {
                        prompt.Response = password.Trim();
                    }
                }
            };

            return ConnectionInfo;
        }

        /// <summary>
        /// Works in two stages, each with its own log and rethrow: an SSH login to the passthrough
        /// host with its decrypted access code, then ConnectViaSSH to hop to the switch. A missing
        /// passthrough login throws inside the first try, so it is logged as a connection failure
        /// too.
        /// </summary>
        private void ConnectThroughTeleboss()
        {

            try
            {
                _switch.LogCESMessage("Connecting through teleboss " + mySwitch.ResolveIPorHostName + ".",
                    ServiceManagerLogging.NotificationLevel.Minimal);
                SwitchConnection.DTOBasic telebossLogin = mySwitch.GetPassthroughLogin();
                if ( telebossLogin == null) throw new Exception("There is no passthrough connection available.");

                var teleboss_ip = ResolveIpOrHost(telebossLogin);
                _client = new SshClient(SetupConnectionInfo(teleboss_ip, Int32.Parse(telebossLogin.IPPort),
                    telebossLogin.UserName,
                    Unique.Utilities.Scrambler.DecryptPassword(telebossLogin.AccessCode)));
                _client.Connect();

            }
            catch (Exception ex)
            {
                _switch.LogCESMessage("Failed to connect to teleboss " + mySwitch.ResolveIPorHostName + ". Error: " + ex.Message,
                    ServiceManagerLogging.NotificationLevel.Minimal);
                throw ex;
            }

            _switch.LogCESMessage("Teleboss connection successfull. Attempting to connect to switch " + mySwitch.ResolveIPorHostName + ".",
                ServiceManagerLogging.NotificationLevel.Minimal);
            try
            {
                var switchLogin = mySwitch.GetSwitchLogin();
                // Failures throw before this assignment, so on error the flag keeps whatever value
                // it had.
                TelebossConnected = ConnectViaSSH(switchLogin);
            }
            catch (Exception ex)
            {
                _switch.LogCESMessage("Failed to connect to switch " + mySwitch.ResolveIPorHostName + " (" + mySwitch.ResolveIPorHostName + ":" + mySwitch.IPPort + "). Error: " + ex.Message,
                    ServiceManagerLogging.NotificationLevel.Minimal);
                throw ex;
            }

        }

        /// <summary>
        /// Prefers ClientIPorHostName and falls back to IPAddress only when that is null or empty;
        /// a blank host name therefore yields the IPAddress value.
        /// </summary>
        private string ResolveIpOrHost(SwitchConnection.DTOBasic switchConnx)
        {
            if (!string.IsNullOrEmpty(switchConnx.ClientIPorHostName))
            {
                return switchConnx.ClientIPorHostName;
            }
            return switchConnx.IPAddress;

        }

        /// <summary>
        /// Anchors the text at the start of input and ignores case; the text is not escaped, so
        /// characters such as . or * keep their regex meaning.
        /// </summary>
        private Regex MakeReg(string text)
        {
            //Can't use variables inside the regex match ("^$s$ Password[:] "), otherwise I'd use $s$ instead of text. 
            //Regex match does support integers using "<int1,int2>" inside regex but not Variables.
            //that said use make reg and pass that. Have to add the carets to all the strings

            return new Regex("^" + text, RegexOptions.IgnoreCase);
        }
        /// <summary>
        /// Runs on the passthrough host's shell. It waits for the &gt; prompt and issues ssh to the
        /// switch. It answers a host key question if that appears instead of the password prompt,
        /// then sends the decrypted password, selects vt220 and waits for Command:. Each wait can
        /// take up to 30 seconds.
        /// </summary>
        private bool ConnectViaSSH(SwitchConnection.DTOBasic switchConnx)
        {
            var switchIp = ResolveIpOrHost(switchConnx);
            _switch.LogCESMessage("Connecting to switch " + switchIp + " via SSH.",
                ServiceManagerLogging.NotificationLevel.Minimal);

            // The result is ignored, so the ssh command is written even if > never appears.
            ShellStream.Expect(">", DefaultExpectTimeout);
            var sshCommand = "ssh " + switchConnx.UserName + "@" + switchIp + " -p " + switchConnx.IPPort;
            SendCommand(sshCommand);

            //expect options - password, fingerprint accept/deny
            var output = ShellStream.Expect("Password:", DefaultExpectTimeout);

            //Never received password prompt from in-between app. This another option for the output coming up.
            if (string.IsNullOrEmpty(output))
            {
                ShellStream.Flush();
                // Reads the text buffered on the stream at this point to look for the host key
                // question.
                var resultObject = ShellStream.Read();

                if (resultObject.Contains("Are you sure you want to continue connecting (yes/no)?"))
                {
                    SendCommand("yes");
                    if (string.IsNullOrEmpty(ShellStream.Expect("Password:", DefaultExpectTimeout)))
                    {
                        throw new Exception("Password prompt never received after waiting");
                    }
                }
            }

            //Enters the ssh password to login into the switch(in-between app like Telebossor Secure QM)
            SendCommand(Unique.Utilities.Scrambler.DecryptPassword(switchConnx.AccessCode), false);

            // This prompt shows that the password was accepted; if it is missing, the login ends
            // with an exception.
            output = ShellStream.Expect("Terminal Type", DefaultExpectTimeout);
            if (string.IsNullOrEmpty(output))
            {
                throw new Exception("Never received Terminal Type prompt from switch");
            }
            //Sends message to switch
            SendCommand("vt220");
            // Wait for "command" prompt
            output = ShellStream.Expect("Command:", DefaultExpectTimeout);
            if (string.IsNullOrEmpty(output))
            {
                throw new Exception("Never receieved 'command' prompt from switch");
            }
            return true;
        }


        // send command through the ShellStream attribute
        public string SendCommand(string command, bool echo = true, bool sendEndOfLine = true)
        {
            // Clearing first means the buffer afterwards holds only output received after this
            // write; the method returns an empty string, so callers read results from
            // ConnectionMessageBuffer.
            ConnectionMessageBuffer.Clear();
            // Trimming strips leading and trailing whitespace, including any line ending passed in
            // the text, before EndOfLineChar is added.
            var msg = command.Trim();
            try
            {
                // With sendEndOfLine false the text is written without being submitted as a line.
                if (sendEndOfLine) ShellStream.Write(msg + EndOfLineChar);
                else ShellStream.Write(msg);
                // ConnectViaSSH passes echo false for the password so it is not printed.
                if (echo) System.Console.WriteLine(msg);
                
            }
            catch (Exception ex)
            {
                // Write failures are printed and swallowed; the caller sees the same empty string
                // as on success.
                System.Console.WriteLine(ex.ToString());
                return "";
            }
            return "";
        }


        /// <summary>
        /// Blocks the calling thread, giving the receive handler time to fill the buffer after a
        /// command.
        /// </summary>
        public void Wait(int milliseconds)
        {
           System.Threading.Thread.Sleep(milliseconds);
        }

        /// <summary>
        /// Maps the option to its characters; for example, Char1310 gives a carriage return then a
        /// line feed. Any value not listed falls back to a carriage return.
        /// </summary>
        private string EndOfLineChar
        {
            get
            {
                switch (_eol)
                {
                    case EolOptions.Char13:
                        return "\r";
                    case EolOptions.Char10:
                        return "\n";
                    case EolOptions.Char1013:
                        // Line feed comes before carriage return here, the reverse of Char1310.
                        return "\n\r";
                    case EolOptions.Char1310:
                        return "\r\n";
                    case EolOptions.None:
                        return "";
                }
                return "\r";
            }
        }

    }
}
