namespace Unique.SwitchAPI.Cisco.Support
{
    /// <summary>
    /// Determines how the Proxy to use when saving data back to Matrix
    /// </summary>
    public enum SaveMode { Add , Update}
}
