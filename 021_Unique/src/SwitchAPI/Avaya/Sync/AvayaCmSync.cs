/*
 * Declares an internal sync class that has no members.
 */
using Unique.Framework.StandardSets.Sync;


namespace Unique.SwitchAPI.Avaya.Sync
{
    class AvayaCmSync
    {
    }
}
