namespace Unique.Meta.Custom
{
    /// <summary>
    /// How a custom command ended: done, failed, stopped part way, or waiting for the data it asks
    /// the user for.
    /// </summary>
    public enum CommandStatus
    {
        Completed,
        Error,
        Incomplete,
        NeedsData
    }
}
