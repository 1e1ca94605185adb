/*
 * Wraps the generic SSH connection for the switch. The constructor forwards the host dictionary,
 * the three wait times and the log flag to the base and fixes the line ending to the Char13
 * option. The static factory only calls that constructor, taking the log flag second rather than
 * last.
 */
using System.Collections.Generic;
using static CyveVik.Constants;

namespace CyveVik.Avaya
{
    public class SshAvaya : SshConnection
    {
        public static SshAvaya LoadNewAvayaSshConnection(Dictionary<string, (string Host, string Port, string UserName, string Password, SshAuthenticationMethod? AuthenticationMethod)> connectionDictionary, bool printCommLog, int waitTimeShort, int waitTimeRegular, int waitTimeLong)
        {
            SshAvaya ins = new SshAvaya(connectionDictionary, waitTimeShort, waitTimeRegular, waitTimeLong, printCommLog);
            return ins;
        }

        public SshAvaya(Dictionary<string, (string Host, string Port, string UserName, string Password, SshAuthenticationMethod? AuthenticationMethod)> connectionDictionary, int waitTimeShort, int waitTimeRegular, int waitTimeLong, bool printCommLog) : base(connectionDictionary, waitTimeShort, waitTimeRegular, waitTimeLong, EolOptions.Char13, printCommLog)
        {
        }
    }
}
