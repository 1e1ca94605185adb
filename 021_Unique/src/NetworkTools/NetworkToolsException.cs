/*
 * Base exception for the network tools; the ping and trace-route exceptions derive from it, and it
 * only forwards the standard constructors.
 */
using System;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;

namespace Unique.NetworkTools
{
    [ExcludeFromCodeCoverage]
    public class NetworkToolsException : Exception
    {
        public NetworkToolsException() { }

        public NetworkToolsException(string message) : base(message) { }

        public NetworkToolsException(string message, Exception inner) : base(message, inner) { }
    }
}
