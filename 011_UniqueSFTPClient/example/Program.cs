using System;

namespace UniqueSFTPClient.Example
{
    /// <summary>
    /// The library's example: SftpExample host port user password remote-path. Tests the connection,
    /// writes a text, writes a shorter one over it, appends a line, then prints the file and the
    /// Proxy's Status log.
    /// </summary>
    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length != 5)
            {
                Console.WriteLine("usage: SftpExample <host> <port> <user> <password> <remote path>");
                return 2;
            }
            string path = args[4];
            using (var proxy = new Proxy(args[0], args[2], args[3], int.Parse(args[1])))
            {
                proxy.TestConnection();
                proxy.WriteString("A first, longer text that the next write replaces.\n", path);
                proxy.WriteStringAsync("Grüße, second text.\n", path);
                proxy.AppendString("An appended line.\n", path);

                Console.WriteLine("File " + path + ":");
                Console.Write(proxy.SftpClient.ReadAllText(path));
                Console.WriteLine("Status (" + proxy.Status.CurrentState + "):");
                proxy.Status.ActivityLog.ForEach(m => Console.WriteLine("  " + m));
                return proxy.Status.CurrentState == Models.State.failed ? 1 : 0;
            }
        }
    }
}
