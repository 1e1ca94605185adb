/*
 * Exception type deriving from NetworkToolsException, excluded from code coverage, that passes the
 * three usual constructors through to its base.
 */
using System;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;


namespace Unique.NetworkTools.TraceRoute
{
    [ExcludeFromCodeCoverage]
    public class TraceRouteExceptionException : NetworkToolsException
    {
        public TraceRouteExceptionException() { }

        public TraceRouteExceptionException(string message) : base(message) { }

        public TraceRouteExceptionException(string message, Exception inner) : base(message, inner) { }
    }
}
