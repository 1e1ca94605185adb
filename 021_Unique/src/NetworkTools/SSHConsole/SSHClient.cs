/*
 * Wraps an SSH.NET client to run an interactive shell. Connect builds the connection settings,
 * opens the session and lazily creates one shell stream; SendCommand then writes text to that
 * stream. Output arrives asynchronously: each received chunk is decoded, appended to the shared
 * ConnectionMessageBuffer and then passed on through the _receivedData event. SendCommand clears
 * that buffer first, so after a command it holds only the output that followed it. Connect must
 * run before SendCommand or any use of the shell stream, because the stream is built from the
 * connected client. Disconnect runs on a helper thread with a five-second limit.
 */
using System;
using System.CodeDom.Compiler;
using Renci.SshNet;
using Renci.SshNet.Common;
using Unique.Utilities;
using System.Collections.Generic;
using System.Threading;


namespace Unique.NetworkTools.SSHConsole
{
    public class SSHClient
    {
        public EolOptions EOLSetting { get; set; }
        /// <summary>
        /// Raised after each received chunk has been appended to ConnectionMessageBuffer; handlers
        /// get the original ShellDataEventArgs, not decoded text.
        /// </summary>
        public event ReceivedDataChangedEventHandler _receivedData;

        private Renci.SshNet.ShellStream _shellStream;

        /// <summary>
        /// Creates the stream on first access from the current _client, so the client must already
        /// be connected; ReleaseClient resets it so the next access builds a new one.
        /// </summary>
        private Renci.SshNet.ShellStream ShellStream
        {
            get
            {
                if (_shellStream == null)
                {
                    // The terminal is 80 columns by 24 rows, 800x600 pixels, with a 1024-byte
                    // buffer; both handlers are attached once, when the stream is created.
                    _shellStream = _client.CreateShellStream("stun", (uint)80, (uint)24, 800, 600, 1024);
                    _shellStream.DataReceived += _shellStream_DataReceived;
                    _shellStream.ErrorOccurred += StreamError;
                }

                return _shellStream;
            }
        }

        public string HostName { get; protected set; }
        public int Port { get; protected set; }
        public string User { get; protected set; }
        public string Password { get; protected set; }
        public string LastError { get; protected set; }
        /// <summary>
        /// A value of 1 selects password authentication only; null, 0 or any other value tries
        /// keyboard-interactive first and then password.
        /// </summary>
        public byte? SSHAuthenticationMethod { get; protected set; }

        private Renci.SshNet.SshClient _client = null;

        private readonly MessageBuffer _messageBuffer = new MessageBuffer();

        /// <summary>
        /// Only stores the settings; no network activity happens until Connect or CanConnect.
        /// </summary>
        public SSHClient(string hostName, string user, string password, EolOptions eolOption = EolOptions.Char1310, int p_port = 22, byte? ssh_Authentication_Method = 0)
        {
            HostName = hostName;
            User = user;
            Password = password;
            EOLSetting = eolOption;
            Port = p_port;
            SSHAuthenticationMethod = ssh_Authentication_Method;
        }

        protected virtual void ReceivedDataChanged(EventArgs e)
        {
            _receivedData?.Invoke(this, e);
        }

        /// <summary>
        /// The chunk is appended to the buffer before listeners are notified, so a handler that
        /// reads ConnectionMessageBuffer already sees it.
        /// </summary>
        private void _shellStream_DataReceived(object sender, ShellDataEventArgs e)
        {
            string receivedMessage = FromBytes(e.Data);
            ConnectionMessageBuffer.AppendMessage(receivedMessage);

            ReceivedDataChanged(e);
        }

        /// <summary>
        /// Converts bytes received from the network stream to a string using the connection encoding.
        /// </summary>
        /// <param name="bytes">The bytes.</param>
        /// <returns>String for bytes in data<param name="bytes"/></returns>
        public string FromBytes(byte[] bytes)
        {
            // Uses the encoding of the current connection, which SetupConnectionInfo sets to
            // ASCII; it needs _client to exist.
            string converedtBytes = _client.ConnectionInfo.Encoding.GetString(bytes);
            return converedtBytes;
        }


        /// <summary> 
        /// Connection Message Buffer 
        /// </summary> 
        public MessageBuffer ConnectionMessageBuffer { get { return _messageBuffer; } }

        public class DisconnectResult
        {
            public Exception Error { get; set; }
            public bool IsConnected { get; set; }
            public bool DisconnectSuccess { get; set; }
        }

