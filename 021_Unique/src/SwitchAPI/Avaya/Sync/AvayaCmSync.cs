using Unique.Framework.StandardSets.Sync;
using Unique.DTO.Simple;


namespace Unique.SwitchAPI.Avaya.Sync
{
    /// <summary>
    /// Declares no members and is visible only inside its assembly.
    /// </summary>
    class AvayaCmSync
    {
    }
}
