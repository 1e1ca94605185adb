// Stand-in for the SMA service (the switch maintenance access server that holds the modem and IP
// lines to the switches). No part holds it, and its lines end at the switches; each call reports
// that the SMA server can't be reached.
using Unique.Utilities;

namespace Unique.Framework.SMA
{
    /// <summary>
    /// Stand-in: the SMA server's search for switch connections that it does not serve yet.
    /// </summary>
    public static class NewConnectionManager
    {
        /// <summary>Sets the model state's exception to say that the SMA server can't be reached.</summary>
        public static void FindNewConnections(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The SMA server can't be reached.");
        }
    }

    /// <summary>
    /// Stand-in: the running SMA service instances.
    /// </summary>
    public static class Cache
    {
        /// <summary>Sets the model state's exception to say that the SMA server can't be reached.</summary>
        public static void StopSMAInstance(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The SMA server can't be reached.");
        }
    }
}
