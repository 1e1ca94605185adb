/*
 * Defines an exception type that derives from NetworkToolsException and passes the three usual
 * constructors to its base; it is excluded from code coverage.
 */
using System;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;

namespace Unique.NetworkTools.IcmpPing
{
    [ExcludeFromCodeCoverage]
    public class IcmpPingException : NetworkToolsException
    {
        public IcmpPingException() { }

        public IcmpPingException(string message) : base(message) { }

        public IcmpPingException(string message, Exception inner) : base(message, inner) { }
    }
}
