/*
 * Turns shell data event arguments into display text by decoding the bytes as ASCII and removing
 * terminal escape sequences.
 */
using Renci.SshNet.Common;
using System;
using System.CodeDom.Compiler;
using System.Text;
using System.Text.RegularExpressions;

namespace Unique.NetworkTools.SSHConsole
{
    public static class ClientShellDataEventArgs
    {
        public static string ArgsToString(EventArgs e)
        {
            // The argument must be a ShellDataEventArgs; any other EventArgs type makes the cast
            // throw InvalidCastException.
            ShellDataEventArgs args = (ShellDataEventArgs)e;
            string response = FromBytes(args.Data);

            string result = System.Text.RegularExpressions.Regex.Replace(response, '\u001b' + "..", string.Empty);

            return result;
        }

        private static string FromBytes(byte[] bytes)
        {
            // With ASCII decoding, bytes above 127 come out as '?'.
            string converedtBytes = System.Text.Encoding.ASCII.GetString(bytes);
            return converedtBytes;
        }
    }
}
