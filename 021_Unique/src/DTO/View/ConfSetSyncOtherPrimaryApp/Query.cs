using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore.DAODataCommand.ClauseGroup;
using Unique.CoreBase.Root.DAOCore.DAODataCommand.ClauseItem;
using Unique.DTO.View.ConfSetSyncPrimaryApps;

namespace Unique.DTO.View.ConfSetSyncOtherPrimaryApp
{
    /// <summary>
    /// Declares no members of its own; everything it does comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
        public Query()
        {
        }


    }
}
