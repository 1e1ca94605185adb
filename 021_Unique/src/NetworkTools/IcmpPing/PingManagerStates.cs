namespace Unique.NetworkTools.IcmpPing
{
    /// <summary>
    /// The states a ping manager enters, carried by PingManagerStateChangedEventArgs.
    /// No code names a state yet, so none is listed.
    /// </summary>
    public enum PingManagerStates
    {
    }
}
