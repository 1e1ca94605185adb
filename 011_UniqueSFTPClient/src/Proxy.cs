using Renci.SshNet;
using Renci.SshNet.Common;
using System;
using System.IO;
using UniqueSFTPClient.Models;

namespace UniqueSFTPClient
{
    /// <summary>
    /// Wraps one SftpClient and a Status that collects failure messages; disposing disconnects and
    /// releases the client.
    /// </summary>
    public class Proxy : IDisposable
    {
        public SftpClient SftpClient { get; set; }
        public Status Status { get; set; }

        public Proxy(string host, string username, string password, int port)
        {
            SftpClient = new SftpClient(host, port, username, password);
            Status = new Status();
        }

        /// <param name="privateKeyFilePath">file path relative to or assembly/service running this class</param>
        /// <param name="passPhrase">password</param>
        public Proxy(string host, string username, int port, string privateKeyFilePath, string passPhrase)
        {
            // The key file is loaded here, so a missing file or wrong passphrase throws from the
            // constructor rather than being recorded in Status.
            var privateKeyFile = new PrivateKeyFile(privateKeyFilePath, passPhrase);

            SftpClient = new SftpClient(host, port, username, privateKeyFile);
            Status = new Status();
        }

        /// <summary>
        /// Writes data to the specified sftp path
        /// </summary>
        /// <param name="data">string data</param>
        /// <param name="path">sftp path for write</param>
        public void WriteString(string data, string path)
        {

            try
            {
                // ASCII encoding replaces every non-ASCII character with '?', so only 7-bit text
                // reaches the server unchanged.
                var dataPacket = System.Text.Encoding.ASCII.GetBytes(data);
                // Connect runs on every call, so a second write on the same instance reaches
                // Connect while the client is still connected and ends in the catch.
                SftpClient.Connect();

                // OpenWrite does not truncate: a shorter payload overwrites only the start of an
                // existing file and leaves its old tail in place.
                using (var sr = SftpClient.OpenWrite(path))
                {
                    sr.Write(dataPacket, 0, dataPacket.Length);
                    
                }
                

            }
            catch (Exception ex)
            {
                // Errors are not rethrown; callers must check Status.CurrentState or ActivityLog
                // to see that a write failed.
                Status.Update(ex.Message, State.failed);
            }

        }

        /// <summary>
        /// Writes data to the specified sftp path
        /// </summary>
        /// <param name="data">string data</param>
        /// <param name="path">sftp path for write</param>
        public void WriteStringAsync(string data, string path)
        {

            try
            {
                var dataPacket = System.Text.Encoding.ASCII.GetBytes(data);
                SftpClient.Connect();

                using (var sr = SftpClient.OpenWrite(path))
                {
                    // Wait blocks until the write completes, so this method is synchronous despite
                    // its name.
                    sr.WriteAsync(dataPacket, 0, dataPacket.Length).Wait();

                }

            }
            catch (Exception ex)
            {
                Status.Update(ex.Message, State.failed);
            }

        }

        public void AppendString(string data, string path)
        {

            try
            {
                var dataPacket = System.Text.Encoding.ASCII.GetBytes(data);
                SftpClient.Connect();

                using (var sr = SftpClient.Open(path, FileMode.Append, FileAccess.Write))
                {
                    sr.Write(dataPacket, 0, dataPacket.Length);

                }
                

            }
            catch (Exception ex)
            {
                Status.Update(ex.Message, State.failed);
            }

        }

        public bool TestConnection()
        {
            try
            {
                SftpClient.Connect();

                
                return true;
            }
            catch (Exception)
            {

                // Unlike the write methods, a connection failure is rethrown and not recorded in
                // Status.
                throw;
            }


        }

        public void Dispose()
        {
            SftpClient.Disconnect();
            SftpClient.Dispose();
        }
    }
}