        /// <summary>
        /// Returns all-default fields when there is no client or it is not connected. Otherwise
        /// IsConnected is true, and DisconnectSuccess becomes true only if the worker finishes
        /// Disconnect; after 5000 ms without finishing, the worker thread is aborted.
        /// </summary>
        public DisconnectResult Disconnect()
        {
            DisconnectResult result = new DisconnectResult();

            if (_client != null)
            {
                if (_client.IsConnected)
                {
                    result.IsConnected = true;

                    Thread t = new Thread(DisconnectAsync);
                    try
                    {
                        try
                        {
                            t.Start(result);
                            if (!t.Join(5000))
                            {
                                t.Abort();
                            }
                        }

                        catch (Exception ex)
                        {
                            // Catches failures from starting, joining or aborting the worker;
                            // errors inside the worker are recorded by DisconnectAsync in the same
                            // result object.
                            result.Error = ex;
                        }
                    }
                    finally
                    {
                        ObjectHelper.DestroyObject(ref t);
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Runs on the helper thread and reports through the shared DisconnectResult passed in as
        /// state.
        /// </summary>
        private void DisconnectAsync(object state)
        {
            DisconnectResult result = (DisconnectResult)state;

            try
            {
                _client.Disconnect();
                result.DisconnectSuccess = true;
            }
            catch (Exception ex)
            {
                result.Error = ex;
            }
        }

        public bool Connected
        {
            get
            {
                // False when no client has been created yet.
                return _client?.IsConnected ?? false;
            }
        }

        /// <summary>
        /// Any previous stream and client are released first, so each call starts a fresh session.
        /// Writing the end-of-line string goes through the ShellStream property, which creates the
        /// stream on the now-connected client and sends an empty line to the shell.
        /// </summary>
        public void Connect()
        {
            ReleaseClient();
            _client = new Renci.SshNet.SshClient(SetupConnectionInfo(HostName, Port, User, Password, SSHAuthenticationMethod));
            _client.Connect();
            _client.ErrorOccurred += StreamError;
            ShellStream.Write(EndOfLineChar);
        }

        /// <summary>
        /// Fails with an exception when HostName or Password is empty, or when the test connection
        /// fails; otherwise it connects, disconnects and returns true. The disconnected client
        /// stays in _client.
        /// </summary>
        public bool CanConnect()
        {
            if(string.IsNullOrEmpty(HostName)) throw new Exception("SSH Connection username is required.");
            if(string.IsNullOrEmpty(Password)) throw new Exception("SSH Connection password is required.");

            ReleaseClient();
            _client = new Renci.SshNet.SshClient(SetupConnectionInfo(HostName, Port, User, Password, SSHAuthenticationMethod));
            _client.Connect();
            _client.Disconnect();
            return true;
        }

        /// <summary>
        /// Disposes the stream before the client it was created from, and nulls both so that later
        /// accesses build new ones.
        /// </summary>
        private void ReleaseClient()
        {
            _shellStream?.Dispose();
            _shellStream = null;
            _client?.Dispose();
            _client = null;
        }

        /// <summary>
        /// Both methods use the trimmed password. The connection encoding is set to ASCII, which
        /// FromBytes then uses.
        /// </summary>
        static Renci.SshNet.ConnectionInfo SetupConnectionInfo(string host, int port, string username, string password, byte? authenticationMethod)
        {
            List<AuthenticationMethod> authenticationMethods = new List<AuthenticationMethod>();

            if(authenticationMethod.HasValue && authenticationMethod.Value == 1)
            {
                authenticationMethods.Add(new PasswordAuthenticationMethod(username, password.Trim()));
            }
            else
            {
                KeyboardInteractiveAuthenticationMethod kaufactory = new KeyboardInteractiveAuthenticationMethod(username);
                kaufactory.AuthenticationPrompt += new EventHandler<AuthenticationPromptEventArgs>(
                                (object o, Renci.SshNet.Common.AuthenticationPromptEventArgs ev) =>
                                {
                                    foreach (AuthenticationPrompt prompt in ev.Prompts)
                                    {
                                        // Only a prompt whose text is exactly "Password: "
                                        // (ignoring case) gets the password; other prompts are
                                        // left unanswered.
                                        if (prompt.Request.Equals("Password: ", StringComparison.InvariantCultureIgnoreCase))
                                        {
                                            prompt.Response = password.Trim();
                                        }
                                    }
                                });

                authenticationMethods.Add(kaufactory);
                // Password authentication is added as a second method after keyboard-interactive.
                authenticationMethods.Add(new PasswordAuthenticationMethod(username, password.Trim()));
            }

            ConnectionInfo connectionInfo = new Renci.SshNet.ConnectionInfo(host, port, username, authenticationMethods.ToArray());
            connectionInfo.Encoding = System.Text.Encoding.ASCII;

            return connectionInfo;
        }

        /// <summary>
        /// Output is not returned: every path returns an empty string, and the shell's reply
        /// arrives later through DataReceived into the cleared buffer. Write errors are printed to
        /// the console instead of being thrown.
        /// </summary>
        public string SendCommand(string command, bool echo = true, bool sendEndOfLine = true)
        {
            ConnectionMessageBuffer.Clear(); // clean out buffer before sending command

            string trimmedCommand = command.Trim();


            try
            {
                if (sendEndOfLine)
                    ShellStream.Write(trimmedCommand + EndOfLineChar);
                else
                    ShellStream.Write(trimmedCommand);

                if (echo) Console.WriteLine(trimmedCommand);

            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.ToString());
                return "";
            }

            return "";
        }

        /// <summary>
        /// Blocks the calling thread, for example to let output collect in the buffer after
        /// SendCommand.
        /// </summary>
        public void Wait(int milliseconds)
        {
            Thread.Sleep(milliseconds);
        }

        /// <summary>
        /// Decodes as ASCII without removing escape sequences, unlike
        /// ClientShellDataEventArgs.ArgsToString.
        /// </summary>
        public static string ConvertSSHEventArgs(EventArgs e)
        {
            ShellDataEventArgs args = (ShellDataEventArgs)e;
            string message = System.Text.Encoding.ASCII.GetString(args.Data);
            return message;
        }

        /// <summary>
        /// CR, LF or CRLF according to EOLSetting, or an empty string for None; any unlisted value
        /// falls back to CRLF.
        /// </summary>
        string EndOfLineChar
        {
            get
            {
                switch (EOLSetting)
                {
                    case EolOptions.Char13: return "\r";
                    case EolOptions.Char10: return "\n";
                    case EolOptions.Char1310: return "\r\n";
                    case EolOptions.None: return "";
                    default: return "\r\n";
                }
            }
        }

        public void StreamError(object sender, ExceptionEventArgs e)
        {
            // A null exception leaves LastError null.
            LastError = e.Exception?.Message;
            if (_client != null && !_client.IsConnected)
            {
            }
        }
    }
}
