/*
 * Gives a console-style view of an SSH shell on top of SSHClient. It subscribes to the client's
 * data event, strips escape sequences from each chunk and keeps the text in a StringBuilder whose
 * growth stops past 1028 characters. Commands go out without console echo. Dispose unsubscribes
 * before disconnecting, so no further chunks reach this instance.
 */
using System;
using System.CodeDom.Compiler;
using System.Text;
using Unique.Utilities;

namespace Unique.NetworkTools.SSHConsole
{
    public class SSHConsole
    {
        public string Host { get; set; }
        public string User { get; set; }
        public string Password { get; set; }

        /// <summary>
        /// Holds the received shell text without escape sequences; DataReceived keeps it from
        /// growing past about 1028 characters.
        /// </summary>
        public StringBuilder Buffer { get; private set; }

        /// <summary>
        /// Each SSHConsole holds its own client.
        /// </summary>
        SSHClient _sshClient;


        /// <summary>
        /// Takes host, user and scrambled password from the first passthrough device record for the
        /// model state and uses port 22, CRLF and the device's authentication method. It does not
        /// connect.
        /// </summary>
        public SSHConsole(ModelState modelState)
        {
            DTO.Table.PassthroughDevice.DTOBasic ptd = Unique.SwitchAPI.PassthroughDevice.PassthroughDeviceDTO.GetFirst(modelState);

            Host = ptd.IPAddress;
            User = ptd.UserName;
            Password = Unique.Utilities.Scrambler.DecryptPassword(ptd.Password);
            Buffer = new StringBuilder();
            _sshClient = new SSHClient(Host, User, Password, EolOptions.Char1310,22 ,ptd.SSHAuthenticationMethod);
            _sshClient._receivedData += DataReceived;
        }

        /// <summary>
        /// The argument must be an SSHClient or the cast throws. The handler is subscribed before
        /// Connect, so output from the initial connection reaches Buffer.
        /// </summary>
        public SSHConsole(object client)
        {
            _sshClient = (SSHClient)client;
            Buffer = new StringBuilder();
            _sshClient._receivedData += DataReceived;
            _sshClient.Connect();
        }

        public void Connect()
        {
            _sshClient.Connect();
        }

        public void Disconnect()
        {
            _sshClient.Disconnect();
        }

        /// <summary>
        /// Never echoes to the console; the client's return value is discarded.
        /// </summary>
        public void SendCommand(string cmd, bool sendEOL = true)
        {
            _sshClient.SendCommand(cmd, false, sendEOL);
        }

        public void DataReceived(Object sender, EventArgs e)
        {
            string result = ClientShellDataEventArgs.ArgsToString(e);
            
            // Past 1028 characters the buffer stops growing: the oldest characters are dropped to
            // make room for the new chunk. At length 1100 with a 20-character chunk,
            // characters 0 to 19 are removed and the length stays 1100.
            if (Buffer.Length > 1028)
            {
                // A chunk longer than the buffer clears it entirely: with 1030 characters held and
                // a 2000-character chunk, 1030 are removed and the length becomes 2000.
                int removeCount = Math.Min(result.Length, Buffer.Length);
                Buffer.Remove(0, removeCount);
                Buffer.Append(result);
            }
            else
            {
                Buffer.Append(result);
            }
        }

        public bool Connected()
        {
            return _sshClient.Connected;
        }

        public void Dispose()
        {
            // Unsubscribes, closes the connection and clears this instance's client reference.
            if (_sshClient != null)
            {
                _sshClient._receivedData -= DataReceived;
                if (_sshClient.Connected)
                {
                    _sshClient.Disconnect();
                }
            }
            _sshClient = null;
        }
    }
}
