/*
 * Outcome for a primary record: added, updated, or unchanged.
 */
namespace Unique.SwitchAPI.CALTETIX.Support.Sync
{
    public enum PrimaryRecordAction
    {
        Added,
        Updated,
        Same,
    }
}
