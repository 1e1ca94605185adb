/*
 * Event data that holds a list of TraceRouteHopDetail entries; the parameterless constructor
 * leaves the list null, and the other stores the caller's list reference.
 */
using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using Unique.NetworkTools.IcmpPing;


namespace Unique.NetworkTools.TraceRoute
{
    public class TraceRouteCompleteEventArgs : EventArgs
    {
        public TraceRouteCompleteEventArgs()
        { }

        public TraceRouteCompleteEventArgs(List<TraceRouteHopDetail> traceRouteHops) : this()
        {
            TraceRouteHops = traceRouteHops;
        }
        public List<TraceRouteHopDetail> TraceRouteHops { get; set; }
    }
}
