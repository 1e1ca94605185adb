/*
 * Event data for one ping attempt, holding the reply, a success flag and any exception. ToString
 * formats it as a reply line or an error message.
 */
using System;
using System.CodeDom.Compiler;
using System.Linq;
using System.Net.Sockets;
using System.Net.NetworkInformation;

namespace Unique.NetworkTools.IcmpPing
{
    public class PingResultEventArgs : EventArgs
    {
        public PingResultEventArgs(PingReply reply, Exception exception)
        {
            Reply = reply;
            // Success depends only on whether a reply object exists; a reply that carries a
            // failure status still counts as success here.
            Success = reply != null;
            LastException = exception;
        }

        public PingReply Reply { get; set; }

        public bool Success { get; set; }

        public Exception LastException { get; set; }

        public override string ToString()
        {
            string text = string.Empty;
            if (Success)
            {
                // When Options is null the TTL is shown as 0. For example, an address with a
                // 32-byte buffer, 5 ms and no options reads "bytes=32 time=5ms TTL=0".
                text = string.Format("Reply from {0}: bytes={1} time={2}ms TTL={3}",
                    new object[]{
					Reply.Address, 
					Reply.Buffer.Length,
					Reply.RoundtripTime, 
					(Reply.Options != null ? Reply.Options.Ttl : 0)});
            }
            else
            {
                // On failure the text comes from the inner exception of LastException, so a failed
                // result needs both LastException and its InnerException set.
                text = LastException.InnerException.Message;
            }

            return text;
        }
    }
}
