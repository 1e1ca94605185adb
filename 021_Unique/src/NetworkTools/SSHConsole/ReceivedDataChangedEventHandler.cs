using System;

namespace Unique.NetworkTools.SSHConsole
{
    /// <summary>
    /// Raised by SSHClient after received shell text has been added to its message buffer.
    /// </summary>
    public delegate void ReceivedDataChangedEventHandler(object sender, EventArgs e);
}
