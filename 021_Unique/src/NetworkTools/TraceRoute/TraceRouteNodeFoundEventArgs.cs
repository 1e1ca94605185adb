/*
 * Event data that carries one TraceRouteHopDetail; the parameterless constructor leaves Detail
 * null until it is assigned.
 */
using System;
using System.CodeDom.Compiler;
using Unique.NetworkTools.IcmpPing;


namespace Unique.NetworkTools.TraceRoute
{
    public class TraceRouteNodeFoundEventArgs : EventArgs
    {
        public TraceRouteNodeFoundEventArgs()
        { }

        public TraceRouteNodeFoundEventArgs(TraceRouteHopDetail detail) : this()
        {
            Detail = detail;
        }

        public TraceRouteHopDetail Detail { get; set; }
    }
}
