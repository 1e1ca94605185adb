/*
 * Wraps an SSH.NET SftpClient to write or append UTF-8 text to remote files, connecting on first
 * use when not already connected. The write and append methods catch every exception and record
 * the outcome in Status instead of throwing, so callers must check Status.CurrentState afterward.
 * TestConnection instead lets errors reach the caller. Dispose disconnects and releases the
 * client.
 */
using Renci.SshNet;
using Renci.SshNet.Common;
using System;
using System.IO;
using UniqueSFTPClient.Models;

namespace UniqueSFTPClient
{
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
            // constructor, before any connection.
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
                // The logged count is bytes, not characters: "é" encodes to 2 bytes.
                var dataPacket = System.Text.Encoding.UTF8.GetBytes(data);
                if (!SftpClient.IsConnected) SftpClient.Connect();

                // FileMode.Create truncates an existing remote file, so its old content is
                // replaced.
                using (var sr = SftpClient.Open(path, FileMode.Create, FileAccess.Write))
                {
                    sr.Write(dataPacket, 0, dataPacket.Length);
                    
                }
                Status.Update("Wrote " + dataPacket.Length + " bytes to " + path, State.complete);
                

            }
            catch (Exception ex)
            {
                // Failures are logged, not rethrown; the exception message goes to ActivityLog and
                // the state becomes failed.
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
                var dataPacket = System.Text.Encoding.UTF8.GetBytes(data);
                if (!SftpClient.IsConnected) SftpClient.Connect();

                using (var sr = SftpClient.Open(path, FileMode.Create, FileAccess.Write))
                {
                    // Wait blocks until the write finishes, so the method returns only afterward;
                    // a failure arrives wrapped in AggregateException, whose message is what gets
                    // logged.
                    sr.WriteAsync(dataPacket, 0, dataPacket.Length).Wait();

                }
                Status.Update("Wrote " + dataPacket.Length + " bytes to " + path, State.complete);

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
                var dataPacket = System.Text.Encoding.UTF8.GetBytes(data);
                if (!SftpClient.IsConnected) SftpClient.Connect();

                // Append keeps existing content, so writing "ab" twice adds "abab" to the end.
                using (var sr = SftpClient.Open(path, FileMode.Append, FileAccess.Write))
                {
                    sr.Write(dataPacket, 0, dataPacket.Length);

                }
                Status.Update("Appended " + dataPacket.Length + " bytes to " + path, State.complete);
                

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
                if (!SftpClient.IsConnected) SftpClient.Connect();
                // Success sets idle rather than complete, since no transfer ran.
                Status.Update("Connected to " + SftpClient.ConnectionInfo.Host, State.idle);
                return true;
            }
            catch (Exception)
            {

                // Connection errors reach the caller, and Status is left unchanged on failure.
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
