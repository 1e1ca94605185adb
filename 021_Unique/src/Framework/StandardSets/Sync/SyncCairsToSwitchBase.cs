namespace Unique.Framework.StandardSets.Sync
{
    /// <summary>
    /// The base of the syncs that send the sets of the database to a switch (SwitchAPI.Avaya.Sync.AvayaSyncCairsToSwitch).
    /// Its callers use no member of it.
    /// </summary>
    public abstract class SyncCairsToSwitchBase
    {
    }
}
