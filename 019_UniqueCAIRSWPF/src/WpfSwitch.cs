namespace Unique.CAIRS.WPF
{
    /// <summary>
    /// Names shared by the switch windows of the client.
    /// </summary>
    public static class WpfSwitch
    {
        /// <summary>
        /// The queue the scripts of a switch sync run in (the default queue of the script dialog
        /// a sync project opens).
        /// </summary>
        public const string SyncQueueName = "Switch Sync";
    }
}
