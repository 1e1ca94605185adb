namespace Unique.NetworkTools.TraceRoute
{
    /// <summary>
    /// One hop of a trace route, carried by TraceRouteNodeFoundEventArgs (one) and
    /// TraceRouteCompleteEventArgs (all). No code reads a member of it yet, so it holds none.
    /// </summary>
    public class TraceRouteHopDetail
    {
    }
}
