/*
 * Event data that carries one PingManagerStates value as NewState, set by the constructor and
 * still writable afterwards.
 */
using System;
using System.CodeDom.Compiler;
using System.Net.Sockets;
using System.Net.NetworkInformation;

namespace Unique.NetworkTools.IcmpPing
{
    public class PingManagerStateChangedEventArgs : EventArgs
    {
        public PingManagerStateChangedEventArgs(PingManagerStates newState)
        {
            NewState = newState;
        }
        public PingManagerStates NewState { get; set; }
    }
}
