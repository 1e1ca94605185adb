/*
 * Declares an abstract sync class that adds nothing to SyncCairsToSwitchBase.
 */
using Unique.DTO.Table;
using Unique.DTO.Simple;
using Unique.Utilities;
using Unique.Framework.StandardSets.Sync;

namespace Unique.SwitchAPI.Avaya.Sync { 
    public abstract class AvayaSyncCairsToSwitch : SyncCairsToSwitchBase
	{
    }

}
